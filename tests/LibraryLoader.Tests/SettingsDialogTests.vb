Imports Library_Loader

Public Class SettingsDialogTests

    Public Sub New()
        WriteMainSettings("fem", "Yes")
        MainWindow()
    End Sub

    <Fact>
    Sub Proteus_OK_saves_what_Load_reads_back()
        File.Delete(SettingsFile("Proteus.xml"))
        WithDialog(Of frm_Proteus)(Sub(f)
                                       Assert.True(f.Chk_ShowInstruction.Checked)
                                       f.Chk_ShowInstruction.Checked = False
                                       CallPrivate(f, "btn_OK_Click", f, EventArgs.Empty)
                                   End Sub)
        Assert.Equal("0", ReadSetting("Proteus.xml", "ShowInstruction"))
        WithDialog(Of frm_Proteus)(Sub(f) Assert.False(f.Chk_ShowInstruction.Checked))
    End Sub

    <Fact>
    Sub CADSTAR_Edit_changes_the_lists_in_step_and_OK_saves_them()
        File.Delete(SettingsFile("CADSTAR.xml"))
        WithDialog(Of frm_CADSTAR)(Sub(f)
                                       f.cbo_attrName.SelectedIndex = 1
                                       Assert.Equal(1, f.cbo_yourAttrName.SelectedIndex)
                                       Dim edit As New frm_editAttrsCS()
                                       CallPrivate(edit, "OnLoad", EventArgs.Empty)
                                       Assert.Equal("Manufacturer_Part_Number", edit.txt_ourAttrName.Text)
                                       edit.txt_yourAttrName.Text = "MPN"
                                       edit.cbo_attrUsage.Text = "Components"
                                       CallPrivate(edit, "btn_OK_Click", edit, EventArgs.Empty)
                                       Assert.Equal("MPN", f.cbo_yourAttrName.Items(1))
                                       Assert.Equal("Components", f.cbo_attrUsage.Items(1))
                                       Assert.Equal("Manufacturer_Name", f.cbo_yourAttrName.Items(0))
                                       CallPrivate(f, "btn_OK_Click", f, EventArgs.Empty)
                                   End Sub, Library_Loader.My.MyProject.Forms.frm_CADSTAR)
        WithDialog(Of frm_CADSTAR)(Sub(f)
                                       Assert.Equal({"Manufacturer_Name", "MPN"}, f.cbo_yourAttrName.Items.Cast(Of String))
                                       Assert.Equal({"Parts Library", "Components"}, f.cbo_attrUsage.Items.Cast(Of String))
                                   End Sub)
    End Sub

End Class
