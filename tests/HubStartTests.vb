''' <summary>
''' Checks how the hub starts up and how its everyday commands behave in the prepared app folder.
''' Start-up reads CONFIG.INI from Resources and writes it back to both the root and Resources. The
''' remaining tests cover listing event folders and events, showing the README, the editor's context
''' menu and the close prompt. Each test builds files with AppPath or WriteEvent before StartHub,
''' then drives the form through its controls, with keys pressed by Press and message boxes answered
''' through Answering.
''' </summary>
Public Class HubStartTests
    Inherits AppFolderTest

    <Fact>
    Public Sub StartListsFoldersShowsTemplateAndWritesBothConfigCopies()
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 1"))
        IO.File.WriteAllText(AppPath("slot1.sav"), "")
        ' The config is switched to PSP=1 and to the slot1.sav save state created above, which the
        ' started hub is then expected to reflect in its checkboxes and SaveStateLoaded.
        IO.File.WriteAllText(AppPath("Resources/CONFIG.INI"), DefaultConfig.Replace("PSP=0", "PSP=1").Replace("TEST.EVT", "slot1.sav"))
        Dim Home As Hub.Form1 = StartHub()
        Assert.Equal({"Chapter 1"}, Home.ComboBox1.Items.Cast(Of String)())
        Assert.StartsWith("//Anything in Backslashes", Home.RichTextBox1.Text)
        Assert.True(Home.CheckBox2.Checked)
        Assert.True(Home.CheckBox1.Checked)
        Assert.Equal("slot1.sav", Home.SaveStateLoaded)
        ' Start-up writes CONFIG.INI to the app root with the same text as the Resources copy,
        ' keeping both Offset lines, one active and one commented out.
        Dim Written As String = IO.File.ReadAllText(AppPath("CONFIG.INI"))
        Assert.Equal(Written, IO.File.ReadAllText(AppPath("Resources/CONFIG.INI")))
        Assert.Contains("Offset='0004A96C'", Written)
        Assert.Contains("//Offset='00002000'", Written)
    End Sub

    <Fact>
    Public Sub StartWithoutAnyConfigSaysSo()
        IO.File.Delete(AppPath("Resources/CONFIG.INI"))
        ' With no config anywhere, start-up shows a single message and creates no root copy.
        Dim Messages As List(Of String) = Answering(Sub() StartHub())
        Assert.StartsWith("CONFIG.INI missing!", Assert.Single(Messages))
        Assert.False(IO.File.Exists(AppPath("CONFIG.INI")))
    End Sub

    <Fact>
    Public Sub FoldersAndEventsAreListedAndRefreshed()
        WriteEvent("Chapter 1", "002 Meeting", GoodEvent)
        WriteEvent("Chapter 2", "003 Battle", GoodEvent)
        Dim Home As Hub.Form1 = StartHub()
        Home.ComboBox1.SelectedItem = "Chapter 1"
        Assert.Equal({"002 Meeting"}, Home.ComboBox2.Items.Cast(Of String)())
        Home.ComboBox2.SelectedIndex = 0
        WriteEvent("Chapter 1", "004 Ending", GoodEvent)
        WriteEvent("Chapter 3", "005 Epilogue", GoodEvent)
        ' F5 reloads both lists from disk: the new Chapter 3 folder and 004 Ending appear, and the
        ' chosen event stays chosen. The events are sorted before comparing because their order is
        ' not asserted.
        Press(Home, Keys.F5)
        Assert.Equal(3, Home.ComboBox1.Items.Count)
        Assert.Equal({"002 Meeting", "004 Ending"}, Home.ComboBox2.Items.Cast(Of String)().OrderBy(Function(Name) Name))
        Assert.Equal("002 Meeting", Home.EventChosen)
        IO.Directory.Delete(AppPath("Event Directories/Chapter 1"), True)
        ' After the chosen folder is deleted, Button1 clears both choices and the event list, so
        ' Ctrl+R finds no folder and only reports that.
        Home.Button1.PerformClick()
        Assert.Equal("", Home.DirectoryChosen)
        Assert.Equal("", Home.EventChosen)
        Assert.Empty(Home.ComboBox2.Items)
        Assert.Equal("No Directory Chosen!", Assert.Single(Answering(Sub() Press(Home, Keys.Control Or Keys.R))))
    End Sub

    <Fact>
    Public Sub ReadmeOpensWithF1OnlyWhenItExists()
        Dim Home As Hub.Form1 = StartHub()
        ' F1 reports a missing README.txt; once the file exists, it shows the file's text
        ' read-only in Form8.
        Assert.Equal("README not found!  Sorry!", Assert.Single(Answering(Sub() Press(Home, Keys.F1))))
        IO.File.WriteAllText(AppPath("README.txt"), "How to use the hub")
        Press(Home, Keys.F1)
        Assert.True(Hub.My.MyProject.Forms.Form8.Visible)
        Assert.Equal("How to use the hub", Hub.My.MyProject.Forms.Form8.RichTextBox1.Text)
        Assert.True(Hub.My.MyProject.Forms.Form8.RichTextBox1.ReadOnly)
    End Sub

    <Fact>
    Public Sub EditorMenuCutsCopiesPastesSelectsAndUndoes()
        Dim Home As Hub.Form1 = StartHub()
        Home.RichTextBox1.Text = "EventEnd()"
        ' Menu items as used here: 3 selects all, 1 copies, 2 pastes, 4 cuts and 5 undoes, while
        ' item 6 is only checked to change the text again. StartsWith leaves any text after the
        ' checked start unconstrained.
        Home.ToolStripMenuItem3.PerformClick()
        Assert.Equal("EventEnd()", Home.RichTextBox1.SelectedText)
        Home.ToolStripMenuItem1.PerformClick()
        Home.RichTextBox1.Select(Home.RichTextBox1.TextLength, 0)
        Home.ToolStripMenuItem2.PerformClick()
        Assert.StartsWith("EventEnd()EventEnd()", Home.RichTextBox1.Text)
        Home.RichTextBox1.Select(0, 5)
        Home.ToolStripMenuItem4.PerformClick()
        Dim AfterCut As String = Home.RichTextBox1.Text
        Assert.StartsWith("End()EventEnd()", AfterCut)
        Home.ToolStripMenuItem5.PerformClick()
        Dim AfterUndo As String = Home.RichTextBox1.Text
        Assert.NotEqual(AfterCut, AfterUndo)
        Home.ToolStripMenuItem6.PerformClick()
        Assert.NotEqual(AfterUndo, Home.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub CloseAsksFirstAndClosesTheOtherForms()
        Dim Home As Hub.Form1 = StartHub()
        ' Button13 asks before closing. No keeps the hub open, and Yes disposes it along with the
        ' search window opened with Ctrl+F.
        Answering(Sub() Home.Button13.PerformClick(), DialogResult.No)
        Assert.True(Home.Visible)
        Press(Home, Keys.Control Or Keys.F)
        Dim Search As Hub.Form7 = Hub.My.MyProject.Forms.Form7
        Assert.True(Search.Visible)
        Answering(Sub() Home.Button13.PerformClick(), DialogResult.Yes)
        Assert.True(Home.IsDisposed)
        Assert.True(Search.IsDisposed)
    End Sub
End Class
