<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_EasyEDA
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
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(207, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 32
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(42, 59)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 31
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(150, 59)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 30
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(13, 30)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 29
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'frm_EasyEDA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(263, 98)
        Me.ControlBox = False
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Chk_ShowInstruction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_EasyEDA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "EasyEDA Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LnkLbl_Help As LinkLabel
    Friend WithEvents btn_OK As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents Chk_ShowInstruction As CheckBox
End Class
