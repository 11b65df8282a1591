<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Register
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
        Me.txt_FirstName = New System.Windows.Forms.TextBox()
        Me.lnklbl_Terms = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_LastName = New System.Windows.Forms.TextBox()
        Me.txt_Email = New System.Windows.Forms.TextBox()
        Me.txt_PublicAlias = New System.Windows.Forms.TextBox()
        Me.txt_Password = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chk_terms = New System.Windows.Forms.CheckBox()
        Me.btn_Register = New System.Windows.Forms.Button()
        Me.txt_PasswordConfirm = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbl_Required = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbo_Title = New System.Windows.Forms.ComboBox()
        Me.cbo_JobRole = New System.Windows.Forms.ComboBox()
        Me.cbo_EcadTool = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbo_Country = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_Company = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabRegister = New System.Windows.Forms.TabPage()
        Me.cbo_TownCode = New System.Windows.Forms.ComboBox()
        Me.cbo_StateCode = New System.Windows.Forms.ComboBox()
        Me.lbl_Town = New System.Windows.Forms.Label()
        Me.cbo_Town = New System.Windows.Forms.ComboBox()
        Me.lbl_State = New System.Windows.Forms.Label()
        Me.cbo_State = New System.Windows.Forms.ComboBox()
        Me.lbl_AR = New System.Windows.Forms.Label()
        Me.TabLogin = New System.Windows.Forms.TabPage()
        Me.cbo_LoginEcadTool = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LnkLbl_ForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.lbl_LoginRequired = New System.Windows.Forms.Label()
        Me.btn_Login = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_LoginEmail = New System.Windows.Forms.TextBox()
        Me.txt_LoginPassword = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabRegister.SuspendLayout()
        Me.TabLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt_FirstName
        '
        Me.txt_FirstName.Location = New System.Drawing.Point(316, 124)
        Me.txt_FirstName.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_FirstName.Name = "txt_FirstName"
        Me.txt_FirstName.Size = New System.Drawing.Size(720, 38)
        Me.txt_FirstName.TabIndex = 1
        '
        'lnklbl_Terms
        '
        Me.lnklbl_Terms.AutoSize = True
        Me.lnklbl_Terms.Location = New System.Drawing.Point(74, 836)
        Me.lnklbl_Terms.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lnklbl_Terms.Name = "lnklbl_Terms"
        Me.lnklbl_Terms.Size = New System.Drawing.Size(266, 32)
        Me.lnklbl_Terms.TabIndex = 13
        Me.lnklbl_Terms.TabStop = True
        Me.lnklbl_Terms.Text = "I agree to the Terms"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 130)
        Me.Label1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 32)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "First Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 188)
        Me.Label2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Last Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 537)
        Me.Label3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(253, 32)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Email (User Name)"
        '
        'txt_LastName
        '
        Me.txt_LastName.Location = New System.Drawing.Point(316, 182)
        Me.txt_LastName.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_LastName.Name = "txt_LastName"
        Me.txt_LastName.Size = New System.Drawing.Size(722, 38)
        Me.txt_LastName.TabIndex = 2
        '
        'txt_Email
        '
        Me.txt_Email.Location = New System.Drawing.Point(316, 532)
        Me.txt_Email.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(720, 38)
        Me.txt_Email.TabIndex = 6
        '
        'txt_PublicAlias
        '
        Me.txt_PublicAlias.Location = New System.Drawing.Point(316, 706)
        Me.txt_PublicAlias.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_PublicAlias.Name = "txt_PublicAlias"
        Me.txt_PublicAlias.Size = New System.Drawing.Size(720, 38)
        Me.txt_PublicAlias.TabIndex = 9
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(316, 590)
        Me.txt_Password.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.Size = New System.Drawing.Size(720, 38)
        Me.txt_Password.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 712)
        Me.Label4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 32)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Public Alias"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 596)
        Me.Label5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 32)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Password"
        '
        'chk_terms
        '
        Me.chk_terms.AutoSize = True
        Me.chk_terms.Location = New System.Drawing.Point(22, 838)
        Me.chk_terms.Margin = New System.Windows.Forms.Padding(8)
        Me.chk_terms.Name = "chk_terms"
        Me.chk_terms.Size = New System.Drawing.Size(34, 33)
        Me.chk_terms.TabIndex = 11
        Me.chk_terms.UseVisualStyleBackColor = True
        '
        'btn_Register
        '
        Me.btn_Register.Location = New System.Drawing.Point(838, 859)
        Me.btn_Register.Margin = New System.Windows.Forms.Padding(8)
        Me.btn_Register.Name = "btn_Register"
        Me.btn_Register.Size = New System.Drawing.Size(200, 54)
        Me.btn_Register.TabIndex = 12
        Me.btn_Register.Text = "Register"
        Me.btn_Register.UseVisualStyleBackColor = True
        '
        'txt_PasswordConfirm
        '
        Me.txt_PasswordConfirm.Location = New System.Drawing.Point(316, 648)
        Me.txt_PasswordConfirm.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_PasswordConfirm.Name = "txt_PasswordConfirm"
        Me.txt_PasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordConfirm.Size = New System.Drawing.Size(720, 38)
        Me.txt_PasswordConfirm.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 654)
        Me.Label8.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(245, 32)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Confirm Password"
        '
        'lbl_Required
        '
        Me.lbl_Required.AutoSize = True
        Me.lbl_Required.ForeColor = System.Drawing.Color.Red
        Me.lbl_Required.Location = New System.Drawing.Point(14, 881)
        Me.lbl_Required.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_Required.Name = "lbl_Required"
        Me.lbl_Required.Size = New System.Drawing.Size(0, 32)
        Me.lbl_Required.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 70)
        Me.Label9.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 32)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Title"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 302)
        Me.Label10.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 32)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Job Role"
        '
        'cbo_Title
        '
        Me.cbo_Title.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Title.FormattingEnabled = True
        Me.cbo_Title.Items.AddRange(New Object() {"Mr", "Ms", "Dr"})
        Me.cbo_Title.Location = New System.Drawing.Point(316, 64)
        Me.cbo_Title.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_Title.Name = "cbo_Title"
        Me.cbo_Title.Size = New System.Drawing.Size(720, 39)
        Me.cbo_Title.TabIndex = 0
        '
        'cbo_JobRole
        '
        Me.cbo_JobRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_JobRole.FormattingEnabled = True
        Me.cbo_JobRole.Items.AddRange(New Object() {"Electronics Design Engineer", "Mechanical Engineer", "Consultant/Freelancer", "PCB Layout Engineer", "Electrical Designer", "Automation and Control Engineer", "Engineering Management", "Field Applications Engineer", "Service/Production Engineer", "Maintenance Engineer", "Educator", "Student", "Sales/Marketing", "Personal use/Not Applicable", "Other"})
        Me.cbo_JobRole.Location = New System.Drawing.Point(316, 296)
        Me.cbo_JobRole.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_JobRole.Name = "cbo_JobRole"
        Me.cbo_JobRole.Size = New System.Drawing.Size(720, 39)
        Me.cbo_JobRole.TabIndex = 4
        '
        'cbo_EcadTool
        '
        Me.cbo_EcadTool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_EcadTool.FormattingEnabled = True
        Me.cbo_EcadTool.ItemHeight = 31
        Me.cbo_EcadTool.Items.AddRange(New Object() {"3D Only", "Altium Designer", "CADSTAR", "CircuitStudio", "CR-5000", "CR-8000", "DesignSpark PCB", "DesignSpark PCB PRO", "DipTrace", "EAGLE", "EasyEDA", "Easy-PC", "KiCad EDA", "OrCAD Capture/Allegro", "PADS Logic/Layout", "Proteus", "Pulsonix", "Quadcept", "SOLIDWORKS PCB", "TARGET 3001!", "Ultiboard", "xDX Designer/PADS Layout (Netlist)", "xDX Designer/xPCB Layout", "Other"})
        Me.cbo_EcadTool.Location = New System.Drawing.Point(316, 762)
        Me.cbo_EcadTool.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_EcadTool.Name = "cbo_EcadTool"
        Me.cbo_EcadTool.Size = New System.Drawing.Size(718, 39)
        Me.cbo_EcadTool.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 768)
        Me.Label11.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(223, 32)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Your ECAD Tool"
        '
        'cbo_Country
        '
        Me.cbo_Country.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Country.FormattingEnabled = True
        Me.cbo_Country.Items.AddRange(New Object() {"Afghanistan | AF", "Aland Islands | AX", "Albania | AL", "Algeria | DZ", "American Samoa | AS", "Andorra | AD", "Angola | AO", "Anguilla | AI", "Antarctica | AQ", "Antigua and Barbuda | AG", "Argentina | AR", "Armenia | AM", "Aruba | AW", "Australia | AU", "Austria | AT", "Azerbaijan | AZ", "Bahamas | BS", "Bahrain | BH", "Bangladesh | BD", "Barbados | BB", "Belarus | BY", "Belgium | BE", "Belize | BZ", "Benin | BJ", "Bermuda | BM", "Bhutan | BT", "Bolivia | BO", "Bonaire | BQ", "Bosnia and Herzegovina | BA", "Botswana | BW", "Bouvet Island | BV", "Brazil | BR", "British Indian Ocean Territory | IO", "British Virgin Islands | VG", "Brunei Darussalam | BN", "Bulgaria | BG", "Burkina Faso | BF", "Burundi | BI", "CÃ´te d'Ivoire | CI", "Cambodia | KH", "Cameroon | CM", "Canada | CA", "Cape Verde | CV", "Cayman Islands | KY", "Central African Republic | CF", "Chad | TD", "Chile | CL", "China | CN", "Christmas Island | CX", "Cocos (Keeling) Islands | CC", "Colombia | CO", "Comoros | KM", "Congo | CG", "Cook Islands | CK", "Costa Rica | CR", "Croatia | HR", "Cuba | CU", "CuraÃ§ao | CW", "Cyprus | CY", "Czech Republic | CZ", "Democratic Republic of the Congo | CD", "Denmark | DK", "Djibouti | DJ", "Dominica | DM", "Dominican Republic | DO", "Ecuador | EC", "Egypt | EG", "El Salvador | SV", "Equatorial Guinea | GQ", "Eritrea | ER", "Estonia | EE", "Ethiopia | ET", "Falkland Islands (Malvinas) | FK", "Faroe Islands | FO", "Fiji | FJ", "Finland | FI", "France | FR", "French Guiana | GF", "French Polynesia | PF", "French Southern Territories | TF", "Gabon | GA", "Gambia | GM", "Georgia | GE", "Germany | DE", "Ghana | GH", "Gibraltar | GI", "Greece | GR", "Greenland | GL", "Grenada | GD", "Guadeloupe | GP", "Guam | GU", "Guatemala | GT", "Guernsey | GG", "Guinea | GN", "Guinea-Bissau | GW", "Guyana | GY", "Haiti | HT", "Heard Island and McDonald Mcdonald Islands | HM", "Holy See (Vatican City State) | VA", "Honduras | HN", "Hong Kong | HK", "Hungary | HU", "Iceland | IS", "India | IN", "Indonesia | ID", "Iran, Islamic Republic of | IR", "Iraq | IQ", "Ireland | IE", "Isle of Man | IM", "Israel | IL", "Italy | IT", "Jamaica | JM", "Japan | JP", "Jersey | JE", "Jordan | JO", "Kazakhstan | KZ", "Kenya | KE", "Kiribati | KI", "Korea, Democratic People's Republic of | KP", "Korea, Republic of | KR", "Kuwait | KW", "Kyrgyzstan | KG", "Lao People's Democratic Republic | LA", "Latvia | LV", "Lebanon | LB", "Lesotho | LS", "Liberia | LR", "Libya | LY", "Liechtenstein | LI", "Lithuania | LT", "Luxembourg | LU", "Macao | MO", "Macedonia, the Former Yugoslav Republic of | MK", "Madagascar | MG", "Malawi | MW", "Malaysia | MY", "Maldives | MV", "Mali | ML", "Malta | MT", "Marshall Islands | MH", "Martinique | MQ", "Mauritania | MR", "Mauritius | MU", "Mayotte | YT", "Mexico | MX", "Micronesia, Federated States of | FM", "Moldova, Republic of | MD", "Monaco | MC", "Mongolia | MN", "Montenegro | ME", "Montserrat | MS", "Morocco | MA", "Mozambique | MZ", "Myanmar | MM", "Namibia | NA", "Nauru | NR", "Nepal | NP", "Netherlands | NL", "New Caledonia | NC", "New Zealand | NZ", "Nicaragua | NI", "Niger | NE", "Nigeria | NG", "Niue | NU", "Norfolk Island | NF", "Northern Mariana Islands | MP", "Norway | NO", "Oman | OM", "Pakistan | PK", "Palau | PW", "Palestine, State of | PS", "Panama | PA", "Papua New Guinea | PG", "Paraguay | PY", "Peru | PE", "Philippines | PH", "Pitcairn | PN", "Poland | PL", "Portugal | PT", "Puerto Rico | PR", "Qatar | QA", "Reunion | RE", "Romania | RO", "Russian Federation | RU", "Rwanda | RW", "Saint Barthelemy | BL", "Saint Helena | SH", "Saint Kitts and Nevis | KN", "Saint Lucia | LC", "Saint Martin (French part) | MF", "Saint Pierre and Miquelon | PM", "Saint Vincent and the Grenadines | VC", "Samoa | WS", "San Marino | SM", "Sao Tome and Principe | ST", "Saudi Arabia | SA", "Senegal | SN", "Serbia | RS", "Seychelles | SC", "Sierra Leone | SL", "Singapore | SG", "Sint Maarten (Dutch part) | SX", "Slovakia | SK", "Slovenia | SI", "Solomon Islands | SB", "Somalia | SO", "South Africa | ZA", "South Georgia and the South Sandwich Islands | GS", "South Sudan | SS", "Spain | ES", "Sri Lanka | LK", "Sudan | SD", "Suriname | SR", "Svalbard and Jan Mayen | SJ", "Swaziland | SZ", "Sweden | SE", "Switzerland | CH", "Syrian Arab Republic | SY", "Taiwan, Province of China | TW", "Tajikistan | TJ", "Thailand | TH", "Timor-Leste | TL", "Togo | TG", "Tokelau | TK", "Tonga | TO", "Trinidad and Tobago | TT", "Tunisia | TN", "Turkey | TR", "Turkmenistan | TM", "Turks and Caicos Islands | TC", "Tuvalu | TV", "Uganda | UG", "Ukraine | UA", "United Arab Emirates | AE", "United Kingdom | GB", "United Republic of Tanzania | TZ", "United States | US", "United States Minor Outlying Islands | UM", "Uruguay | UY", "US Virgin Islands | VI", "Uzbekistan | UZ", "Vanuatu | VU", "Venezuela | VE", "Viet Nam | VN", "Wallis and Futuna | WF", "Western Sahara | EH", "Yemen | YE", "Zambia | ZM", "Zimbabwe | ZW"})
        Me.cbo_Country.Location = New System.Drawing.Point(316, 355)
        Me.cbo_Country.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_Country.Name = "cbo_Country"
        Me.cbo_Country.Size = New System.Drawing.Size(720, 39)
        Me.cbo_Country.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 360)
        Me.Label12.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 32)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Country"
        '
        'txt_Company
        '
        Me.txt_Company.Location = New System.Drawing.Point(316, 240)
        Me.txt_Company.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_Company.Name = "txt_Company"
        Me.txt_Company.Size = New System.Drawing.Size(722, 38)
        Me.txt_Company.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 246)
        Me.Label13.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 32)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Company"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabRegister)
        Me.TabControl1.Controls.Add(Me.TabLogin)
        Me.TabControl1.Location = New System.Drawing.Point(24, 23)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1080, 998)
        Me.TabControl1.TabIndex = 26
        '
        'TabRegister
        '
        Me.TabRegister.Controls.Add(Me.cbo_TownCode)
        Me.TabRegister.Controls.Add(Me.cbo_StateCode)
        Me.TabRegister.Controls.Add(Me.lbl_Town)
        Me.TabRegister.Controls.Add(Me.cbo_Town)
        Me.TabRegister.Controls.Add(Me.lbl_State)
        Me.TabRegister.Controls.Add(Me.cbo_State)
        Me.TabRegister.Controls.Add(Me.lbl_AR)
        Me.TabRegister.Controls.Add(Me.cbo_EcadTool)
        Me.TabRegister.Controls.Add(Me.txt_Company)
        Me.TabRegister.Controls.Add(Me.txt_FirstName)
        Me.TabRegister.Controls.Add(Me.Label13)
        Me.TabRegister.Controls.Add(Me.lnklbl_Terms)
        Me.TabRegister.Controls.Add(Me.Label12)
        Me.TabRegister.Controls.Add(Me.Label1)
        Me.TabRegister.Controls.Add(Me.cbo_Country)
        Me.TabRegister.Controls.Add(Me.Label2)
        Me.TabRegister.Controls.Add(Me.Label11)
        Me.TabRegister.Controls.Add(Me.Label3)
        Me.TabRegister.Controls.Add(Me.txt_LastName)
        Me.TabRegister.Controls.Add(Me.cbo_JobRole)
        Me.TabRegister.Controls.Add(Me.txt_Email)
        Me.TabRegister.Controls.Add(Me.cbo_Title)
        Me.TabRegister.Controls.Add(Me.txt_PublicAlias)
        Me.TabRegister.Controls.Add(Me.Label10)
        Me.TabRegister.Controls.Add(Me.txt_Password)
        Me.TabRegister.Controls.Add(Me.Label9)
        Me.TabRegister.Controls.Add(Me.Label4)
        Me.TabRegister.Controls.Add(Me.lbl_Required)
        Me.TabRegister.Controls.Add(Me.Label5)
        Me.TabRegister.Controls.Add(Me.Label8)
        Me.TabRegister.Controls.Add(Me.txt_PasswordConfirm)
        Me.TabRegister.Controls.Add(Me.chk_terms)
        Me.TabRegister.Controls.Add(Me.btn_Register)
        Me.TabRegister.Location = New System.Drawing.Point(10, 48)
        Me.TabRegister.Margin = New System.Windows.Forms.Padding(6)
        Me.TabRegister.Name = "TabRegister"
        Me.TabRegister.Padding = New System.Windows.Forms.Padding(6)
        Me.TabRegister.Size = New System.Drawing.Size(1060, 940)
        Me.TabRegister.TabIndex = 1
        Me.TabRegister.Text = "Register"
        Me.TabRegister.UseVisualStyleBackColor = True
        '
        'cbo_TownCode
        '
        Me.cbo_TownCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_TownCode.FormattingEnabled = True
        Me.cbo_TownCode.Location = New System.Drawing.Point(170, 473)
        Me.cbo_TownCode.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_TownCode.Name = "cbo_TownCode"
        Me.cbo_TownCode.Size = New System.Drawing.Size(134, 39)
        Me.cbo_TownCode.TabIndex = 32
        Me.cbo_TownCode.Visible = False
        '
        'cbo_StateCode
        '
        Me.cbo_StateCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_StateCode.FormattingEnabled = True
        Me.cbo_StateCode.Location = New System.Drawing.Point(170, 414)
        Me.cbo_StateCode.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_StateCode.Name = "cbo_StateCode"
        Me.cbo_StateCode.Size = New System.Drawing.Size(134, 39)
        Me.cbo_StateCode.TabIndex = 31
        Me.cbo_StateCode.Visible = False
        '
        'lbl_Town
        '
        Me.lbl_Town.AutoSize = True
        Me.lbl_Town.Location = New System.Drawing.Point(16, 480)
        Me.lbl_Town.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_Town.Name = "lbl_Town"
        Me.lbl_Town.Size = New System.Drawing.Size(180, 32)
        Me.lbl_Town.TabIndex = 30
        Me.lbl_Town.Text = "Town/Village"
        '
        'cbo_Town
        '
        Me.cbo_Town.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Town.FormattingEnabled = True
        Me.cbo_Town.Location = New System.Drawing.Point(316, 473)
        Me.cbo_Town.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_Town.Name = "cbo_Town"
        Me.cbo_Town.Size = New System.Drawing.Size(720, 39)
        Me.cbo_Town.TabIndex = 29
        '
        'lbl_State
        '
        Me.lbl_State.AutoSize = True
        Me.lbl_State.Location = New System.Drawing.Point(16, 421)
        Me.lbl_State.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_State.Name = "lbl_State"
        Me.lbl_State.Size = New System.Drawing.Size(180, 32)
        Me.lbl_State.TabIndex = 28
        Me.lbl_State.Text = "State/County"
        '
        'cbo_State
        '
        Me.cbo_State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_State.FormattingEnabled = True
        Me.cbo_State.Location = New System.Drawing.Point(316, 414)
        Me.cbo_State.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_State.Name = "cbo_State"
        Me.cbo_State.Size = New System.Drawing.Size(720, 39)
        Me.cbo_State.TabIndex = 27
        '
        'lbl_AR
        '
        Me.lbl_AR.AutoSize = True
        Me.lbl_AR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AR.Location = New System.Drawing.Point(14, 25)
        Me.lbl_AR.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_AR.Name = "lbl_AR"
        Me.lbl_AR.Size = New System.Drawing.Size(602, 32)
        Me.lbl_AR.TabIndex = 26
        Me.lbl_AR.Text = "Already Registered? Click Login tab above."
        '
        'TabLogin
        '
        Me.TabLogin.Controls.Add(Me.cbo_LoginEcadTool)
        Me.TabLogin.Controls.Add(Me.Label6)
        Me.TabLogin.Controls.Add(Me.LnkLbl_ForgotPassword)
        Me.TabLogin.Controls.Add(Me.lbl_LoginRequired)
        Me.TabLogin.Controls.Add(Me.btn_Login)
        Me.TabLogin.Controls.Add(Me.Label14)
        Me.TabLogin.Controls.Add(Me.txt_LoginEmail)
        Me.TabLogin.Controls.Add(Me.txt_LoginPassword)
        Me.TabLogin.Controls.Add(Me.Label15)
        Me.TabLogin.Location = New System.Drawing.Point(10, 48)
        Me.TabLogin.Margin = New System.Windows.Forms.Padding(6)
        Me.TabLogin.Name = "TabLogin"
        Me.TabLogin.Padding = New System.Windows.Forms.Padding(6)
        Me.TabLogin.Size = New System.Drawing.Size(1060, 940)
        Me.TabLogin.TabIndex = 0
        Me.TabLogin.Text = "Login/Reset Password"
        Me.TabLogin.UseVisualStyleBackColor = True
        '
        'cbo_LoginEcadTool
        '
        Me.cbo_LoginEcadTool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_LoginEcadTool.FormattingEnabled = True
        Me.cbo_LoginEcadTool.ItemHeight = 31
        Me.cbo_LoginEcadTool.Items.AddRange(New Object() {"3D Only", "Altium Designer", "CADSTAR", "CircuitStudio", "CR-5000", "CR-8000", "DesignSpark PCB", "DesignSpark PCB PRO", "DipTrace", "EAGLE", "EasyEDA", "Easy-PC", "KiCad EDA", "OrCAD Capture/Allegro", "PADS Logic/Layout", "Proteus", "Pulsonix", "Quadcept", "SOLIDWORKS PCB", "TARGET 3001!", "Ultiboard", "xDX Designer/PADS Layout (Netlist)", "xDX Designer/xPCB Layout", "Other"})
        Me.cbo_LoginEcadTool.Location = New System.Drawing.Point(314, 165)
        Me.cbo_LoginEcadTool.Margin = New System.Windows.Forms.Padding(6)
        Me.cbo_LoginEcadTool.Name = "cbo_LoginEcadTool"
        Me.cbo_LoginEcadTool.Size = New System.Drawing.Size(718, 39)
        Me.cbo_LoginEcadTool.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 170)
        Me.Label6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(223, 32)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Your ECAD Tool"
        '
        'LnkLbl_ForgotPassword
        '
        Me.LnkLbl_ForgotPassword.AutoSize = True
        Me.LnkLbl_ForgotPassword.Location = New System.Drawing.Point(370, 296)
        Me.LnkLbl_ForgotPassword.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LnkLbl_ForgotPassword.Name = "LnkLbl_ForgotPassword"
        Me.LnkLbl_ForgotPassword.Size = New System.Drawing.Size(660, 32)
        Me.LnkLbl_ForgotPassword.TabIndex = 18
        Me.LnkLbl_ForgotPassword.TabStop = True
        Me.LnkLbl_ForgotPassword.Text = "Already have an account but forgot your password?"
        '
        'lbl_LoginRequired
        '
        Me.lbl_LoginRequired.AutoSize = True
        Me.lbl_LoginRequired.ForeColor = System.Drawing.Color.Red
        Me.lbl_LoginRequired.Location = New System.Drawing.Point(14, 246)
        Me.lbl_LoginRequired.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_LoginRequired.Name = "lbl_LoginRequired"
        Me.lbl_LoginRequired.Size = New System.Drawing.Size(0, 32)
        Me.lbl_LoginRequired.TabIndex = 17
        '
        'btn_Login
        '
        Me.btn_Login.Location = New System.Drawing.Point(838, 225)
        Me.btn_Login.Margin = New System.Windows.Forms.Padding(8)
        Me.btn_Login.Name = "btn_Login"
        Me.btn_Login.Size = New System.Drawing.Size(200, 54)
        Me.btn_Login.TabIndex = 15
        Me.btn_Login.Text = "Login"
        Me.btn_Login.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 56)
        Me.Label14.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(253, 32)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Email (User Name)"
        '
        'txt_LoginEmail
        '
        Me.txt_LoginEmail.Location = New System.Drawing.Point(314, 50)
        Me.txt_LoginEmail.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_LoginEmail.Name = "txt_LoginEmail"
        Me.txt_LoginEmail.Size = New System.Drawing.Size(720, 38)
        Me.txt_LoginEmail.TabIndex = 12
        '
        'txt_LoginPassword
        '
        Me.txt_LoginPassword.Location = New System.Drawing.Point(314, 108)
        Me.txt_LoginPassword.Margin = New System.Windows.Forms.Padding(8)
        Me.txt_LoginPassword.Name = "txt_LoginPassword"
        Me.txt_LoginPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_LoginPassword.Size = New System.Drawing.Size(720, 38)
        Me.txt_LoginPassword.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 114)
        Me.Label15.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(139, 32)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Password"
        '
        'frm_Register
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1120, 1041)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(8)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Register"
        Me.ShowInTaskbar = False
        Me.Text = "Account Details"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabRegister.ResumeLayout(False)
        Me.TabRegister.PerformLayout()
        Me.TabLogin.ResumeLayout(False)
        Me.TabLogin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt_FirstName As TextBox
    Friend WithEvents lnklbl_Terms As LinkLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_LastName As TextBox
    Friend WithEvents txt_Email As TextBox
    Friend WithEvents txt_PublicAlias As TextBox
    Friend WithEvents txt_Password As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents chk_terms As CheckBox
    Friend WithEvents btn_Register As Button
    Friend WithEvents txt_PasswordConfirm As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents lbl_Required As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents cbo_Title As ComboBox
    Friend WithEvents cbo_JobRole As ComboBox
    Friend WithEvents cbo_EcadTool As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbo_Country As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txt_Company As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabLogin As TabPage
    Friend WithEvents TabRegister As TabPage
    Friend WithEvents btn_Login As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents txt_LoginEmail As TextBox
    Friend WithEvents txt_LoginPassword As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents lbl_LoginRequired As Label
    Friend WithEvents lbl_AR As Label
    Friend WithEvents LnkLbl_ForgotPassword As LinkLabel
    Friend WithEvents cbo_LoginEcadTool As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents lbl_Town As Label
    Friend WithEvents cbo_Town As ComboBox
    Friend WithEvents lbl_State As Label
    Friend WithEvents cbo_State As ComboBox
    Friend WithEvents cbo_TownCode As ComboBox
    Friend WithEvents cbo_StateCode As ComboBox
End Class
