<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AD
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_libDir = New System.Windows.Forms.TextBox()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.dlgOpenDir = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_ShowInstruction)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 109)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(542, 53)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(8, 23)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 22
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(347, 170)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 23
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(455, 170)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 22
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_Browse)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_libDir)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 30)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(542, 71)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Component Builder Script (BuildCode.vbs)"
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(432, 34)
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
        Me.Label1.Location = New System.Drawing.Point(8, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Directory"
        '
        'txt_libDir
        '
        Me.txt_libDir.Location = New System.Drawing.Point(81, 34)
        Me.txt_libDir.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_libDir.Name = "txt_libDir"
        Me.txt_libDir.ReadOnly = True
        Me.txt_libDir.Size = New System.Drawing.Size(343, 22)
        Me.txt_libDir.TabIndex = 16
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(518, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 29
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_AD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(567, 209)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_AD"
        Me.ShowInTaskbar = False
        Me.Text = "Altium Designer X Settings"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents Chk_ShowInstruction As Windows.Forms.CheckBox
    Friend WithEvents btn_OK As Windows.Forms.Button
    Friend WithEvents btn_Cancel As Windows.Forms.Button
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents btn_Browse As Windows.Forms.Button
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents txt_libDir As Windows.Forms.TextBox
    Friend WithEvents LnkLbl_Help As Windows.Forms.LinkLabel
    Friend WithEvents dlgOpenDir As Windows.Forms.FolderBrowserDialog
End Class
