Public Class HubCompileTests
    Inherits AppFolderTest

    ''' <summary>
    ''' Returns Count bytes starting at Offset from a file under the app root, or fewer bytes when
    ''' the file ends sooner.
    ''' </summary>
    Private Shared Function ReadBytes(ByVal File As String, ByVal Offset As Integer, ByVal Count As Integer) As Byte()
        Return IO.File.ReadAllBytes(AppPath(File)).Skip(Offset).Take(Count).ToArray()
    End Function

    <Fact>
    Public Sub CompileEventWritesItsBytesIntoTheChosenEvtAtItsOffset()
        ' New Byte(&HFFFF) makes 0x10000 zero bytes, enough room for eight 0x2000 events.
        IO.File.WriteAllBytes(AppPath(".EVT Directory/BATTLE.EVT"), New Byte(&HFFFF) {})
        Dim Home As Hub.Form1 = StartHub()
        ' The compile must skip the Text line; the bytes at 0x4000 match GoodEventBytes only if
        ' that line adds nothing.
        Home.RichTextBox1.Text = GoodEvent.Replace("EventEnd()", "Text(x00001000)" & vbCrLf & "EventEnd()")
        Press(Home, Keys.Control Or Keys.E)
        Dim Compile As Hub.Form4 = Hub.My.MyProject.Forms.Form4
        Compile.ComboBox1.SelectedItem = "BATTLE"
        IO.Directory.SetCurrentDirectory(AppPath(".EVT Directory"))
        Assert.Equal("Event Compiled Successfully!", Assert.Single(Answering(Sub() Compile.Button3.PerformClick())))
        Assert.Equal(GoodEventBytes, ReadBytes(".EVT Directory/BATTLE.EVT", &H4000, GoodEventBytes.Length))
        ' The compile leaves neither a TEST.EVT in the app root nor an event.txt in Resources
        ' behind.
        Assert.False(IO.File.Exists(AppPath("TEST.EVT")))
        Assert.False(IO.File.Exists(AppPath("Resources/event.txt")))
    End Sub

    <Fact>
    Public Sub SaveStateModeRewritesConfigAndCompilesIntoTheSaveState()
        ' The file is 0x50000 bytes long, so the 16 bytes at 0x4A96C fit inside the save state.
        IO.File.WriteAllBytes(AppPath("slot1.sav"), New Byte(&H4FFFF) {})
        Dim Home As Hub.Form1 = StartHub()
        Press(Home, Keys.Control Or Keys.T)
        Dim Chooser As Hub.Form6 = Hub.My.MyProject.Forms.Form6
        Assert.True(Chooser.Visible)
        Chooser.ComboBox1.SelectedItem = "slot1.sav"
        ' The root CONFIG.INI is deleted first, so the loop below shows that confirming the
        ' chooser writes both copies again.
        IO.File.Delete(AppPath("CONFIG.INI"))
        Chooser.Button2.PerformClick()
        Assert.True(Home.CheckBox1.Checked)
        For Each Copy As String In {"CONFIG.INI", "Resources/CONFIG.INI"}
            Dim Config As String = IO.File.ReadAllText(AppPath(Copy))
            Assert.Contains("TESTEVT='slot1.sav'", Config)
            Assert.Contains("//Offset='00002000'", Config)
            ' The pattern only matches an Offset line at the start of the text or after a newline,
            ' so it finds the active line and never the //-commented one.
            Assert.Matches("(^|\n)Offset='0004A96C'", Config)
        Next
        Home.RichTextBox1.Text = GoodEvent
        IO.Directory.SetCurrentDirectory(AppPath(".EVT Directory"))
        ' GoodEvent names 0x4000, but the save-state compile puts its bytes at the config's
        ' 0x4A96C.
        Assert.Equal("Event Compiled Successfully to Save State!", Assert.Single(Answering(Sub() Home.Button5.PerformClick())))
        Assert.Equal(GoodEventBytes, ReadBytes("slot1.sav", &H4A96C, GoodEventBytes.Length))
        ' Turning LF into CRLF and then CR CR into CR yields CRLF ends whether the editor held LF
        ' or CRLF, so the text must equal GoodEvent unchanged.
        Assert.Equal(GoodEvent, Home.RichTextBox1.Text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCr, vbCr))
        ' Unticking swaps the two Offset lines back, with 00002000 active and 0004A96C commented,
        ' and TESTEVT names TEST.EVT again.
        Home.CheckBox1.Checked = False
        For Each Copy As String In {"CONFIG.INI", "Resources/CONFIG.INI"}
            Dim Config As String = IO.File.ReadAllText(AppPath(Copy))
            Assert.Contains("TESTEVT='TEST.EVT'", Config)
            Assert.Matches("(^|\n)Offset='00002000'", Config)
            Assert.Contains("//Offset='0004A96C'", Config)
        Next
    End Sub

    <Fact>
    Public Sub SaveStateCancelLeavesTheModeOff()
        Dim Home As Hub.Form1 = StartHub()
        Home.CheckBox1.Checked = True
        ' Ticking the box shows the chooser. Closing the chooser with F4 must untick the box and
        ' leave CONFIG.INI as it was.
        Answering(Sub() Press(Hub.My.MyProject.Forms.Form6, Keys.F4))
        Assert.False(Home.CheckBox1.Checked)
        Assert.Contains("TESTEVT='TEST.EVT'", IO.File.ReadAllText(AppPath("CONFIG.INI")))
        Assert.Matches("(^|\n)Offset='00002000'", IO.File.ReadAllText(AppPath("CONFIG.INI")))
        Home.CheckBox1.Checked = True
        ' The cancel must still untick the box when the root CONFIG.INI is missing.
        IO.File.Delete(AppPath("CONFIG.INI"))
        Answering(Sub() Press(Hub.My.MyProject.Forms.Form6, Keys.F4))
        Assert.False(Home.CheckBox1.Checked)
    End Sub

    <Fact>
    Public Sub LeavingSaveStateModeWithoutConfigKeepsTheBoxTicked()
        IO.File.WriteAllText(AppPath("slot1.sav"), "")
        ' A config naming slot1.sav starts the hub with the box ticked, as the last check shows.
        IO.File.WriteAllText(AppPath("Resources/CONFIG.INI"), DefaultConfig.Replace("TEST.EVT", "slot1.sav"))
        Dim Home As Hub.Form1 = StartHub()
        IO.File.Delete(AppPath("CONFIG.INI"))
        IO.File.Delete(AppPath("Resources/CONFIG.INI"))
        ' Unticking with both copies of CONFIG.INI gone shows one OK box, and the box stays
        ' ticked.
        Dim Messages As List(Of String) = Answering(Sub() Home.CheckBox1.Checked = False)
        Assert.Equal("Cannot change to/from Compile to SaveState Mode because CONFIG.INI is missing!", Assert.Single(Messages))
        Assert.True(Home.CheckBox1.Checked)
    End Sub

    <Fact>
    Public Sub CompileDirectoryWritesEveryEventOfTheFolder()
        IO.File.WriteAllBytes(AppPath(".EVT Directory/BATTLE.EVT"), New Byte(&HFFFF) {})
        WriteEvent("Chapter 1", "002 Meeting", GoodEvent)
        WriteEvent("Chapter 1", "003 Battle", GoodEvent.Replace("x00004000", "x00006000"))
        IO.File.WriteAllText(AppPath("slot1.sav"), "")
        ' The config names slot1.sav, yet the directory compile writes into the EVT chosen in the
        ' window.
        IO.File.WriteAllText(AppPath("Resources/CONFIG.INI"), DefaultConfig.Replace("TEST.EVT", "slot1.sav"))
        Dim Home As Hub.Form1 = StartHub()
        Press(Home, Keys.Control Or Keys.P)
        Dim Compile As Hub.Form5 = Hub.My.MyProject.Forms.Form5
        Compile.ComboBox1.SelectedItem = "BATTLE"
        Compile.ComboBox2.SelectedItem = "Chapter 1"
        ' The root CONFIG.INI, deleted here, exists again after the click and still names
        ' slot1.sav.
        IO.File.Delete(AppPath("CONFIG.INI"))
        IO.Directory.SetCurrentDirectory(AppPath(".EVT Directory"))
        Assert.Equal("Directory Compiled Successfully!", Assert.Single(Answering(Sub() Compile.Button3.PerformClick())))
        Assert.Equal(GoodEventBytes, ReadBytes(".EVT Directory/BATTLE.EVT", &H4000, GoodEventBytes.Length))
        ' Each file's Offset line places it: event 002 lands at 0x4000 and event 003 at 0x6000.
        Assert.Equal(GoodEventBytes, ReadBytes(".EVT Directory/BATTLE.EVT", &H6000, GoodEventBytes.Length))
        Assert.Contains("TESTEVT='slot1.sav'", IO.File.ReadAllText(AppPath("CONFIG.INI")))
    End Sub

    <Fact>
    Public Sub DecompileWritesEachEventOfTheEvtIntoTheChosenFolder()
        ' The 0x10000 bytes hold GoodEventBytes at 0x4000 (event 2) and one byte 0x3A at 0x6000
        ' (event 3). Every other 0x2000 block is all zero, so no file is written for it.
        Dim Evt As Byte() = New Byte(&HFFFF) {}
        GoodEventBytes.CopyTo(Evt, &H4000)
        Evt(&H6000) = &H3A
        IO.File.WriteAllBytes(AppPath(".EVT Directory/BATTLE.EVT"), Evt)
        IO.Directory.CreateDirectory(AppPath("Event Directories/Decompiled"))
        Dim Home As Hub.Form1 = StartHub()
        Press(Home, Keys.Control Or Keys.D)
        Dim Decompile As Hub.Form3 = Hub.My.MyProject.Forms.Form3
        Decompile.ComboBox1.SelectedItem = "BATTLE"
        Decompile.ComboBox2.SelectedItem = "Decompiled"
        IO.Directory.SetCurrentDirectory(AppPath(".EVT Directory"))
        ' One question box is answered Yes; the completion message is the last box shown.
        Dim Messages As List(Of String) = Answering(Sub() Decompile.Button3.PerformClick(), DialogResult.Yes)
        Assert.Equal("Decompile of chosen .EVT file complete!", Messages.Last())
        Dim Folder As String = AppPath("Event Directories/Decompiled/")
        Assert.Equal({"002.txt", "003.txt"}, IO.Directory.GetFiles(Folder).Select(Function(File) IO.Path.GetFileName(File)).OrderBy(Function(Name) Name))
        Assert.Equal(GoodEvent, IO.File.ReadAllText(Folder & "002.txt"))
        Assert.Equal("Offset(x00006000)" & vbCrLf & "{3a}()" & vbCrLf, IO.File.ReadAllText(Folder & "003.txt"))
    End Sub
End Class
