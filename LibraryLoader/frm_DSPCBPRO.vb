' Lets the user pick component, PCB and schematic libraries from combo boxes filled by
' dsproLibList.LibraryList. It restores the last saved picks from DSPCBPRO.xml and reads a "fem"
' flag from LibraryLoader.xml into FEM. OK writes the picks back under the same element names that
' Load reads, so the two methods must stay in step. Closing the form by any path posts a status
' line, and when FEM is "No" it shows frm_FEM modally.
Option Compare Text

Imports System.IO
Imports System.Xml

Public Class frm_DSPCBPRO

    Private _FEM As String
    Public Property FEM() As String
        Get
            Return _FEM
        End Get
        Set(ByVal value As String)
            _FEM = value
        End Set
    End Property

    Private Sub frm_DSPCBPRO_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Any runtime error in this handler jumps to err1, which shows the launch message and
        ' closes the form. This includes failing to create the COM object or failing to open
        ' either XML file.
        On Error GoTo err1

        Dim objPads As Object
        objPads = CreateObject("Dspro.Application")

        objPads.Show()
        objPads.SetUserCtrl()
        ' The COM object is used only for these two calls, so its wrapper is released here. The
        ' lists below come from dsproLibList.
        Runtime.InteropServices.Marshal.FinalReleaseComObject(objPads)
        objPads = Nothing

        Dim DSPLibrary() As String

        cbo_PrtLib.Items.Clear()
        ' getlib returns a slash-separated list, so "A/B" becomes the two items A and B. Index 1
        ' fills components, 2 fills PCB and 3 fills schematic.
        DSPLibrary = Split(dsproLibList.LibraryList.getlib(1), "/")
        cbo_PrtLib.Items.AddRange(DSPLibrary)

        cbo_PcbLib.Items.Clear()
        DSPLibrary = Split(dsproLibList.LibraryList.getlib(2), "/")
        cbo_PcbLib.Items.AddRange(DSPLibrary)

        cbo_SymLib.Items.Clear()
        DSPLibrary = Split(dsproLibList.LibraryList.getlib(3), "/")
        cbo_SymLib.Items.AddRange(DSPLibrary)

        'when the form opens, check for the config file
        Dim xmlreader As XmlReader

        ' The items are filled first because a restored SelectedItem can only match a value
        ' already in the list.
        If System.IO.File.Exists(Application.UserAppDataPath & "\..\DSPCBPRO.xml") Then
            Dim x As XmlTextReader
            x = New XmlTextReader(Application.UserAppDataPath & "\..\DSPCBPRO.xml")
            x.XmlResolver = Nothing
            Do While (x.Read())
                If x.NodeType = XmlNodeType.Element Then
                    ' Option Compare Text makes these name tests case-insensitive.
                    If x.Name = "Schematic" Then
                        cbo_SymLib.SelectedItem = x.ReadElementContentAsString
                    ElseIf x.Name = "PCB" Then
                        cbo_PcbLib.SelectedItem = x.ReadElementContentAsString
                    ElseIf x.Name = "Components" Then
                        cbo_PrtLib.SelectedItem = x.ReadElementContentAsString
                    End If
                End If
            Loop
            x.Close()
        End If

        xmlreader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        DirectCast(xmlreader, XmlTextReader).XmlResolver = Nothing
        Do While (xmlreader.Read())
            If xmlreader.NodeType = XmlNodeType.Element Then
                If xmlreader.Name = "fem" Then
                    FEM = xmlreader.ReadInnerXml
                End If
            End If
        Loop
        xmlreader.Close()
        Exit Sub

err1:
        MessageBox.Show("Unable to launch/connect to DesignSpark PCB PRO." & Environment.NewLine & Environment.NewLine &
                        "Please check installation, and try again.", "ObraTro - Library Loader",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Me.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim settings As XmlWriterSettings = New System.Xml.XmlWriterSettings()
        settings.Indent = True
        ' The file is overwritten on each OK. The "\..\" path is the parent of the per-version
        ' folder, which is the same file that Load reads.
        Dim xmlWriter As XmlWriter = XmlWriter.Create(Application.UserAppDataPath & "\..\DSPCBPRO.xml", settings)

        xmlWriter.WriteComment("Library Loader Settings for DSPCBPRO")

        xmlWriter.WriteStartElement("Settings")
        xmlWriter.WriteStartElement("Libraries")

        xmlWriter.WriteStartElement("Schematic")
        xmlWriter.WriteString(cbo_SymLib.SelectedItem)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("PCB")
        xmlWriter.WriteString(cbo_PcbLib.SelectedItem)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("Components")
        xmlWriter.WriteString(cbo_PrtLib.SelectedItem)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteEndElement()

        ' WriteEndDocument closes the still-open Settings element, and Close flushes the file.
        xmlWriter.WriteEndDocument()
        xmlWriter.Close()
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub


    Private Sub frm_DSPCBPRO_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        LL.txt_folderactivity.Invoke(New Action(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbCrLf)))

        ' This comparison is case-insensitive. If no fem element was read, FEM stays Nothing and
        ' the dialog is skipped.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

    Private Sub LnkLbl_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LnkLbl_Help.Click
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.com/dspcbpro/")
    End Sub

End Class
