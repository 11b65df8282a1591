<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_XPEDITION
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
        Me.Chk_ShowInstruction = New System.Windows.Forms.CheckBox()
        Me.chk_DXDB = New System.Windows.Forms.CheckBox()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(13, 42)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ShowInstruction.TabIndex = 36
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'chk_DXDB
        '
        Me.chk_DXDB.AutoSize = True
        Me.chk_DXDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.chk_DXDB.Location = New System.Drawing.Point(13, 13)
        Me.chk_DXDB.Margin = New System.Windows.Forms.Padding(4)
        Me.chk_DXDB.Name = "chk_DXDB"
        Me.chk_DXDB.Size = New System.Drawing.Size(277, 21)
        Me.chk_DXDB.TabIndex = 31
        Me.chk_DXDB.Text = "Create xDX Databook Ready Symbols *"
        Me.chk_DXDB.UseVisualStyleBackColor = True
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(440, 9)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(37, 17)
        Me.LnkLbl_Help.TabIndex = 35
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 67)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(369, 15)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "* xDX DataBook ready symbols will have all attribute values set to ?"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(269, 95)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(100, 28)
        Me.btn_OK.TabIndex = 33
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(377, 95)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.btn_Cancel.TabIndex = 32
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frm_XPEDITION
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(490, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.Chk_ShowInstruction)
        Me.Controls.Add(Me.chk_DXDB)
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_XPEDITION"
        Me.ShowInTaskbar = False
        Me.Text = "xDX Designer/xPCB Layout Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chk_ShowInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents chk_DXDB As System.Windows.Forms.CheckBox
    Friend WithEvents LnkLbl_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
