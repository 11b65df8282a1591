<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DS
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
        Me.cbo_SymLib = New System.Windows.Forms.ComboBox()
        Me.cbo_PcbLib = New System.Windows.Forms.ComboBox()
        Me.cbo_PrtLib = New System.Windows.Forms.ComboBox()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.chk_SuppressOverwrite = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbo_SymLib
        '
        Me.cbo_SymLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SymLib.FormattingEnabled = True
        Me.cbo_SymLib.Location = New System.Drawing.Point(296, 41)
        Me.cbo_SymLib.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.cbo_SymLib.Name = "cbo_SymLib"
        Me.cbo_SymLib.Size = New System.Drawing.Size(316, 39)
        Me.cbo_SymLib.TabIndex = 0
        '
        'cbo_PcbLib
        '
        Me.cbo_PcbLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_PcbLib.FormattingEnabled = True
        Me.cbo_PcbLib.Location = New System.Drawing.Point(296, 103)
        Me.cbo_PcbLib.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.cbo_PcbLib.Name = "cbo_PcbLib"
        Me.cbo_PcbLib.Size = New System.Drawing.Size(316, 39)
        Me.cbo_PcbLib.TabIndex = 1
        '
        'cbo_PrtLib
        '
        Me.cbo_PrtLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_PrtLib.FormattingEnabled = True
        Me.cbo_PrtLib.Location = New System.Drawing.Point(296, 165)
        Me.cbo_PrtLib.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.cbo_PrtLib.Name = "cbo_PrtLib"
        Me.cbo_PrtLib.Size = New System.Drawing.Size(316, 39)
        Me.cbo_PrtLib.TabIndex = 2
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(482, 358)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(200, 54)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(266, 358)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(200, 54)
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 32)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Schematic Symbols"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 108)
        Me.Label2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 32)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "PCB Symbols"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 170)
        Me.Label3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 32)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Components"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cbo_SymLib)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbo_PcbLib)
        Me.GroupBox1.Controls.Add(Me.cbo_PrtLib)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 58)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.GroupBox1.Size = New System.Drawing.Size(656, 242)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Libraries"
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(608, 17)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(74, 32)
        Me.LnkLbl_Help.TabIndex = 34
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_SuppressOverwrite
        '
        Me.chk_SuppressOverwrite.AutoSize = True
        Me.chk_SuppressOverwrite.Location = New System.Drawing.Point(26, 311)
        Me.chk_SuppressOverwrite.Name = "chk_SuppressOverwrite"
        Me.chk_SuppressOverwrite.Size = New System.Drawing.Size(437, 36)
        Me.chk_SuppressOverwrite.TabIndex = 35
        Me.chk_SuppressOverwrite.Text = "Suppress Overwrite Messages"
        Me.chk_SuppressOverwrite.UseVisualStyleBackColor = True
        '
        'frm_DS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(712, 446)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_SuppressOverwrite)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_DS"
        Me.ShowInTaskbar = False
        Me.Text = "DesignSpark PCB Settings"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cbo_SymLib As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_PcbLib As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_PrtLib As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LnkLbl_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents chk_SuppressOverwrite As CheckBox
End Class
