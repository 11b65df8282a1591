<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_UserDetails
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
        Me.txt_Password = New System.Windows.Forms.TextBox()
        Me.txt_Email = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LnkLbl_ForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.lbl_Required = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Password"
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(110, 57)
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.Size = New System.Drawing.Size(227, 20)
        Me.txt_Password.TabIndex = 1
        '
        'txt_Email
        '
        Me.txt_Email.Location = New System.Drawing.Point(110, 31)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(227, 20)
        Me.txt_Email.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Email (User Name)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Please confirm your login details:"
        '
        'LnkLbl_ForgotPassword
        '
        Me.LnkLbl_ForgotPassword.AutoSize = True
        Me.LnkLbl_ForgotPassword.Location = New System.Drawing.Point(107, 80)
        Me.LnkLbl_ForgotPassword.Name = "LnkLbl_ForgotPassword"
        Me.LnkLbl_ForgotPassword.Size = New System.Drawing.Size(92, 13)
        Me.LnkLbl_ForgotPassword.TabIndex = 3
        Me.LnkLbl_ForgotPassword.TabStop = True
        Me.LnkLbl_ForgotPassword.Text = "Forgot Password?"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(262, 83)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'lbl_Required
        '
        Me.lbl_Required.AutoSize = True
        Me.lbl_Required.ForeColor = System.Drawing.Color.Red
        Me.lbl_Required.Location = New System.Drawing.Point(12, 110)
        Me.lbl_Required.Name = "lbl_Required"
        Me.lbl_Required.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Required.TabIndex = 18
        '
        'frm_UserDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(351, 128)
        Me.Controls.Add(Me.lbl_Required)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.LnkLbl_ForgotPassword)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_Password)
        Me.Controls.Add(Me.txt_Email)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_UserDetails"
        Me.ShowInTaskbar = False
        Me.Text = "Login Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents txt_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LnkLbl_ForgotPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents btn_OK As System.Windows.Forms.Button

    Friend WithEvents lbl_Required As System.Windows.Forms.Label
End Class
