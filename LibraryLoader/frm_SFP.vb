' Records where the user wants to search for parts and saves that choice in LibraryLoader.xml. It
' then opens the matching site in the default browser, hides the main window and shows a tray
' balloon. On load, the combo box is set from the number in the sfp element, and OK writes back a
' text code and that number by node position.
Option Compare Text

Imports System.Windows.Forms
Imports System.Xml

Public Class frm_SFP
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' An index of -1 means nothing is selected, so the user is warned and the form stays open.
        If cbo_SFP.SelectedIndex = -1 Then
            MsgBox("Please select where you would like to Search for Parts before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
        Else

            'Function to save settings to XML
            Dim doc As XmlDocument = New XmlDocument
            doc.Load(Application.UserAppDataPath + "\..\LibraryLoader.xml")
            Dim root As XmlNode
            ' The whole file is loaded, edited in memory and written back, so all other settings
            ' are kept.
            root = doc.SelectSingleNode("/Settings")

            If cbo_SFP.Text = "ObraTro" Then
                ' ChildNodes counts every child node of Settings in document order. The settings
                ' changed here must therefore sit at zero-based positions 12 and 16.
                root.ChildNodes(12).InnerText = "0"
                ' The Integer becomes the text 0. The values 0, 1 and 2 are combo indexes, the
                ' form the load handler expects in sfp.
                root.ChildNodes(16).InnerText = 0
                System.Diagnostics.Process.Start("https://componentsearchengine.com")
            ElseIf cbo_SFP.Text = "Mouser" Then
                root.ChildNodes(12).InnerText = "mouser"
                root.ChildNodes(16).InnerText = 1
                System.Diagnostics.Process.Start("https://www.mouser.com")
            ElseIf cbo_SFP.Text = "RS Components" Then
                root.ChildNodes(12).InnerText = "rs"
                root.ChildNodes(16).InnerText = 2
                System.Diagnostics.Process.Start("https://rs.componentsearchengine.com/ga")
            End If

            Dim writer As XmlTextWriter = New XmlTextWriter(Application.UserAppDataPath + "\..\LibraryLoader.xml", System.Text.Encoding.UTF8)
            writer.Formatting = Formatting.Indented
            doc.WriteContentTo(writer)
            writer.Close()

            'Library Loader Hide Main form 
            LL.Hide()
            LL.NotifyIcon1.BalloonTipTitle = "Library Loader is still running..."
            LL.NotifyIcon1.BalloonTipText = "Downloaded parts will be made available for your ECAD tool."
            LL.NotifyIcon1.ShowBalloonTip(100)

            Me.Close()
        End If
    End Sub

    Private Sub frm_SFP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim LlReader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml")
        While (LlReader.Read())
            If LlReader.NodeType = XmlNodeType.Element Then
                If LlReader.Name = "sfp" Then
                    ' The inner text is converted implicitly to Integer, so a stored 2 selects the
                    ' third entry.
                    Dim sfp_sel As Integer = LlReader.ReadInnerXml()
                    cbo_SFP.SelectedIndex = sfp_sel
                End If
            End If
        End While
        LlReader.Close()
    End Sub


End Class
