Public Class MainWindowTests

    <Fact>
    Sub UpdateXML_keeps_the_fields_it_does_not_edit()
        WriteMainSettings("userID", "42", "emailAddress", "ann@example.com", "webPrefix", "rs", "fem", "No", "town", "Leeds")
        Dim ll = MainWindow()
        ll.txt_watchpath.Text = "/tmp/dl"
        ll.cbo_EcadTool.SelectedItem = "EAGLE"

        ll.UpdateXML()

        Assert.Equal("/tmp/dl", ReadSetting("LibraryLoader.xml", "DownloadsFolder"))
        Assert.Equal("EAGLE", ReadSetting("LibraryLoader.xml", "YourEcadTool"))
        Assert.Equal("42", ReadSetting("LibraryLoader.xml", "userID"))
        Assert.Equal("ann@example.com", ReadSetting("LibraryLoader.xml", "emailAddress"))
        Assert.Equal("rs", ReadSetting("LibraryLoader.xml", "webPrefix"))
        Assert.Equal("No", ReadSetting("LibraryLoader.xml", "fem"))
        Assert.Equal("Leeds", ReadSetting("LibraryLoader.xml", "town"))
    End Sub

End Class
