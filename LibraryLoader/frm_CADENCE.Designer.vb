<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CADENCE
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbo_Version = New System.Windows.Forms.ComboBox()
        Me.grp_Paths = New System.Windows.Forms.GroupBox()
        Me.btn_BrowseSTP = New System.Windows.Forms.Button()
        Me.btn_BrowsePSM = New System.Windows.Forms.Button()
        Me.btn_BrowsePAD = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_stp = New System.Windows.Forms.TextBox()
        Me.txt_psm = New System.Windows.Forms.TextBox()
        Me.txt_pad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.grp_Paths.SuspendLayout()
        Me.SuspendLayout()
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(567, 9)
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
        Me.btn_OK.Location = New System.Drawing.Point(396, 170)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 31
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(504, 170)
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
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(16, 170)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 29
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 17)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Version"
        '
        'cbo_Version
        '
        Me.cbo_Version.FormattingEnabled = True
        Me.cbo_Version.Items.AddRange(New Object() {"Allegro 17 or later", "Allegro 16 or earlier"})
        Me.cbo_Version.Location = New System.Drawing.Point(76, 6)
        Me.cbo_Version.Name = "cbo_Version"
        Me.cbo_Version.Size = New System.Drawing.Size(147, 24)
        Me.cbo_Version.TabIndex = 34
        '
        'grp_Paths
        '
        Me.grp_Paths.Controls.Add(Me.btn_BrowseSTP)
        Me.grp_Paths.Controls.Add(Me.btn_BrowsePSM)
        Me.grp_Paths.Controls.Add(Me.btn_BrowsePAD)
        Me.grp_Paths.Controls.Add(Me.Label7)
        Me.grp_Paths.Controls.Add(Me.Label6)
        Me.grp_Paths.Controls.Add(Me.txt_stp)
        Me.grp_Paths.Controls.Add(Me.txt_psm)
        Me.grp_Paths.Controls.Add(Me.txt_pad)
        Me.grp_Paths.Controls.Add(Me.Label1)
        Me.grp_Paths.Enabled = False
        Me.grp_Paths.Location = New System.Drawing.Point(16, 36)
        Me.grp_Paths.Name = "grp_Paths"
        Me.grp_Paths.Size = New System.Drawing.Size(588, 127)
        Me.grp_Paths.TabIndex = 35
        Me.grp_Paths.TabStop = False
        Me.grp_Paths.Text = "Allegro 17 or later"
        '
        'btn_BrowseSTP
        '
        Me.btn_BrowseSTP.Location = New System.Drawing.Point(544, 85)
        Me.btn_BrowseSTP.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowseSTP.Name = "btn_BrowseSTP"
        Me.btn_BrowseSTP.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowseSTP.TabIndex = 89
        Me.btn_BrowseSTP.Text = "..."
        Me.btn_BrowseSTP.UseVisualStyleBackColor = True
        '
        'btn_BrowsePSM
        '
        Me.btn_BrowsePSM.Location = New System.Drawing.Point(544, 55)
        Me.btn_BrowsePSM.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowsePSM.Name = "btn_BrowsePSM"
        Me.btn_BrowsePSM.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowsePSM.TabIndex = 88
        Me.btn_BrowsePSM.Text = "..."
        Me.btn_BrowsePSM.UseVisualStyleBackColor = True
        '
        'btn_BrowsePAD
        '
        Me.btn_BrowsePAD.Location = New System.Drawing.Point(544, 26)
        Me.btn_BrowsePAD.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowsePAD.Name = "btn_BrowsePAD"
        Me.btn_BrowsePAD.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowsePAD.TabIndex = 87
        Me.btn_BrowsePAD.Text = "..."
        Me.btn_BrowsePAD.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 17)
        Me.Label7.TabIndex = 86
        Me.Label7.Text = "steppath (*.stp)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 17)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "psmpath (*.psm, *.dra)"
        '
        'txt_stp
        '
        Me.txt_stp.Location = New System.Drawing.Point(162, 86)
        Me.txt_stp.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_stp.Name = "txt_stp"
        Me.txt_stp.ReadOnly = True
        Me.txt_stp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_stp.Size = New System.Drawing.Size(374, 22)
        Me.txt_stp.TabIndex = 84
        '
        'txt_psm
        '
        Me.txt_psm.Location = New System.Drawing.Point(162, 56)
        Me.txt_psm.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_psm.Name = "txt_psm"
        Me.txt_psm.ReadOnly = True
        Me.txt_psm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_psm.Size = New System.Drawing.Size(374, 22)
        Me.txt_psm.TabIndex = 83
        '
        'txt_pad
        '
        Me.txt_pad.Location = New System.Drawing.Point(162, 26)
        Me.txt_pad.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_pad.Name = "txt_pad"
        Me.txt_pad.ReadOnly = True
        Me.txt_pad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_pad.Size = New System.Drawing.Size(374, 22)
        Me.txt_pad.TabIndex = 82
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 17)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "padpath (*.pad)"
        '
        'frm_CADENCE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(618, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp_Paths)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbo_Version)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Chk_ShowInstruction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CADENCE"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "OrCAD/Allegro Settings"
        Me.TopMost = True
        Me.grp_Paths.ResumeLayout(False)
        Me.grp_Paths.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LnkLbl_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Chk_ShowInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbo_Version As System.Windows.Forms.ComboBox
    Friend WithEvents grp_Paths As System.Windows.Forms.GroupBox
    Friend WithEvents btn_BrowseSTP As System.Windows.Forms.Button
    Friend WithEvents btn_BrowsePSM As System.Windows.Forms.Button
    Friend WithEvents btn_BrowsePAD As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_stp As System.Windows.Forms.TextBox
    Friend WithEvents txt_psm As System.Windows.Forms.TextBox
    Friend WithEvents txt_pad As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
End Class
