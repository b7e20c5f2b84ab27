''' <summary>
''' Drives the hub's editor, its Save window Form2 and its consistency check through keys and
''' buttons. An event is opened from the folder chosen in ComboBox1 and the file chosen in
''' ComboBox2. It is saved as "NNN Name.txt", where NNN is its Offset divided by the event size.
''' EventConsistency returns True when it finds errors and shows them all in one message box.
''' Answering returns the messages in the order they were shown, so the tests index them or use
''' Assert.Single.
''' </summary>
Public Class HubEventTests
    Inherits AppFolderTest

    <Fact>
    Public Sub OpenEventLoadsItCommentsTextAndReportsWrongLines()
        WriteEvent("Chapter 1", "002 Meeting", GoodEvent.Replace("EventEnd()", "Text(x00001000)" & vbCrLf & "Wrong(x00)" & vbCrLf & "EventEnd()"))
        Dim Home As Hub.Form1 = StartHub()
        Home.ComboBox1.SelectedItem = "Chapter 1"
        Home.ComboBox2.SelectedItem = "002 Meeting"
        Dim Messages As List(Of String) = Answering(Sub() Press(Home, Keys.Control Or Keys.O))
        ' The load succeeds first, and the consistency report follows as a second box, trimmed of
        ' its surrounding whitespace.
        Assert.Equal("Event Loaded Successfully!", Messages(0))
        Assert.Equal("Command Wrong On Line 4 does not exist or Event Instruction File is missing.", Messages(1).Trim())
        ' The Text line stays in the editor but is commented out.
        Assert.Contains("//Text(x00001000)", Home.RichTextBox1.Text)
        ' A load leaves SavePrompt off, so the freshly loaded text counts as unedited.
        Assert.False(Home.SavePrompt)
    End Sub

    <Fact>
    Public Sub AnEditedEventIsSavedFirstWhenAskedThenTheChosenOneLoads()
        WriteEvent("Chapter 1", "002 Meeting", GoodEvent)
        Dim Home As Hub.Form1 = StartHub()
        Home.ComboBox1.SelectedItem = "Chapter 1"
        Home.ComboBox2.SelectedItem = "002 Meeting"
        ' With FirstLoad cleared, the edit makes the Load button ask about saving first, and the
        ' answer Yes opens Form2.
        Home.FirstLoad = False
        Home.RichTextBox1.Text = GoodEvent.Replace("x00004000", "x00006000")
        Answering(Sub() Home.Button3.PerformClick(), DialogResult.Yes)
        Dim Save As Hub.Form2 = Hub.My.MyProject.Forms.Form2
        Assert.True(Save.Visible)
        Save.ComboBox1.SelectedItem = "Chapter 1"
        ' The edited event's offset 0x6000 divided by 0x2000 gives 3, so the name Battle is saved
        ' as 003 Battle.txt.
        Save.TextBox1.Text = "Battle"
        Dim Messages As List(Of String) = Answering(Sub() Save.Button3.PerformClick())
        Assert.Equal({"Event Saved Successfully!", "Event Loaded Successfully!"}, Messages)
        Assert.Contains("x00006000", IO.File.ReadAllText(AppPath("Event Directories/Chapter 1/003 Battle.txt")))
        ' The editor then holds the chosen 002 Meeting, whose Offset is 0x4000.
        Assert.Contains("x00004000", Home.RichTextBox1.Text)
        Assert.False(Home.SavePrompt)
    End Sub

    <Fact>
    Public Sub SaveNamesANewEventByItsOffsetOrOverwritesOne()
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 1"))
        Dim Home As Hub.Form1 = StartHub()
        Home.RichTextBox1.Text = GoodEvent
        Press(Home, Keys.Control Or Keys.S)
        Dim Save As Hub.Form2 = Hub.My.MyProject.Forms.Form2
        Save.ComboBox1.SelectedItem = "Chapter 1"
        ' At offset 0x4000, Meeting is saved as 002 Meeting.txt.
        Save.TextBox1.Text = "Meeting"
        Assert.Equal("Event Saved Successfully!", Assert.Single(Answering(Sub() Press(Save, Keys.Control Or Keys.S))))
        Assert.True(IO.File.Exists(AppPath("Event Directories/Chapter 1/002 Meeting.txt")))
        Home.RichTextBox1.Text = GoodEvent.Replace("x00004000", "x00004100")
        Press(Home, Keys.Control Or Keys.S)
        ' Form2 is fetched again, so the test works on the window that this second Ctrl+S shows.
        Save = Hub.My.MyProject.Forms.Form2
        Save.ComboBox1.SelectedItem = "Chapter 1"
        Save.TextBox1.Text = "Meeting"
        ' 0x4100 leaves a remainder of 0x100 after 2 × 0x2000, so the save is refused.
        Assert.Equal("Event Offset is not a multiple of x00002000!", Assert.Single(Answering(Sub() Save.Button3.PerformClick())))
        ' Six hex digits instead of eight make the offset invalid rather than misaligned.
        Home.RichTextBox1.Text = GoodEvent.Replace("x00004000", "x004000")
        Assert.Equal("Event Offset is Invalid!", Assert.Single(Answering(Sub() Save.Button3.PerformClick())))
        ' Ctrl+O in Form2 switches to overwriting: the list of existing events is enabled and the
        ' name box is disabled, so with no event chosen there is no name.
        Press(Save, Keys.Control Or Keys.O)
        Assert.True(Save.CheckBox2.Checked And Save.ComboBox2.Enabled And Not Save.TextBox1.Enabled)
        Assert.Equal("No Event Name Given!", Assert.Single(Answering(Sub() Save.Button3.PerformClick())))
        Save.ComboBox2.SelectedItem = "002 Meeting"
        Home.RichTextBox1.Text = GoodEvent.Replace("x00004000", "x00006000")
        ' Overwriting keeps the chosen name 002 Meeting, even though 0x6000 would number the event
        ' 003.
        Answering(Sub() Save.Button3.PerformClick())
        Assert.Contains("x00006000", IO.File.ReadAllText(AppPath("Event Directories/Chapter 1/002 Meeting.txt")))
    End Sub

    <Fact>
    Public Sub SaveRefreshFoldersKeepsTheChosenFolderOnlyWhileItIsListed()
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 1"))
        ' This excluded folder must never be listed.
        IO.Directory.CreateDirectory(AppPath("Event Directories/Final Fantasy Tactics - PSX"))
        Dim Home As Hub.Form1 = StartHub()
        Home.Button4.PerformClick()
        Dim Save As Hub.Form2 = Hub.My.MyProject.Forms.Form2
        Save.ComboBox1.SelectedItem = "Chapter 1"
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 2"))
        Save.Button1.PerformClick()
        ' The refresh lists the new Chapter 2 beside Chapter 1; sorting makes the check
        ' independent of listing order.
        Assert.Equal({"Chapter 1", "Chapter 2"}, Save.ComboBox1.Items.Cast(Of String)().OrderBy(Function(Name) Name))
        Save.TextBox1.Text = "Meeting"
        IO.Directory.Delete(AppPath("Event Directories/Chapter 1"))
        Save.Button1.PerformClick()
        ' Once Chapter 1 is gone, the refresh drops the choice, so the save has no folder.
        Assert.Equal("No Directory Chosen!", Assert.Single(Answering(Sub() Save.Button3.PerformClick())))
    End Sub

    <Fact>
    Public Sub WarOfTheLionsModeRewritesPspAndChecksMultiplesOf2800()
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 1"))
        Dim Home As Hub.Form1 = StartHub()
        ' Ctrl+W ticks CheckBox2 and writes PSP=1 into both copies of CONFIG.INI, which makes the
        ' event size 0x2800.
        Press(Home, Keys.Control Or Keys.W)
        Assert.True(Home.CheckBox2.Checked)
        Assert.Contains("PSP=1", IO.File.ReadAllText(AppPath("CONFIG.INI")))
        Assert.Contains("PSP=1", IO.File.ReadAllText(AppPath("Resources/CONFIG.INI")))
        Home.RichTextBox1.Text = GoodEvent
        Home.Button4.PerformClick()
        Dim Save As Hub.Form2 = Hub.My.MyProject.Forms.Form2
        Save.ComboBox1.SelectedItem = "Chapter 1"
        Save.TextBox1.Text = "Meeting"
        ' 0x4000 is 16384 and 0x2800 is 10240, which goes into it 1.6 times, so the save is
        ' refused.
        Assert.Equal("Event Offset is not a multiple of x00002800!", Assert.Single(Answering(Sub() Save.Button3.PerformClick())))
        Home.CheckBox2.Checked = False
        ' Unticking writes PSP=0 back into the Resources copy.
        Assert.Contains("PSP=0", IO.File.ReadAllText(AppPath("Resources/CONFIG.INI")))
    End Sub

    <Fact>
    Public Sub ConsistencyReportsEachKindOfError()
        Dim Home As Hub.Form1 = StartHub()
        ' Each line but the last carries its own faults. The last line follows EventEnd, so it
        ' must go unreported.
        Dim Lines As String() = {
            "Text(x00001000)",
            "Offset(x00004100)",
            "Offset(x00002000)",
            "Nonsense(x00)",
            "DisplayMessage(x10,x00,x001,x00,x00,x00,+00000,+00000,+00000,x00)",
            "DisplayMessage(x10,x00,x0001,x00,x00,x00,x00000,+00000,+00000,xZZ)",
            "DisplayMessage(x10,x00,x0001,x00,x00,x00)",
            "EventEnd()",
            "Nonsense after the end"}
        Dim Result As Boolean
        ' All the faults arrive in one message box, which the check below splits into lines.
        Dim Message As String = Assert.Single(Answering(Sub() Result = Home.EventConsistency(String.Join(vbCrLf, Lines), "002 Meeting", "Chapter 1")))
        ' True means the check found errors.
        Assert.True(Result)
        Assert.Equal({
            "The following errors apply to Event File 002 Meeting in folder Chapter 1:",
            "Text Offset found before Offset On Line 1.",
            "Offset On Line 2 Is Not a multiple Of 0x00002000.",
            "Extra Offset found On Line 3.",
            "Command Nonsense On Line 4 does not exist or Event Instruction File is missing.",
            "Command DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,+00000,x00) On Line 5 Is Not the correct Length.",
            "Input 3 For Command DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,+00000,x00) On Line 5 Is the wrong size.",
            "Input 7 For Command DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,+00000,x00) On Line 6 should be a Signed Integer.",
            "Input 10 For Command DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,+00000,x00) On Line 6 Is Not a Hexadecimal (0-F) Numerical Value.",
            "Command DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,+00000,x00) On Line 7 Is Not the correct Length.",
            "Command DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,+00000,x00) On Line 7 does Not have the correct number Of parameters."},
            Message.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        ' A lone Offset line is rejected the same way whether its digits are not hex or it has six
        ' digits instead of eight.
        Assert.Equal("Offset On Line 1 is not a valid Hexadecimal value.", Assert.Single(Answering(Sub() Home.EventConsistency("Offset(x0000ZZ00)"))).Trim())
        Assert.Equal("Offset On Line 1 is not a valid Hexadecimal value.", Assert.Single(Answering(Sub() Home.EventConsistency("Offset(x004000)"))).Trim())
        ' The good event shows no box and returns False.
        Assert.Empty(Answering(Sub() Result = Home.EventConsistency(GoodEvent)))
        Assert.False(Result)
    End Sub
End Class
