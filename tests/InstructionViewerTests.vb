''' <summary>
''' Checks the event instruction viewer, which lists the instruction help files in its Resources
''' folder and shows the text of the chosen one. Each test shows a new Viewer.Form1 and works it
''' through its combo box, menu items and keys.
''' </summary>
Public Class InstructionViewerTests
    Inherits AppFolderTest

    Private Shared Function StartViewer() As Viewer.Form1
        Dim Shown As New Viewer.Form1()
        Shown.Show()
        Return Shown
    End Function

    <Fact>
    Public Sub ListsTheInstructionsButNeverTheSizeTable()
        ' An extra size table file is written so the test can show that it stays out of the list.
        IO.File.WriteAllText(AppPath("Resources/Source Files/Event Instruction List/XXX Event Instruction Size Table.txt"), "")
        Dim Instructions As Viewer.Form1 = StartViewer()
        Assert.Equal({"016 DisplayMessage", "219 EventEnd"}, Instructions.ComboBox1.Items.Cast(Of String)().OrderBy(Function(Name) Name))
        Instructions.RichTextBox1.Text = ""
        ' Ctrl+R reloads the list without duplicating entries and resets the text box to its
        ' prompt.
        Press(Instructions, Keys.Control Or Keys.R)
        Assert.Equal(2, Instructions.ComboBox1.Items.Count)
        Assert.StartsWith("Choose an Event Instruction", Instructions.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub ShowsTheChosenInstructionsHelpForCopying()
        Dim Instructions As Viewer.Form1 = StartViewer()
        Instructions.ComboBox1.SelectedItem = "219 EventEnd"
        Dim Help As String = IO.File.ReadAllText(AppPath("Resources/Source Files/Event Instruction List/219 EventEnd.txt"))
        ' Line endings are normalised to LF on both sides, since RichTextBox keeps line breaks as
        ' LF while the file may hold CRLF.
        Assert.Equal(Help.Replace(vbCrLf, vbLf), Instructions.RichTextBox1.Text.Replace(vbCrLf, vbLf))
        ' Items 3 and 1 select all and copy, putting the help text on the clipboard.
        Instructions.ToolStripMenuItem3.PerformClick()
        Instructions.ToolStripMenuItem1.PerformClick()
        Assert.StartsWith("EventEnd()", Clipboard.GetText())
        Assert.Contains("the event's text.", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub ClosesWithTheButtonF4OrCtrlL()
        ' Each way of closing runs on its own fresh viewer and must dispose it.
        For Each Closing As Action(Of Viewer.Form1) In {
                Sub(Instructions As Viewer.Form1) Instructions.Button2.PerformClick(),
                Sub(Instructions As Viewer.Form1) Press(Instructions, Keys.F4),
                Sub(Instructions As Viewer.Form1) Press(Instructions, Keys.Control Or Keys.L)}
            Dim Shown As Viewer.Form1 = StartViewer()
            Closing(Shown)
            Assert.True(Shown.IsDisposed)
        Next
    End Sub
End Class
