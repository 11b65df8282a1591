<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_XPEDITION2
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.chk_DXDB = New System.Windows.Forms.CheckBox()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.btn_BrowseCL = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_centralLib = New System.Windows.Forms.TextBox()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.btn_BrowseCB = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_bin = New System.Windows.Forms.TextBox()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_Cell = New System.Windows.Forms.Label()
        Me.lbl_Prt = New System.Windows.Forms.Label()
        Me.lbl_Sym = New System.Windows.Forms.Label()
        Me.cbo_Sym = New System.Windows.Forms.ComboBox()
        Me.cbo_Cel = New System.Windows.Forms.ComboBox()
        Me.cbo_Prt = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 304)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(374, 15)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "** xDX DataBook ready symbols will have all attribute values set to ?"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(268, 332)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 21
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(376, 332)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 20
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'chk_DXDB
        '
        Me.chk_DXDB.AutoSize = True
        Me.chk_DXDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.chk_DXDB.Location = New System.Drawing.Point(12, 195)
        Me.chk_DXDB.Margin = New System.Windows.Forms.Padding(4)
        Me.chk_DXDB.Name = "chk_DXDB"
        Me.chk_DXDB.Size = New System.Drawing.Size(283, 21)
        Me.chk_DXDB.TabIndex = 19
        Me.chk_DXDB.Text = "Create xDX DataBook Ready Symbols **"
        Me.chk_DXDB.UseVisualStyleBackColor = True
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(442, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 29
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(12, 224)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 30
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'btn_BrowseCL
        '
        Me.btn_BrowseCL.Location = New System.Drawing.Point(376, 35)
        Me.btn_BrowseCL.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowseCL.Name = "btn_BrowseCL"
        Me.btn_BrowseCL.Size = New System.Drawing.Size(100, 25)
        Me.btn_BrowseCL.TabIndex = 33
        Me.btn_BrowseCL.Text = "Browse"
        Me.btn_BrowseCL.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 39)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 17)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Central Library"
        '
        'txt_centralLib
        '
        Me.txt_centralLib.Location = New System.Drawing.Point(134, 36)
        Me.txt_centralLib.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_centralLib.Name = "txt_centralLib"
        Me.txt_centralLib.ReadOnly = True
        Me.txt_centralLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_centralLib.Size = New System.Drawing.Size(234, 22)
        Me.txt_centralLib.TabIndex = 32
        '
        'btn_BrowseCB
        '
        Me.btn_BrowseCB.Location = New System.Drawing.Point(376, 65)
        Me.btn_BrowseCB.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BrowseCB.Name = "btn_BrowseCB"
        Me.btn_BrowseCB.Size = New System.Drawing.Size(100, 25)
        Me.btn_BrowseCB.TabIndex = 37
        Me.btn_BrowseCB.Text = "Browse"
        Me.btn_BrowseCB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 69)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 17)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Common bin dir *"
        '
        'txt_bin
        '
        Me.txt_bin.Location = New System.Drawing.Point(134, 66)
        Me.txt_bin.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_bin.Name = "txt_bin"
        Me.txt_bin.ReadOnly = True
        Me.txt_bin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_bin.Size = New System.Drawing.Size(234, 22)
        Me.txt_bin.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 264)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(444, 15)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "* 32-bit example - C:\MentorGraphics\EEVX.2.1\SDD_HOME\common\win32\bin"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 279)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(444, 15)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "* 64-bit example - C:\MentorGraphics\EEVX.2.1\SDD_HOME\common\win64\bin"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 249)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(463, 15)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "* Directory is dependant on whether you have the 32 or 64-bit version of EE insta" & _
    "lled:"
        '
        'lbl_Cell
        '
        Me.lbl_Cell.AutoSize = True
        Me.lbl_Cell.Location = New System.Drawing.Point(13, 129)
        Me.lbl_Cell.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Cell.Name = "lbl_Cell"
        Me.lbl_Cell.Size = New System.Drawing.Size(87, 17)
        Me.lbl_Cell.TabIndex = 43
        Me.lbl_Cell.Text = "Cell Partition"
        '
        'lbl_Prt
        '
        Me.lbl_Prt.AutoSize = True
        Me.lbl_Prt.Location = New System.Drawing.Point(13, 159)
        Me.lbl_Prt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Prt.Name = "lbl_Prt"
        Me.lbl_Prt.Size = New System.Drawing.Size(90, 17)
        Me.lbl_Prt.TabIndex = 44
        Me.lbl_Prt.Text = "Part Partition"
        '
        'lbl_Sym
        '
        Me.lbl_Sym.AutoSize = True
        Me.lbl_Sym.Location = New System.Drawing.Point(13, 99)
        Me.lbl_Sym.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Sym.Name = "lbl_Sym"
        Me.lbl_Sym.Size = New System.Drawing.Size(110, 17)
        Me.lbl_Sym.TabIndex = 45
        Me.lbl_Sym.Text = "Symbol Partition"
        '
        'cbo_Sym
        '
        Me.cbo_Sym.FormattingEnabled = True
        Me.cbo_Sym.Location = New System.Drawing.Point(134, 96)
        Me.cbo_Sym.Name = "cbo_Sym"
        Me.cbo_Sym.Size = New System.Drawing.Size(234, 24)
        Me.cbo_Sym.TabIndex = 46
        '
        'cbo_Cel
        '
        Me.cbo_Cel.FormattingEnabled = True
        Me.cbo_Cel.Location = New System.Drawing.Point(134, 126)
        Me.cbo_Cel.Name = "cbo_Cel"
        Me.cbo_Cel.Size = New System.Drawing.Size(234, 24)
        Me.cbo_Cel.TabIndex = 47
        '
        'cbo_Prt
        '
        Me.cbo_Prt.FormattingEnabled = True
        Me.cbo_Prt.Location = New System.Drawing.Point(134, 156)
        Me.cbo_Prt.Name = "cbo_Prt"
        Me.cbo_Prt.Size = New System.Drawing.Size(234, 24)
        Me.cbo_Prt.TabIndex = 48
        '
        'frm_XPEDITION2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(485, 372)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbo_Prt)
        Me.Controls.Add(Me.cbo_Cel)
        Me.Controls.Add(Me.cbo_Sym)
        Me.Controls.Add(Me.lbl_Sym)
        Me.Controls.Add(Me.lbl_Prt)
        Me.Controls.Add(Me.lbl_Cell)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_BrowseCB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_bin)
        Me.Controls.Add(Me.btn_BrowseCL)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_centralLib)
        Me.Controls.Add(Me.Chk_ShowInstruction)
        Me.Controls.Add(Me.chk_DXDB)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_XPEDITION2"
        Me.ShowInTaskbar = False
        Me.Text = "xDX Designer/xPCB Layout Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents chk_DXDB As System.Windows.Forms.CheckBox
    Friend WithEvents LnkLbl_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents Chk_ShowInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents btn_BrowseCL As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_centralLib As System.Windows.Forms.TextBox
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_BrowseCB As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_bin As System.Windows.Forms.TextBox
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl_Cell As System.Windows.Forms.Label
    Friend WithEvents lbl_Prt As System.Windows.Forms.Label
    Friend WithEvents lbl_Sym As System.Windows.Forms.Label
    Friend WithEvents cbo_Sym As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_Cel As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_Prt As System.Windows.Forms.ComboBox
End Class
