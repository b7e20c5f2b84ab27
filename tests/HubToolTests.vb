''' <summary>
''' Checks that the hub's keys and buttons launch the separate tool executables kept in Resources,
''' and that a missing executable is reported instead of launched. Each test triggers a launch, then
''' EndStartedProgram finds the new process by its command line and kills it, so no tool is left
''' running after the test.
''' </summary>
Public Class HubToolTests
    Inherits AppFolderTest

    ''' <summary>Waits for a process whose command line names Program, ends it and says whether one ran.</summary>
    Private Shared Function EndStartedProgram(ByVal Program As String) As Boolean
        ' Polls up to 100 times, 100 ms apart, about ten seconds in all, since the process may
        ' only appear after the key press returns.
        For Attempt As Integer = 1 To 100
            For Each Started As Diagnostics.Process In Diagnostics.Process.GetProcesses()
                Dim CommandLine As String = ""
                Try
                    ' Reads the Linux procfs command line. A process that exits between listing
                    ' and reading throws IOException and is skipped with an empty command line.
                    CommandLine = IO.File.ReadAllText("/proc/" & Started.Id & "/cmdline")
                Catch ex As IO.IOException
                End Try
                ' Matching on the full Resources path means a program of the same name started
                ' from anywhere else does not count.
                If CommandLine.Contains(AppPath("Resources/" & Program)) Then
                    Started.Kill()
                    Return True
                End If
            Next
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub InstructionViewerAndBatchOffsetWriterStartFromResources()
        Dim Home As Hub.Form1 = StartHub()
        Press(Home, Keys.Control Or Keys.B)
        Assert.True(EndStartedProgram("EasyVent Editor Super Perfect 2.0 - Batch Offset Writer.exe"))
        Home.Button6.PerformClick()
        Assert.True(EndStartedProgram("EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe"))
        IO.File.Move(AppPath("Resources/EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe"), AppPath("Viewer.exe"))
        Try
            Dim Messages As List(Of String) = Answering(Sub() Press(Home, Keys.Control Or Keys.I))
            Assert.Equal("EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe is missing! Cannot launch!", Assert.Single(Messages))
        Finally
            IO.File.Move(AppPath("Viewer.exe"), AppPath("Resources/EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe"))
        End Try
    End Sub

    <Fact>
    Public Sub MapCameraAndSpriteMoveButtonsStartTheirTools()
        Dim Home As Hub.Form1 = StartHub()
        Press(Home, Keys.Control Or Keys.M)
        Assert.True(EndStartedProgram("EasyVent Editor Super Perfect 2.0 - Map Viewer.exe"))
        Press(Home, Keys.Control Or Keys.N)
        Assert.True(EndStartedProgram("EasyVent Editor Super Perfect 2.0 - Camera Generator.exe"))
        Press(Home, Keys.Control Or Keys.G)
        Assert.True(EndStartedProgram("EasyVent Editor Super Perfect 2.0 - SpriteMove Generator.exe"))
    End Sub
End Class
