<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CADSTAR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbo_attrName = New System.Windows.Forms.ComboBox()
        Me.cbo_yourAttrName = New System.Windows.Forms.ComboBox()
        Me.cbo_attrUsage = New System.Windows.Forms.ComboBox()
        Me.btn_Edit = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Our Attribute Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(218, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Your Attribute Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(424, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Attribute Usage"
        '
        'cbo_attrName
        '
        Me.cbo_attrName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_attrName.Location = New System.Drawing.Point(15, 49)
        Me.cbo_attrName.Name = "cbo_attrName"
        Me.cbo_attrName.Size = New System.Drawing.Size(195, 24)
        Me.cbo_attrName.TabIndex = 1
        '
        'cbo_yourAttrName
        '
        Me.cbo_yourAttrName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_yourAttrName.Enabled = False
        Me.cbo_yourAttrName.Location = New System.Drawing.Point(221, 49)
        Me.cbo_yourAttrName.Name = "cbo_yourAttrName"
        Me.cbo_yourAttrName.Size = New System.Drawing.Size(195, 24)
        Me.cbo_yourAttrName.TabIndex = 2
        '
        'cbo_attrUsage
        '
        Me.cbo_attrUsage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_attrUsage.Enabled = False
        Me.cbo_attrUsage.Location = New System.Drawing.Point(427, 49)
        Me.cbo_attrUsage.Name = "cbo_attrUsage"
        Me.cbo_attrUsage.Size = New System.Drawing.Size(195, 24)
        Me.cbo_attrUsage.TabIndex = 3
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(15, 89)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(100, 28)
        Me.btn_Edit.TabIndex = 4
        Me.btn_Edit.Text = "Edit"
        Me.btn_Edit.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(414, 89)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 5
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(522, 89)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 6
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(585, 7)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.TabIndex = 7
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        '
        'frm_CADSTAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(637, 130)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbo_attrName)
        Me.Controls.Add(Me.cbo_yourAttrName)
        Me.Controls.Add(Me.cbo_attrUsage)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CADSTAR"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "CADSTAR Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents cbo_attrName As ComboBox
    Friend WithEvents cbo_yourAttrName As ComboBox
    Friend WithEvents cbo_attrUsage As ComboBox
    Friend WithEvents btn_Edit As Button
    Friend WithEvents btn_OK As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents LnkLbl_Help As LinkLabel
End Class
