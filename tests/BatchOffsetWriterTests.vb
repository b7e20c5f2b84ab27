''' <summary>
''' Drives the batch offset writer's Form1 through its keys and buttons, and checks which event
''' folders it lists, how it rewrites each numbered event's Offset line and how it closes. A file
''' whose name starts with a number N gets Offset N times the event size: 0x2000 at first, so 002
''' gives 0x4000 and 003 gives 0x6000. In the checks after Ctrl+W, 002 gives 0x5000 instead. Each
''' test starts its own writer through StartWriter, and the base class's Dispose closes it.
''' </summary>
Public Class BatchOffsetWriterTests
    Inherits AppFolderTest

    ''' <summary>
    ''' Creates a new writer on each call rather than using the default instance, so each of the
    ''' three windows in the closing test is separate.
    ''' </summary>
    Private Shared Function StartWriter() As Batch.Form1
        Dim Writer As New Batch.Form1()
        Writer.Show()
        Return Writer
    End Function

    <Fact>
    Public Sub ListsTheEventFoldersButNeverTheThreeExcluded()
        ' Only Chapter 1 may be listed; the other three names are the folders the writer leaves
        ' out.
        For Each Folder As String In {"Chapter 1", "Final Fantasy Tactics - PSX", "Final Fantasy Tactics - Complete", "Final Fantasy Tactics - The Lion War"}
            IO.Directory.CreateDirectory(AppPath("Event Directories/" & Folder))
        Next
        Dim Writer As Batch.Form1 = StartWriter()
        Assert.Equal({"Chapter 1"}, Writer.ComboBox1.Items.Cast(Of String)())
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 2"))
        ' F5 and Ctrl+R each rescan and pick up a folder made after the window opened, so the
        ' count goes 1, then 2, then 3.
        Press(Writer, Keys.F5)
        Assert.Equal(2, Writer.ComboBox1.Items.Count)
        IO.Directory.CreateDirectory(AppPath("Event Directories/Chapter 3"))
        Press(Writer, Keys.Control Or Keys.R)
        Assert.Equal(3, Writer.ComboBox1.Items.Count)
    End Sub

    <Fact>
    Public Sub WritesEachNumberedEventsOffsetAsTheHubStartsIt()
        ' The app root's empty Event Directories is removed, so the writer finds the events under
        ' the working directory, Work.
        IO.Directory.Delete(AppPath("Event Directories"))
        ' The commented //Offset line comes first, so the checks show that it stays untouched
        ' while the real Offset(x00000000) line is rewritten.
        Dim EventText As String = "//Offset(x00009000)" & vbCrLf & GoodEvent.Replace("x00004000", "x00000000")
        Dim Spaced As String = EventText.Replace("Offset(x00000000)", "Offset (x00000000)")
        WriteEvent("Chapter 1", "002 Meeting", EventText, "Work")
        WriteEvent("Chapter 1", "003 Battle", Spaced, "Work")
        ' Notes has no leading number, so its text must come back unchanged.
        WriteEvent("Chapter 1", "Notes", EventText, "Work")
        IO.Directory.SetCurrentDirectory(AppPath("Work"))
        Dim Writer As Batch.Form1 = StartWriter()
        Writer.ComboBox1.SelectedItem = "Chapter 1"
        Press(Writer, Keys.Control Or Keys.B)
        Dim Written As String = IO.File.ReadAllText(AppPath("Work/Event Directories/Chapter 1/002 Meeting.txt"))
        Assert.Equal(EventText.Replace("Offset(x00000000)", "Offset(x00004000)"), Written)
        Assert.Equal(EventText, IO.File.ReadAllText(AppPath("Work/Event Directories/Chapter 1/Notes.txt")))
        ' The space in "Offset (" is accepted, and the rewritten line no longer has it.
        Assert.Equal(Spaced.Replace("Offset (x00000000)", "Offset(x00006000)"), IO.File.ReadAllText(AppPath("Work/Event Directories/Chapter 1/003 Battle.txt")))
        Press(Writer, Keys.Control Or Keys.W)
        Writer.Button2.PerformClick()
        ' After Ctrl+W, 2 × 0x2800 gives 0x5000. The vbLf pins the match to the start of a line,
        ' so the //Offset line could not satisfy it.
        Assert.Contains(vbLf & "Offset(x00005000)", IO.File.ReadAllText(AppPath("Work/Event Directories/Chapter 1/002 Meeting.txt")))
        ' Beside the program, then in the fallback (here the program folder itself).
        WriteEvent("Chapter 1", "002 Meeting", Spaced)
        Press(Writer, Keys.Control Or Keys.B)
        ' Once an Event Directories exists beside the program again, the copy there is rewritten,
        ' and 002 still gets 0x5000.
        Assert.Equal(Spaced.Replace("Offset (x00000000)", "Offset(x00005000)"), IO.File.ReadAllText(AppPath("Event Directories/Chapter 1/002 Meeting.txt")))
        IO.Directory.Delete(AppPath("Event Directories"), True)
        IO.Directory.Delete(AppPath("Work/Event Directories"), True)
        IO.File.WriteAllText(AppPath("Work/002 Meeting.txt"), Spaced)
        ' With neither Event Directories left, the refresh lets Work itself be chosen, and the
        ' loose 002 file in it gets 0x4000.
        Press(Writer, Keys.F5)
        Writer.ComboBox1.SelectedItem = "Work"
        Press(Writer, Keys.Control Or Keys.B)
        Assert.Equal(Spaced.Replace("Offset (x00000000)", "Offset(x00004000)"), IO.File.ReadAllText(AppPath("Work/002 Meeting.txt")))
    End Sub

    <Fact>
    Public Sub ClosesWithTheButtonF4OrCtrlL()
        ' Each way of closing gets its own writer. IsDisposed holds because closing a form shown
        ' modelessly disposes it.
        For Each Closing As Action(Of Batch.Form1) In {
                Sub(Writer As Batch.Form1) Writer.Button3.PerformClick(),
                Sub(Writer As Batch.Form1) Press(Writer, Keys.F4),
                Sub(Writer As Batch.Form1) Press(Writer, Keys.Control Or Keys.L)}
            Dim Shown As Batch.Form1 = StartWriter()
            Closing(Shown)
            Assert.True(Shown.IsDisposed)
        Next
    End Sub
End Class
