' Starts the ECAD application through COM, fills three combo boxes with its component, PCB and
' symbol libraries, and lets the user pick one of each. On load it restores earlier picks from
' EASY-PC.xml, in the parent folder of the user's application data path. It also reads the fem
' value from LibraryLoader.xml into FEM. OK writes the three picks back to EASY-PC.xml so the next
' load shows them again. Whatever closes the form, FormClosed posts a status line and, when FEM is
' No, opens frm_FEM modally.
Option Compare Text

Imports System.Xml

Public Class frm_EPC

    ''' <summary>
    ''' Backing field for FEM; stays Nothing unless LibraryLoader.xml holds a fem element.
    ''' </summary>
    Private _FEM As String
    Public Property FEM() As String
        Get
            Return _FEM
        End Get
        Set(ByVal value As String)
            _FEM = value
        End Set
    End Property

    Private Sub frm_EPC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any runtime error below jumps to err_man, which shows a warning and closes the form.
        On Error GoTo err_man

        Dim oEPCApp
        Dim objects() As String

        oEPCApp = CreateObject("easypc.application")
        oEPCApp.Show() ' make it visible
        oEPCApp.SetUserCtrl()
        ' The COM reference is only needed for the two calls above, so it is released straight
        ' away.
        Runtime.InteropServices.Marshal.FinalReleaseComObject(oEPCApp)


        cbo_PrtLib.Items.Clear()
        ' Each getlib result is one slash-separated string, so "A/B" becomes the two items A and
        ' B.
        objects = Split(epcLibList.LibraryListing.getlib(1), "/")
        cbo_PrtLib.Items.AddRange(objects)
        cbo_PcbLib.Items.Clear()
        objects = Split(epcLibList.LibraryListing.getlib(2), "/")
        cbo_PcbLib.Items.AddRange(objects)
        cbo_SymLib.Items.Clear()
        objects = Split(epcLibList.LibraryListing.getlib(3), "/")
        cbo_SymLib.Items.AddRange(objects)

        Dim rdr_Custom As XmlReader

        If System.IO.File.Exists(Application.UserAppDataPath + "\..\EASY-PC.xml") Then

            rdr_Custom = New XmlTextReader(Application.UserAppDataPath + "\..\EASY-PC.xml")


            Do While rdr_Custom.Read()
                If rdr_Custom.NodeType = XmlNodeType.Element Then
                    If rdr_Custom.Name = "Schematic" Then
                        ' Under Option Compare Text these name tests ignore case.
                        ' ReadElementContentAsString moves past the end tag, and the loop's Read
                        ' then moves once more. The indentation whitespace that btn_OK_Click
                        ' writes between elements is what keeps the next element from being passed
                        ' over.
                        cbo_SymLib.SelectedItem = rdr_Custom.ReadElementContentAsString
                    ElseIf rdr_Custom.Name = "PCB" Then
                        cbo_PcbLib.SelectedItem = rdr_Custom.ReadElementContentAsString
                    ElseIf rdr_Custom.Name = "Components" Then
                        cbo_PrtLib.SelectedItem = rdr_Custom.ReadElementContentAsString
                    End If
                End If
            Loop
            rdr_Custom.Close()
        End If
        ' Unlike EASY-PC.xml, this file is opened without an existence check, so its absence ends
        ' at err_man.
        Dim rdr_FEM As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml")


        Do While rdr_FEM.Read()
            If rdr_FEM.NodeType = XmlNodeType.Element Then
                If rdr_FEM.Name = "fem" Then
                    ' If several fem elements exist, the last one read sets FEM.
                    FEM = rdr_FEM.ReadInnerXml
                End If
            End If
        Loop
        rdr_FEM.Close()

        Exit Sub
err_man:
        MessageBox.Show("Unable to launch/connect to Easy-PC Version 22 or later." & vbCrLf & vbCrLf & "Please check installation, and try again.", "ObraTro - Library Loader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim wrt_Custom As XmlWriter
        Dim MySettings As New XmlWriterSettings
        MySettings.Indent = True
        ' XmlWriter.Create replaces any existing file, giving Settings/Libraries with one child
        ' per combo box. An unselected box yields Nothing, which WriteString writes as empty
        ' content.
        wrt_Custom = XmlWriter.Create(Application.UserAppDataPath + "\..\EASY-PC.xml", MySettings)
        wrt_Custom.WriteComment("Library Loader Settings for Easy-PC")
        wrt_Custom.WriteStartElement("Settings")
        wrt_Custom.WriteStartElement("Libraries")
        wrt_Custom.WriteStartElement("Schematic")
        wrt_Custom.WriteString(cbo_SymLib.SelectedItem)
        wrt_Custom.WriteEndElement()
        wrt_Custom.WriteStartElement("PCB")
        wrt_Custom.WriteString(cbo_PcbLib.SelectedItem)
        wrt_Custom.WriteEndElement()
        wrt_Custom.WriteStartElement("Components")
        wrt_Custom.WriteString(cbo_PrtLib.SelectedItem)
        wrt_Custom.WriteEndElement()
        wrt_Custom.WriteEndElement()
        ' WriteEndDocument also closes the still-open Settings element.
        wrt_Custom.WriteEndDocument()
        wrt_Custom.Close()

        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub frm_EPC_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" + vbCrLf + "Now click ""Open ECAD Model"" or ""Search for Parts""" + vbCrLf))
        ' Option Compare Text makes this case-insensitive, so "no" also opens frm_FEM.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If

    End Sub

    Private Sub LnkLbl_Help_Click(sender As Object, e As EventArgs) Handles LnkLbl_Help.Click
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.com/easy-pc/")
    End Sub

End Class
