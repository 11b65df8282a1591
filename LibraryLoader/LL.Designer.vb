Partial Class LL
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LL))
        Me.btn_Settings = New System.Windows.Forms.Button()
        Me.cbo_EcadTool = New System.Windows.Forms.ComboBox()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_folderactivity = New System.Windows.Forms.TextBox()
        Me.txt_watchpath = New System.Windows.Forms.TextBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoStartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dlgOpenDir = New System.Windows.Forms.FolderBrowserDialog()
        Me.LnkLbl_SearchForParts = New System.Windows.Forms.LinkLabel()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.lbl_DnldLog = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LnkLbl_ChangeSFP = New System.Windows.Forms.LinkLabel()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkLbl_Profile = New System.Windows.Forms.LinkLabel()
        Me.lbl_Email = New System.Windows.Forms.Label()
        Me.lnkLbl_Feedback = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lnkLbl_OpenEPW = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.LnkLbl_Updates = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        'btn_Settings
        Me.btn_Settings.Location = New System.Drawing.Point(900, 140)
        Me.btn_Settings.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_Settings.Name = "btn_Settings"
        Me.btn_Settings.Size = New System.Drawing.Size(200, 54)
        Me.btn_Settings.TabIndex = 17
        Me.btn_Settings.Text = "Settings"
        Me.btn_Settings.UseVisualStyleBackColor = True
        'cbo_EcadTool
        Me.cbo_EcadTool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_EcadTool.FormattingEnabled = True
        Me.cbo_EcadTool.Items.AddRange(New Object() {"3D Only", "Altium Designer", "Altium Designer X", "CADSTAR", "CircuitStudio", "CR-5000", "CR-8000", "DesignSpark PCB", "DesignSpark PCB PRO", "DipTrace", "EAGLE", "EasyEDA", "Easy-PC", "KiCad EDA", "OrCAD Capture/Allegro", "PADS Logic/Layout", "Proteus", "Pulsonix", "Quadcept", "SOLIDWORKS PCB", "TARGET 3001!", "Ultiboard", "xDX Designer/PADS Layout (Netlist)", "xDX Designer/xPCB Layout", "Other"})
        Me.cbo_EcadTool.Location = New System.Drawing.Point(286, 140)
        Me.cbo_EcadTool.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.cbo_EcadTool.Name = "cbo_EcadTool"
        Me.cbo_EcadTool.Size = New System.Drawing.Size(594, 39)
        Me.cbo_EcadTool.TabIndex = 16
        'btn_Browse
        Me.btn_Browse.Location = New System.Drawing.Point(900, 70)
        Me.btn_Browse.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(200, 54)
        Me.btn_Browse.TabIndex = 15
        Me.btn_Browse.Text = "Browse"
        Me.btn_Browse.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 76)
        Me.Label1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 32)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Downloads Folder"
        Me.ToolTip1.SetToolTip(Me.Label1, "Default browser downloads folder.")
        'txt_folderactivity
        Me.txt_folderactivity.Location = New System.Drawing.Point(34, 256)
        Me.txt_folderactivity.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.txt_folderactivity.Multiline = True
        Me.txt_folderactivity.Name = "txt_folderactivity"
        Me.txt_folderactivity.ReadOnly = True
        Me.txt_folderactivity.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_folderactivity.Size = New System.Drawing.Size(1060, 173)
        Me.txt_folderactivity.TabIndex = 12
        'txt_watchpath
        Me.txt_watchpath.Location = New System.Drawing.Point(286, 70)
        Me.txt_watchpath.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.txt_watchpath.Name = "txt_watchpath"
        Me.txt_watchpath.ReadOnly = True
        Me.txt_watchpath.Size = New System.Drawing.Size(594, 38)
        Me.txt_watchpath.TabIndex = 11
        'NotifyIcon1
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "Library Loader"
        Me.NotifyIcon1.BalloonTipTitle = "Library Loader"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Visible = True
        'ContextMenuStrip1
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ToolStripSeparator1, Me.CheckForUpdateToolStripMenuItem, Me.FeedbackToolStripMenuItem, Me.AutoStartToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(367, 298)
        'OpenToolStripMenuItem
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(366, 48)
        Me.OpenToolStripMenuItem.Text = "Open Library Loader"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(363, 6)
        'CheckForUpdateToolStripMenuItem
        Me.CheckForUpdateToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.CheckForUpdateToolStripMenuItem.ForeColor = System.Drawing.Color.Blue
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(366, 48)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for Update"
        'FeedbackToolStripMenuItem
        Me.FeedbackToolStripMenuItem.Name = "FeedbackToolStripMenuItem"
        Me.FeedbackToolStripMenuItem.Size = New System.Drawing.Size(366, 48)
        Me.FeedbackToolStripMenuItem.Text = "Feedback"
        'AutoStartToolStripMenuItem
        Me.AutoStartToolStripMenuItem.Checked = True
        Me.AutoStartToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoStartToolStripMenuItem.Name = "AutoStartToolStripMenuItem"
        Me.AutoStartToolStripMenuItem.Size = New System.Drawing.Size(366, 48)
        Me.AutoStartToolStripMenuItem.Text = "Auto Start"
        'HelpToolStripMenuItem
        Me.HelpToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.Blue
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(366, 48)
        Me.HelpToolStripMenuItem.Text = "Help"
        'ExitToolStripMenuItem
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(366, 48)
        Me.ExitToolStripMenuItem.Text = "Exit"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 151)
        Me.Label3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(223, 32)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Your ECAD Tool"
        Me.ToolTip2.SetToolTip(Me.Label3, "ECAD tool that you have installed.")
        'LnkLbl_SearchForParts
        Me.LnkLbl_SearchForParts.AutoSize = True
        Me.LnkLbl_SearchForParts.Location = New System.Drawing.Point(334, 17)
        Me.LnkLbl_SearchForParts.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.LnkLbl_SearchForParts.Name = "LnkLbl_SearchForParts"
        Me.LnkLbl_SearchForParts.Size = New System.Drawing.Size(218, 32)
        Me.LnkLbl_SearchForParts.TabIndex = 19
        Me.LnkLbl_SearchForParts.TabStop = True
        Me.LnkLbl_SearchForParts.Text = "Search for Parts"
        Me.LnkLbl_SearchForParts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LnkLbl_Help
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(1024, 17)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(74, 32)
        Me.LnkLbl_Help.TabIndex = 20
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lbl_DnldLog
        Me.lbl_DnldLog.AutoSize = True
        Me.lbl_DnldLog.Location = New System.Drawing.Point(26, 217)
        Me.lbl_DnldLog.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_DnldLog.Name = "lbl_DnldLog"
        Me.lbl_DnldLog.Size = New System.Drawing.Size(103, 32)
        Me.lbl_DnldLog.TabIndex = 21
        Me.lbl_DnldLog.Text = "History"
        'LnkLbl_ChangeSFP
        Me.LnkLbl_ChangeSFP.AutoSize = True
        Me.LnkLbl_ChangeSFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkLbl_ChangeSFP.Location = New System.Drawing.Point(546, 25)
        Me.LnkLbl_ChangeSFP.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.LnkLbl_ChangeSFP.Name = "LnkLbl_ChangeSFP"
        Me.LnkLbl_ChangeSFP.Size = New System.Drawing.Size(96, 25)
        Me.LnkLbl_ChangeSFP.TabIndex = 31
        Me.LnkLbl_ChangeSFP.TabStop = True
        Me.LnkLbl_ChangeSFP.Text = "(Change)"
        Me.LnkLbl_ChangeSFP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lnkLbl_Profile
        Me.lnkLbl_Profile.AutoSize = True
        Me.lnkLbl_Profile.Location = New System.Drawing.Point(680, 17)
        Me.lnkLbl_Profile.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lnkLbl_Profile.Name = "lnkLbl_Profile"
        Me.lnkLbl_Profile.Size = New System.Drawing.Size(97, 32)
        Me.lnkLbl_Profile.TabIndex = 22
        Me.lnkLbl_Profile.TabStop = True
        Me.lnkLbl_Profile.Text = "Profile"
        Me.lnkLbl_Profile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lbl_Email
        Me.lbl_Email.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbl_Email.Location = New System.Drawing.Point(26, 440)
        Me.lbl_Email.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_Email.Name = "lbl_Email"
        Me.lbl_Email.Size = New System.Drawing.Size(800, 31)
        Me.lbl_Email.TabIndex = 23
        Me.lbl_Email.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lnkLbl_Feedback
        Me.lnkLbl_Feedback.AutoSize = True
        Me.lnkLbl_Feedback.Location = New System.Drawing.Point(830, 17)
        Me.lnkLbl_Feedback.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lnkLbl_Feedback.Name = "lnkLbl_Feedback"
        Me.lnkLbl_Feedback.Size = New System.Drawing.Size(140, 32)
        Me.lnkLbl_Feedback.TabIndex = 24
        Me.lnkLbl_Feedback.TabStop = True
        Me.lnkLbl_Feedback.Text = "Feedback"
        Me.lnkLbl_Feedback.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(642, 17)
        Me.Label2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 32)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "|"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(792, 17)
        Me.Label4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 32)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "|"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(986, 17)
        Me.Label5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 32)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "|"
        'lnkLbl_OpenEPW
        Me.lnkLbl_OpenEPW.AutoSize = True
        Me.lnkLbl_OpenEPW.Location = New System.Drawing.Point(28, 17)
        Me.lnkLbl_OpenEPW.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lnkLbl_OpenEPW.Name = "lnkLbl_OpenEPW"
        Me.lnkLbl_OpenEPW.Size = New System.Drawing.Size(255, 32)
        Me.lnkLbl_OpenEPW.TabIndex = 28
        Me.lnkLbl_OpenEPW.TabStop = True
        Me.lnkLbl_OpenEPW.Text = "Open ECAD Model"
        Me.lnkLbl_OpenEPW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(296, 17)
        Me.Label6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 32)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "|"
        'LnkLbl_Updates
        Me.LnkLbl_Updates.AutoSize = True
        Me.LnkLbl_Updates.Location = New System.Drawing.Point(862, 217)
        Me.LnkLbl_Updates.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.LnkLbl_Updates.Name = "LnkLbl_Updates"
        Me.LnkLbl_Updates.Size = New System.Drawing.Size(234, 32)
        Me.LnkLbl_Updates.TabIndex = 30
        Me.LnkLbl_Updates.TabStop = True
        Me.LnkLbl_Updates.Text = "Check for Update"
        Me.LnkLbl_Updates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'LL
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1138, 490)
        Me.Controls.Add(Me.LnkLbl_ChangeSFP)
        Me.Controls.Add(Me.LnkLbl_Updates)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lnkLbl_OpenEPW)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lnkLbl_Feedback)
        Me.Controls.Add(Me.lbl_Email)
        Me.Controls.Add(Me.lnkLbl_Profile)
        Me.Controls.Add(Me.lbl_DnldLog)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.LnkLbl_SearchForParts)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_Settings)
        Me.Controls.Add(Me.cbo_EcadTool)
        Me.Controls.Add(Me.btn_Browse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_folderactivity)
        Me.Controls.Add(Me.txt_watchpath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.MaximizeBox = False
        Me.Name = "LL"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_Settings As Button
    Friend WithEvents cbo_EcadTool As ComboBox
    Friend WithEvents btn_Browse As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_folderactivity As TextBox
    Friend WithEvents txt_watchpath As TextBox
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents dlgOpenDir As FolderBrowserDialog
    Friend WithEvents LnkLbl_SearchForParts As LinkLabel
    Friend WithEvents AutoStartToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents LnkLbl_Help As LinkLabel
    Friend WithEvents lbl_DnldLog As Label
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckForUpdateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
End Class
