Option Compare Text
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_KICAD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before Load, because the Load handler and getLibPath use the
    ''' controls it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs even if disposing the components throws.
        Try
            ' The Nothing check covers a form whose designer code never creates the components
            ' container.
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_3D = New System.Windows.Forms.TextBox()
        Me.lbl_3D = New System.Windows.Forms.Label()
        Me.txt_DOC = New System.Windows.Forms.TextBox()
        Me.lbl_DOC = New System.Windows.Forms.Label()
        Me.txt_PCB = New System.Windows.Forms.TextBox()
        Me.lbl_PCB = New System.Windows.Forms.Label()
        Me.txt_PRT = New System.Windows.Forms.TextBox()
        Me.lbl_PRT = New System.Windows.Forms.Label()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_libDir = New System.Windows.Forms.TextBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.dlgOpenDir = New System.Windows.Forms.FolderBrowserDialog()
        Me.LnkLbl_Help = New System.Windows.Forms.LinkLabel()
        Me.txt_SYM = New System.Windows.Forms.TextBox()
        Me.lbl_SYM = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_ShowInstruction)
        Me.GroupBox2.Location = New System.Drawing.Point(26, 489)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.GroupBox2.Size = New System.Drawing.Size(1084, 108)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'Chk_ShowInstruction
        '
        Me.Chk_ShowInstruction.AutoSize = True
        Me.Chk_ShowInstruction.Checked = True
        Me.Chk_ShowInstruction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ShowInstruction.Location = New System.Drawing.Point(16, 47)
        Me.Chk_ShowInstruction.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.Chk_ShowInstruction.Name = "Chk_ShowInstruction"
        Me.Chk_ShowInstruction.Size = New System.Drawing.Size(430, 35)
        Me.Chk_ShowInstruction.TabIndex = 22
        Me.Chk_ShowInstruction.Text = "Show Library Import Instructions"
        Me.Chk_ShowInstruction.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_SYM)
        Me.GroupBox1.Controls.Add(Me.lbl_SYM)
        Me.GroupBox1.Controls.Add(Me.txt_3D)
        Me.GroupBox1.Controls.Add(Me.lbl_3D)
        Me.GroupBox1.Controls.Add(Me.txt_DOC)
        Me.GroupBox1.Controls.Add(Me.lbl_DOC)
        Me.GroupBox1.Controls.Add(Me.txt_PCB)
        Me.GroupBox1.Controls.Add(Me.lbl_PCB)
        Me.GroupBox1.Controls.Add(Me.txt_PRT)
        Me.GroupBox1.Controls.Add(Me.lbl_PRT)
        Me.GroupBox1.Controls.Add(Me.btn_Browse)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_libDir)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 58)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.GroupBox1.Size = New System.Drawing.Size(1084, 415)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Libraries"
        '
        'txt_3D
        '
        Me.txt_3D.Enabled = False
        Me.txt_3D.Location = New System.Drawing.Point(338, 347)
        Me.txt_3D.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txt_3D.Name = "txt_3D"
        Me.txt_3D.Size = New System.Drawing.Size(722, 38)
        Me.txt_3D.TabIndex = 28
        '
        'lbl_3D
        '
        Me.lbl_3D.AutoSize = True
        Me.lbl_3D.Location = New System.Drawing.Point(16, 347)
        Me.lbl_3D.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_3D.Name = "lbl_3D"
        Me.lbl_3D.Size = New System.Drawing.Size(213, 31)
        Me.lbl_3D.TabIndex = 27
        Me.lbl_3D.Text = "3D Model Folder"
        '
        'txt_DOC
        '
        Me.txt_DOC.Enabled = False
        Me.txt_DOC.Location = New System.Drawing.Point(338, 197)
        Me.txt_DOC.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txt_DOC.Name = "txt_DOC"
        Me.txt_DOC.Size = New System.Drawing.Size(722, 38)
        Me.txt_DOC.TabIndex = 26
        '
        'lbl_DOC
        '
        Me.lbl_DOC.AutoSize = True
        Me.lbl_DOC.Location = New System.Drawing.Point(16, 197)
        Me.lbl_DOC.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_DOC.Name = "lbl_DOC"
        Me.lbl_DOC.Size = New System.Drawing.Size(248, 31)
        Me.lbl_DOC.TabIndex = 25
        Me.lbl_DOC.Text = "Documentation File"
        '
        'txt_PCB
        '
        Me.txt_PCB.Enabled = False
        Me.txt_PCB.Location = New System.Drawing.Point(338, 297)
        Me.txt_PCB.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txt_PCB.Name = "txt_PCB"
        Me.txt_PCB.Size = New System.Drawing.Size(722, 38)
        Me.txt_PCB.TabIndex = 24
        '
        'lbl_PCB
        '
        Me.lbl_PCB.AutoSize = True
        Me.lbl_PCB.Location = New System.Drawing.Point(16, 297)
        Me.lbl_PCB.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_PCB.Name = "lbl_PCB"
        Me.lbl_PCB.Size = New System.Drawing.Size(296, 31)
        Me.lbl_PCB.TabIndex = 23
        Me.lbl_PCB.Text = "Footprint Library Folder"
        '
        'txt_PRT
        '
        Me.txt_PRT.Enabled = False
        Me.txt_PRT.Location = New System.Drawing.Point(338, 147)
        Me.txt_PRT.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txt_PRT.Name = "txt_PRT"
        Me.txt_PRT.Size = New System.Drawing.Size(722, 38)
        Me.txt_PRT.TabIndex = 19
        '
        'lbl_PRT
        '
        Me.lbl_PRT.AutoSize = True
        Me.lbl_PRT.Location = New System.Drawing.Point(16, 147)
        Me.lbl_PRT.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_PRT.Name = "lbl_PRT"
        Me.lbl_PRT.Size = New System.Drawing.Size(295, 31)
        Me.lbl_PRT.TabIndex = 18
        Me.lbl_PRT.Text = "Component Library File"
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(864, 66)
        Me.btn_Browse.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(200, 48)
        Me.btn_Browse.TabIndex = 17
        Me.btn_Browse.Text = "Browse"
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 66)
        Me.Label1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 31)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Directory"
        '
        'txt_libDir
        '
        Me.txt_libDir.Location = New System.Drawing.Point(162, 66)
        Me.txt_libDir.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.txt_libDir.Name = "txt_libDir"
        Me.txt_libDir.ReadOnly = True
        Me.txt_libDir.Size = New System.Drawing.Size(682, 38)
        Me.txt_libDir.TabIndex = 16
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(694, 613)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(200, 54)
        Me.btn_OK.TabIndex = 22
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(910, 613)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(200, 54)
        Me.btn_Cancel.TabIndex = 21
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'LnkLbl_Help
        '
        Me.LnkLbl_Help.AutoSize = True
        Me.LnkLbl_Help.Location = New System.Drawing.Point(1036, 17)
        Me.LnkLbl_Help.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.LnkLbl_Help.Name = "LnkLbl_Help"
        Me.LnkLbl_Help.Size = New System.Drawing.Size(70, 31)
        Me.LnkLbl_Help.TabIndex = 26
        Me.LnkLbl_Help.TabStop = True
        Me.LnkLbl_Help.Text = "Help"
        Me.LnkLbl_Help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_SYM
        '
        Me.txt_SYM.Enabled = False
        Me.txt_SYM.Location = New System.Drawing.Point(338, 247)
        Me.txt_SYM.Margin = New System.Windows.Forms.Padding(6)
        Me.txt_SYM.Name = "txt_SYM"
        Me.txt_SYM.Size = New System.Drawing.Size(722, 38)
        Me.txt_SYM.TabIndex = 30
        '
        'lbl_SYM
        '
        Me.lbl_SYM.AutoSize = True
        Me.lbl_SYM.Location = New System.Drawing.Point(16, 247)
        Me.lbl_SYM.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lbl_SYM.Name = "lbl_SYM"
        Me.lbl_SYM.Size = New System.Drawing.Size(245, 31)
        Me.lbl_SYM.TabIndex = 29
        Me.lbl_SYM.Text = "Symbol Library File"
        '
        'frm_KICAD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1132, 689)
        Me.ControlBox = False
        Me.Controls.Add(Me.LnkLbl_Help)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "frm_KICAD"
        Me.Text = "KiCad Settings"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_ShowInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The five status boxes are disabled in the designer, so they only show text set by Load or
    ''' getLibPath.
    ''' </summary>
    Friend WithEvents txt_PRT As System.Windows.Forms.TextBox
    Friend WithEvents lbl_PRT As System.Windows.Forms.Label
    Friend WithEvents btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' ReadOnly means the directory can change only through getLibPath or the value loaded from
    ''' KICAD.xml.
    ''' </summary>
    Friend WithEvents txt_libDir As System.Windows.Forms.TextBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    ''' <summary>
    ''' getLibPath shows this picker, and its SelectedPath becomes libDir.
    ''' </summary>
    Friend WithEvents dlgOpenDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txt_PCB As TextBox
    Friend WithEvents lbl_PCB As Label
    Friend WithEvents txt_DOC As TextBox
    Friend WithEvents lbl_DOC As Label
    Friend WithEvents LnkLbl_Help As LinkLabel
    Friend WithEvents txt_3D As TextBox
    Friend WithEvents lbl_3D As Label
    Friend WithEvents txt_SYM As TextBox
    Friend WithEvents lbl_SYM As Label

    ''' <summary>
    ''' Set from LibraryLoader.xml in frm_KICAD_Load and tested in frm_KICAD_FormClosed.
    ''' </summary>
    Public Property FEM As String
    ''' <summary>
    ''' Stays Nothing until the user confirms a folder in getLibPath.
    ''' </summary>
    Public libDir As String
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        ' With ControlBox off, this button is the form's only visible way to close.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Because it is Public, this can be called directly, without the warning that btn_Browse_Click
    ''' shows first.
    ''' </summary>
    Public Sub getLibPath()
        ' The DialogResult is compared by its name, and Option Compare Text makes that
        ' case-insensitive. On Cancel nothing below runs, so libDir and every status box keep
        ' their earlier values.
        If dlgOpenDir.ShowDialog() = DialogResult.OK Then
            ' Paths are built by adding "\" and a file name. For example, SelectedPath C:\Libs
            ' gives C:\Libs\ followed by each library name.
            libDir = dlgOpenDir.SelectedPath
            ' txt_libDir is the value btn_OK_Click saves, so a picked folder is kept only if the
            ' user then clicks OK.
            txt_libDir.Text = libDir


            ' Each check only chooses the status text shown; nothing is created here. Files use
            ' File.Exists and the .pretty and .3dshapes folders use Directory.Exists.
            If Not IO.File.Exists(libDir & "\" & "ObraTro_Parts.lib") Then
                txt_PRT.Text = "ObraTro_Parts.lib will be created."
            Else
                txt_PRT.Text = "ObraTro_Parts.lib"
            End If
            If Not IO.File.Exists(libDir & "\" & "ObraTro_Parts.kicad_sym") Then
                txt_SYM.Text = "ObraTro_Parts.kicad_sym will be created."
            Else
                txt_SYM.Text = "ObraTro_Parts.kicad_sym"
            End If
            ' This reads txt_libDir.Text rather than libDir, so it depends on the assignment above
            ' running first.
            If Not IO.Directory.Exists(txt_libDir.Text & "\ObraTro_Parts.pretty") Then
                txt_PCB.Text = "ObraTro_Parts.pretty folder will be created."
            Else
                txt_PCB.Text = "ObraTro_Parts.pretty"
            End If
            If Not IO.File.Exists(txt_libDir.Text & "\ObraTro_Parts.dcm") Then
                txt_DOC.Text = "ObraTro_Parts.dcm will be created."
            Else
                txt_DOC.Text = "ObraTro_Parts.dcm"

            End If
            If Not IO.Directory.Exists(txt_libDir.Text & "\ObraTro_Parts.3dshapes") Then
                txt_3D.Text = "ObraTro_Parts.3dshapes folder will be created."
            Else
                txt_3D.Text = "ObraTro_Parts.3dshapes"
            End If


        End If
    End Sub
    Private Sub btn_Browse_Click(sender As Object, e As EventArgs) Handles btn_Browse.Click
        ' The warning appears before the picker on every Browse click.
        clsTopMostMessageBox.Show("ObraTro - Library Loader", "Please ensure that you select a writable directory that does not require Administrator permissions.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' If the picker is cancelled, getLibPath changes nothing, so the earlier directory and
        ' status texts remain.
        getLibPath()
        
    End Sub


End Class
