<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_editAttrsCS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cbo_attrUsage = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_yourAttrName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_ourAttrName = New System.Windows.Forms.TextBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbo_attrUsage
        '
        Me.cbo_attrUsage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_attrUsage.FormattingEnabled = True
        Me.cbo_attrUsage.Items.AddRange(New Object() {"Components", "Part Definitions", "Parts Library", "Symbols", "Symbols and Components"})
        Me.cbo_attrUsage.Location = New System.Drawing.Point(409, 29)
        Me.cbo_attrUsage.Name = "cbo_attrUsage"
        Me.cbo_attrUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_attrUsage.Size = New System.Drawing.Size(195, 24)
        Me.cbo_attrUsage.TabIndex = 100
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(406, 9)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 17)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Attribute Usage"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(205, 9)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 17)
        Me.Label8.TabIndex = 112
        Me.Label8.Text = "Your Attribute Name"
        '
        'txt_yourAttrName
        '
        Me.txt_yourAttrName.Location = New System.Drawing.Point(208, 29)
        Me.txt_yourAttrName.Name = "txt_yourAttrName"
        Me.txt_yourAttrName.Size = New System.Drawing.Size(195, 22)
        Me.txt_yourAttrName.TabIndex = 111
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 9)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 17)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "Our Attribute Name"
        '
        'txt_ourAttrName
        '
        Me.txt_ourAttrName.Enabled = False
        Me.txt_ourAttrName.Location = New System.Drawing.Point(7, 29)
        Me.txt_ourAttrName.Name = "txt_ourAttrName"
        Me.txt_ourAttrName.Size = New System.Drawing.Size(195, 22)
        Me.txt_ourAttrName.TabIndex = 114
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(396, 60)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 116
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(504, 60)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 115
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frm_editAttrsCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(612, 96)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.txt_ourAttrName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txt_yourAttrName)
        Me.Controls.Add(Me.cbo_attrUsage)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_editAttrsCS"
        Me.ShowInTaskbar = False
        Me.Text = "CADSTAR Settings - Edit Attributes"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cbo_attrUsage As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txt_yourAttrName As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_ourAttrName As TextBox
    Friend WithEvents btn_OK As Button
    Friend WithEvents btn_Cancel As Button
End Class
