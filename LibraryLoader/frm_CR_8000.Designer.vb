<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CR_8000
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
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btn_BrowseFTP = New System.Windows.Forms.Button()
        Me.btn_BrowsePKG = New System.Windows.Forms.Button()
        Me.btn_BrowsePRT = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_ftpLib = New System.Windows.Forms.TextBox()
        Me.txt_pkgLib = New System.Windows.Forms.TextBox()
        Me.txt_prtLib = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_Browse3D = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_model3D = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_BrowseLib = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_symLib = New System.Windows.Forms.TextBox()
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txt_YNAT = New System.Windows.Forms.TextBox()
        Me.txt_SNAT = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_YNST = New System.Windows.Forms.TextBox()
        Me.txt_SNST = New System.Windows.Forms.TextBox()
        Me.txt_YNCT = New System.Windows.Forms.TextBox()
        Me.txt_YNB = New System.Windows.Forms.TextBox()
        Me.txt_SNB = New System.Windows.Forms.TextBox()
        Me.txt_YNI = New System.Windows.Forms.TextBox()
        Me.txt_SNCT = New System.Windows.Forms.TextBox()
        Me.txt_SNI = New System.Windows.Forms.TextBox()
        Me.txt_YNT = New System.Windows.Forms.TextBox()
        Me.txt_SNT = New System.Windows.Forms.TextBox()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.txt_YNRT = New System.Windows.Forms.TextBox()
        Me.txt_SNRT = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(563, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 53
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(500, 292)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 51
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(392, 292)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 50
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(592, 258)
        Me.TabControl1.TabIndex = 63
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btn_BrowseFTP)
        Me.TabPage1.Controls.Add(Me.btn_BrowsePKG)
        Me.TabPage1.Controls.Add(Me.btn_BrowsePRT)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txt_ftpLib)
        Me.TabPage1.Controls.Add(Me.txt_pkgLib)
        Me.TabPage1.Controls.Add(Me.txt_prtLib)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.btn_Browse3D)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txt_model3D)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.btn_BrowseLib)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txt_symLib)
        Me.TabPage1.Controls.Add(Me.Chk_ShowInstruction)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(584, 224)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Library"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btn_BrowseFTP
        '
        Me.btn_BrowseFTP.Location = New System.Drawing.Point(545, 96)
        Me.btn_BrowseFTP.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowseFTP.Name = "btn_BrowseFTP"
        Me.btn_BrowseFTP.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowseFTP.TabIndex = 80
        Me.btn_BrowseFTP.Text = "..."
        Me.btn_BrowseFTP.UseVisualStyleBackColor = True
        '
        'btn_BrowsePKG
        '
        Me.btn_BrowsePKG.Location = New System.Drawing.Point(545, 66)
        Me.btn_BrowsePKG.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowsePKG.Name = "btn_BrowsePKG"
        Me.btn_BrowsePKG.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowsePKG.TabIndex = 79
        Me.btn_BrowsePKG.Text = "..."
        Me.btn_BrowsePKG.UseVisualStyleBackColor = True
        '
        'btn_BrowsePRT
        '
        Me.btn_BrowsePRT.Location = New System.Drawing.Point(545, 37)
        Me.btn_BrowsePRT.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowsePRT.Name = "btn_BrowsePRT"
        Me.btn_BrowsePRT.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowsePRT.TabIndex = 78
        Me.btn_BrowsePRT.Text = "..."
        Me.btn_BrowsePRT.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(151, 17)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Footprint Library (*.ftp)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(157, 17)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "Package Library (*.pkg)"
        '
        'txt_ftpLib
        '
        Me.txt_ftpLib.Location = New System.Drawing.Point(197, 97)
        Me.txt_ftpLib.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_ftpLib.Name = "txt_ftpLib"
        Me.txt_ftpLib.ReadOnly = True
        Me.txt_ftpLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_ftpLib.Size = New System.Drawing.Size(340, 22)
        Me.txt_ftpLib.TabIndex = 75
        '
        'txt_pkgLib
        '
        Me.txt_pkgLib.Location = New System.Drawing.Point(197, 67)
        Me.txt_pkgLib.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_pkgLib.Name = "txt_pkgLib"
        Me.txt_pkgLib.ReadOnly = True
        Me.txt_pkgLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_pkgLib.Size = New System.Drawing.Size(340, 22)
        Me.txt_pkgLib.TabIndex = 74
        '
        'txt_prtLib
        '
        Me.txt_prtLib.Location = New System.Drawing.Point(197, 37)
        Me.txt_prtLib.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_prtLib.Name = "txt_prtLib"
        Me.txt_prtLib.ReadOnly = True
        Me.txt_prtLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prtLib.Size = New System.Drawing.Size(340, 22)
        Me.txt_prtLib.TabIndex = 73
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 17)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Part Library (*.prt)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 206)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(344, 15)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "** Path to where the STEP 3D Model (*.stp) files will be copied"
        '
        'btn_Browse3D
        '
        Me.btn_Browse3D.Location = New System.Drawing.Point(545, 126)
        Me.btn_Browse3D.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Browse3D.Name = "btn_Browse3D"
        Me.btn_Browse3D.Size = New System.Drawing.Size(32, 25)
        Me.btn_Browse3D.TabIndex = 70
        Me.btn_Browse3D.Text = "..."
        Me.btn_Browse3D.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 130)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(182, 17)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "**Accurate Shape Part Path"
        '
        'txt_model3D
        '
        Me.txt_model3D.Location = New System.Drawing.Point(197, 127)
        Me.txt_model3D.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_model3D.Name = "txt_model3D"
        Me.txt_model3D.ReadOnly = True
        Me.txt_model3D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_model3D.Size = New System.Drawing.Size(340, 22)
        Me.txt_model3D.TabIndex = 69
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 188)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(298, 15)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "* Path to where the symbol (*.smb) files will be copied"
        '
        'btn_BrowseLib
        '
        Me.btn_BrowseLib.Location = New System.Drawing.Point(545, 6)
        Me.btn_BrowseLib.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowseLib.Name = "btn_BrowseLib"
        Me.btn_BrowseLib.Size = New System.Drawing.Size(32, 25)
        Me.btn_BrowseLib.TabIndex = 66
        Me.btn_BrowseLib.Text = "..."
        Me.btn_BrowseLib.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 17)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "*Symbol Library Path"
        '
        'txt_symLib
        '
        Me.txt_symLib.Location = New System.Drawing.Point(197, 7)
        Me.txt_symLib.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_symLib.Name = "txt_symLib"
        Me.txt_symLib.ReadOnly = True
        Me.txt_symLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_symLib.Size = New System.Drawing.Size(340, 22)
        Me.txt_symLib.TabIndex = 65
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(10, 157)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 63
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txt_YNRT)
        Me.TabPage2.Controls.Add(Me.txt_SNRT)
        Me.TabPage2.Controls.Add(Me.txt_YNAT)
        Me.TabPage2.Controls.Add(Me.txt_SNAT)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txt_YNST)
        Me.TabPage2.Controls.Add(Me.txt_SNST)
        Me.TabPage2.Controls.Add(Me.txt_YNCT)
        Me.TabPage2.Controls.Add(Me.txt_YNB)
        Me.TabPage2.Controls.Add(Me.txt_SNB)
        Me.TabPage2.Controls.Add(Me.txt_YNI)
        Me.TabPage2.Controls.Add(Me.txt_SNCT)
        Me.TabPage2.Controls.Add(Me.txt_SNI)
        Me.TabPage2.Controls.Add(Me.txt_YNT)
        Me.TabPage2.Controls.Add(Me.txt_SNT)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(584, 229)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Footprint Layer Mapping"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txt_YNAT
        '
        Me.txt_YNAT.Location = New System.Drawing.Point(185, 170)
        Me.txt_YNAT.Name = "txt_YNAT"
        Me.txt_YNAT.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNAT.TabIndex = 24
        Me.txt_YNAT.Text = "Assembly-Top"
        '
        'txt_SNAT
        '
        Me.txt_SNAT.Enabled = False
        Me.txt_SNAT.Location = New System.Drawing.Point(10, 170)
        Me.txt_SNAT.Name = "txt_SNAT"
        Me.txt_SNAT.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNAT.TabIndex = 23
        Me.txt_SNAT.Text = "Assembly-Top"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(182, 10)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 17)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Your Layer Name"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 10)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(155, 17)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "ObraTro Layer Name"
        '
        'txt_YNST
        '
        Me.txt_YNST.Location = New System.Drawing.Point(185, 142)
        Me.txt_YNST.Name = "txt_YNST"
        Me.txt_YNST.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNST.TabIndex = 21
        Me.txt_YNST.Text = "Silk-Top"
        '
        'txt_SNST
        '
        Me.txt_SNST.Enabled = False
        Me.txt_SNST.Location = New System.Drawing.Point(10, 142)
        Me.txt_SNST.Name = "txt_SNST"
        Me.txt_SNST.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNST.TabIndex = 19
        Me.txt_SNST.Text = "Silk-Top"
        '
        'txt_YNCT
        '
        Me.txt_YNCT.Location = New System.Drawing.Point(185, 114)
        Me.txt_YNCT.Name = "txt_YNCT"
        Me.txt_YNCT.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNCT.TabIndex = 18
        Me.txt_YNCT.Text = "CompArea-Top"
        '
        'txt_YNB
        '
        Me.txt_YNB.Location = New System.Drawing.Point(185, 86)
        Me.txt_YNB.Name = "txt_YNB"
        Me.txt_YNB.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNB.TabIndex = 17
        Me.txt_YNB.Text = "Bottom"
        '
        'txt_SNB
        '
        Me.txt_SNB.Enabled = False
        Me.txt_SNB.Location = New System.Drawing.Point(10, 86)
        Me.txt_SNB.Name = "txt_SNB"
        Me.txt_SNB.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNB.TabIndex = 16
        Me.txt_SNB.Text = "Bottom"
        '
        'txt_YNI
        '
        Me.txt_YNI.Location = New System.Drawing.Point(185, 58)
        Me.txt_YNI.Name = "txt_YNI"
        Me.txt_YNI.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNI.TabIndex = 15
        Me.txt_YNI.Text = "Inner"
        '
        'txt_SNCT
        '
        Me.txt_SNCT.Enabled = False
        Me.txt_SNCT.Location = New System.Drawing.Point(10, 114)
        Me.txt_SNCT.Name = "txt_SNCT"
        Me.txt_SNCT.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNCT.TabIndex = 14
        Me.txt_SNCT.Text = "CompArea-Top"
        '
        'txt_SNI
        '
        Me.txt_SNI.Enabled = False
        Me.txt_SNI.Location = New System.Drawing.Point(10, 58)
        Me.txt_SNI.Name = "txt_SNI"
        Me.txt_SNI.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNI.TabIndex = 13
        Me.txt_SNI.Text = "Inner"
        '
        'txt_YNT
        '
        Me.txt_YNT.Location = New System.Drawing.Point(185, 30)
        Me.txt_YNT.Name = "txt_YNT"
        Me.txt_YNT.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNT.TabIndex = 12
        Me.txt_YNT.Text = "Top"
        '
        'txt_SNT
        '
        Me.txt_SNT.Enabled = False
        Me.txt_SNT.Location = New System.Drawing.Point(10, 30)
        Me.txt_SNT.Name = "txt_SNT"
        Me.txt_SNT.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNT.TabIndex = 11
        Me.txt_SNT.Text = "Top"
        '
        'ofd
        '
        Me.ofd.FileName = "OpenFileDialog1"
        '
        'txt_YNRT
        '
        Me.txt_YNRT.Location = New System.Drawing.Point(185, 198)
        Me.txt_YNRT.Name = "txt_YNRT"
        Me.txt_YNRT.Size = New System.Drawing.Size(390, 22)
        Me.txt_YNRT.TabIndex = 26
        Me.txt_YNRT.Text = "Resist-Top"
        '
        'txt_SNRT
        '
        Me.txt_SNRT.Enabled = False
        Me.txt_SNRT.Location = New System.Drawing.Point(10, 198)
        Me.txt_SNRT.Name = "txt_SNRT"
        Me.txt_SNRT.Size = New System.Drawing.Size(165, 22)
        Me.txt_SNRT.TabIndex = 25
        Me.txt_SNRT.Text = "Resist-Top"
        '
        'frm_CR_8000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(612, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CR_8000"
        Me.ShowInTaskbar = False
        Me.Text = "CR-8000 Settings"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LnkLbl_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_Browse3D As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_model3D As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_BrowseLib As System.Windows.Forms.Button
    Friend WithEvents txt_symLib As System.Windows.Forms.TextBox
    Friend WithEvents Chk_ShowInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_YNST As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNST As System.Windows.Forms.TextBox
    Friend WithEvents txt_YNCT As System.Windows.Forms.TextBox
    Friend WithEvents txt_YNB As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNB As System.Windows.Forms.TextBox
    Friend WithEvents txt_YNI As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNCT As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNI As System.Windows.Forms.TextBox
    Friend WithEvents txt_YNT As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNT As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_YNAT As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNAT As System.Windows.Forms.TextBox
    Friend WithEvents btn_BrowseFTP As System.Windows.Forms.Button
    Friend WithEvents btn_BrowsePKG As System.Windows.Forms.Button
    Friend WithEvents btn_BrowsePRT As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_ftpLib As System.Windows.Forms.TextBox
    Friend WithEvents txt_pkgLib As System.Windows.Forms.TextBox
    Friend WithEvents txt_prtLib As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txt_YNRT As System.Windows.Forms.TextBox
    Friend WithEvents txt_SNRT As System.Windows.Forms.TextBox
End Class
