Public Class HubStartTests
    Inherits AppFolderTest

    <Fact>
    Public Sub StartListsFoldersShowsTemplateAndWritesBothConfigCopies()
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 1"))
        IO.File.WriteAllText(AppPath("slot1.sav"), "")
        IO.File.WriteAllText(AppPath("Resources/CONFIG.INI"), DefaultConfig.Replace("PSP=0", "PSP=1").Replace("TEST.EVT", "slot1.sav"))
        Dim Home As Hub.Form1 = StartHub()
        Assert.Equal({"Chapter 1"}, Home.ComboBox1.Items.Cast(Of String)())
        Assert.StartsWith("//Anything in Backslashes", Home.RichTextBox1.Text)
        Assert.True(Home.CheckBox2.Checked)
        Assert.True(Home.CheckBox1.Checked)
        Assert.Equal("slot1.sav", Home.SaveStateLoaded)
        Dim Written As String = IO.File.ReadAllText(AppPath("CONFIG.INI"))
        Assert.Equal(Written, IO.File.ReadAllText(AppPath("Resources/CONFIG.INI")))
        Assert.Contains("Offset='0004A96C'", Written)
        Assert.Contains("//Offset='00002000'", Written)
    End Sub
End Class
