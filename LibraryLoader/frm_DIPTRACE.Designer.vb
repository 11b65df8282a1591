<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_DIPTRACE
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
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.grp_Library = New System.Windows.Forms.GroupBox()
        Me.btn_Browse3D = New System.Windows.Forms.Button()
        Me.lbl_3D = New System.Windows.Forms.Label()
        Me.txt_3D = New System.Windows.Forms.TextBox()
        Me.grp_Library.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(351, 94)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 16
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(459, 94)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 15
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(12, 94)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 14
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(522, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 29
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grp_Library
        '
        Me.grp_Library.Controls.Add(Me.btn_Browse3D)
        Me.grp_Library.Controls.Add(Me.lbl_3D)
        Me.grp_Library.Controls.Add(Me.txt_3D)
        Me.grp_Library.Location = New System.Drawing.Point(12, 29)
        Me.grp_Library.Name = "grp_Library"
        Me.grp_Library.Size = New System.Drawing.Size(547, 58)
        Me.grp_Library.TabIndex = 93
        Me.grp_Library.TabStop = False
        Me.grp_Library.Text = "Library"
        '
        'btn_Browse3D
        '
        Me.btn_Browse3D.Location = New System.Drawing.Point(508, 22)
        Me.btn_Browse3D.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Browse3D.Name = "btn_Browse3D"
        Me.btn_Browse3D.Size = New System.Drawing.Size(32, 25)
        Me.btn_Browse3D.TabIndex = 95
        Me.btn_Browse3D.Text = "..."
        Me.btn_Browse3D.UseVisualStyleBackColor = True
        '
        'lbl_3D
        '
        Me.lbl_3D.AutoSize = True
        Me.lbl_3D.Location = New System.Drawing.Point(7, 26)
        Me.lbl_3D.Name = "lbl_3D"
        Me.lbl_3D.Size = New System.Drawing.Size(112, 17)
        Me.lbl_3D.TabIndex = 94
        Me.lbl_3D.Text = "3D Model Folder"
        '
        'txt_3D
        '
        Me.txt_3D.Location = New System.Drawing.Point(126, 23)
        Me.txt_3D.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_3D.Name = "txt_3D"
        Me.txt_3D.ReadOnly = True
        Me.txt_3D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_3D.Size = New System.Drawing.Size(374, 22)
        Me.txt_3D.TabIndex = 93
        '
        'frm_DIPTRACE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(577, 132)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp_Library)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Chk_ShowInstruction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_DIPTRACE"
        Me.ShowInTaskbar = False
        Me.Text = "DipTrace Settings"
        Me.TopMost = True
        Me.grp_Library.ResumeLayout(False)
        Me.grp_Library.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_OK As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents Chk_ShowInstruction As CheckBox
    Friend WithEvents LnkLbl_Help As LinkLabel
    Friend WithEvents fbd As FolderBrowserDialog
    Friend WithEvents grp_Library As GroupBox
    Friend WithEvents btn_Browse3D As Button
    Friend WithEvents lbl_3D As Label
    Friend WithEvents txt_3D As TextBox
End Class
