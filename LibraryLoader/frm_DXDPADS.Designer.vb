<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DXDPADS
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_DXDB = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_symDir = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbo_PcbLib = New System.Windows.Forms.ComboBox()
        Me.cbo_PrtLib = New System.Windows.Forms.ComboBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.dlgOpenDir = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_DXDB)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btn_Browse)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_symDir)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbo_PcbLib)
        Me.GroupBox1.Controls.Add(Me.cbo_PrtLib)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 30)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(528, 172)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Libraries"
        '
        'chk_DXDB
        '
        Me.chk_DXDB.AutoSize = True
        Me.chk_DXDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_DXDB.Location = New System.Drawing.Point(108, 66)
        Me.chk_DXDB.Margin = New System.Windows.Forms.Padding(4)
        Me.chk_DXDB.Name = "chk_DXDB"
        Me.chk_DXDB.Size = New System.Drawing.Size(244, 19)
        Me.chk_DXDB.TabIndex = 19
        Me.chk_DXDB.Text = "Create xDX DataBook Ready Symbols *"
        Me.chk_DXDB.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(111, 16)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(386, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "A sub-directory named ""sym"" will be created if it does not already exist."
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(416, 34)
        Me.btn_Browse.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(100, 25)
        Me.btn_Browse.TabIndex = 17
        Me.btn_Browse.Text = "Browse"
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 38)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Symbols"
        '
        'txt_symDir
        '
        Me.txt_symDir.Location = New System.Drawing.Point(108, 34)
        Me.txt_symDir.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_symDir.Name = "txt_symDir"
        Me.txt_symDir.ReadOnly = True
        Me.txt_symDir.Size = New System.Drawing.Size(299, 22)
        Me.txt_symDir.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 134)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Part Types"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 101)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "PCB Decals"
        '
        'cbo_PcbLib
        '
        Me.cbo_PcbLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_PcbLib.FormattingEnabled = True
        Me.cbo_PcbLib.Location = New System.Drawing.Point(108, 97)
        Me.cbo_PcbLib.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_PcbLib.Name = "cbo_PcbLib"
        Me.cbo_PcbLib.Size = New System.Drawing.Size(299, 24)
        Me.cbo_PcbLib.TabIndex = 1
        '
        'cbo_PrtLib
        '
        Me.cbo_PrtLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_PrtLib.FormattingEnabled = True
        Me.cbo_PrtLib.Location = New System.Drawing.Point(108, 130)
        Me.cbo_PrtLib.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_PrtLib.Name = "cbo_PrtLib"
        Me.cbo_PrtLib.Size = New System.Drawing.Size(299, 24)
        Me.cbo_PrtLib.TabIndex = 2
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(333, 209)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 11
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(441, 209)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 10
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 241)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(369, 15)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "* xDX DataBook ready symbols will have all attribute values set to ?"
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(504, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 37
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_DXDPADS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(552, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_DXDPADS"
        Me.ShowInTaskbar = False
        Me.Text = "xDX Designer/PADS Layout Settings"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbo_PcbLib As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_PrtLib As System.Windows.Forms.ComboBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Browse As System.Windows.Forms.Button
    Friend WithEvents txt_symDir As System.Windows.Forms.TextBox
    Friend WithEvents dlgOpenDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chk_DXDB As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents LnkLbl_Help As LinkLabel
End Class
