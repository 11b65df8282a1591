<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PULSONIX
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbo_SymLib = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbo_PcbLib = New System.Windows.Forms.ComboBox()
        Me.cbo_PrtLib = New System.Windows.Forms.ComboBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.cbo_Version = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lnklbl_Help = New System.Windows.Forms.LinkLabel()
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cbo_STEP = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cbo_SymLib)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbo_PcbLib)
        Me.GroupBox1.Controls.Add(Me.cbo_PrtLib)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(13, 37)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(393, 134)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Libraries (9.1 or later)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Schematic Symbols"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 95)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Components"
        '
        'cbo_SymLib
        '
        Me.cbo_SymLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SymLib.FormattingEnabled = True
        Me.cbo_SymLib.Location = New System.Drawing.Point(148, 21)
        Me.cbo_SymLib.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_SymLib.Name = "cbo_SymLib"
        Me.cbo_SymLib.Size = New System.Drawing.Size(237, 24)
        Me.cbo_SymLib.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 58)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "PCB Symbols"
        '
        'cbo_PcbLib
        '
        Me.cbo_PcbLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_PcbLib.FormattingEnabled = True
        Me.cbo_PcbLib.Location = New System.Drawing.Point(148, 54)
        Me.cbo_PcbLib.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_PcbLib.Name = "cbo_PcbLib"
        Me.cbo_PcbLib.Size = New System.Drawing.Size(237, 24)
        Me.cbo_PcbLib.TabIndex = 1
        '
        'cbo_PrtLib
        '
        Me.cbo_PrtLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_PrtLib.FormattingEnabled = True
        Me.cbo_PrtLib.Location = New System.Drawing.Point(148, 91)
        Me.cbo_PrtLib.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_PrtLib.Name = "cbo_PrtLib"
        Me.cbo_PrtLib.Size = New System.Drawing.Size(237, 24)
        Me.cbo_PrtLib.TabIndex = 2
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(198, 263)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 29
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(306, 263)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 28
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'cbo_Version
        '
        Me.cbo_Version.FormattingEnabled = True
        Me.cbo_Version.Items.AddRange(New Object() {"9.1 or later", "9.0 or earlier"})
        Me.cbo_Version.Location = New System.Drawing.Point(73, 6)
        Me.cbo_Version.Name = "cbo_Version"
        Me.cbo_Version.Size = New System.Drawing.Size(121, 24)
        Me.cbo_Version.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Version"
        '
        'lnklbl_Help
        '
        Me.lnklbl_Help.AutoSize = True
        Me.lnklbl_Help.Location = New System.Drawing.Point(369, 9)
        Me.lnklbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnklbl_Help.Name = "lnklbl_Help"
        Me.lnklbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.lnklbl_Help.TabIndex = 32
        Me.lnklbl_Help.TabStop = True
        Me.lnklbl_Help.Text = "Help"
        Me.lnklbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(13, 235)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(326, 21)
        Me.Chk_ShowInstruction.TabIndex = 33
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions (9.0 or earlier)"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 182)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 17)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "STEP Model Folder"
        '
        'cbo_STEP
        '
        Me.cbo_STEP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_STEP.FormattingEnabled = True
        Me.cbo_STEP.Location = New System.Drawing.Point(13, 203)
        Me.cbo_STEP.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_STEP.Name = "cbo_STEP"
        Me.cbo_STEP.Size = New System.Drawing.Size(393, 24)
        Me.cbo_STEP.TabIndex = 6
        '
        'frm_PULSONIX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(419, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbo_STEP)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Chk_ShowInstruction)
        Me.Controls.Add(Me.lnklbl_Help)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbo_Version)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_PULSONIX"
        Me.ShowInTaskbar = False
        Me.Text = "Pulsonix Settings"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbo_SymLib As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbo_PcbLib As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_PrtLib As System.Windows.Forms.ComboBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents cbo_Version As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lnklbl_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents Chk_ShowInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents fbd As FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents cbo_STEP As ComboBox
End Class
