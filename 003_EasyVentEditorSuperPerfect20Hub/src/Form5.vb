' Lets the user pick an .EVT file and a folder of event scripts, then compiles every qualifying
' .txt script in that folder into the chosen .EVT with an external compiler. The two combo boxes
' fill the public fields EVTChosen and DirectoryChosen, and Button3 builds all of its paths from
' them. Button1 and Button2 reload the lists from disk and clear a choice that no longer exists
' there. Compiling works on a TEST.EVT copy in the base directory and copies it back over the
' chosen file at the end. When Form1 has a save state loaded and its CheckBox1 is checked, the
' TESTEVT entry in both CONFIG.INI copies points at TEST.EVT only for the length of the compile.
Imports System.IO
Public Class Form5
    ''' <summary>
    ''' Holds the bare folder name picked in ComboBox2, and stays empty until a folder is picked or
    ''' after Button2 finds the picked folder gone.
    ''' </summary>
    Public DirectoryChosen As String = ""
    ''' <summary>
    ''' Holds the file name picked in ComboBox1 with no extension, because Button3 appends ".EVT"
    ''' itself.
    ''' </summary>
    Public EVTChosen As String = ""
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        EVTChosen = ComboBox1.SelectedItem.ToString
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        DirectoryChosen = ComboBox2.SelectedItem.ToString
    End Sub

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the top level of this folder is searched, and only files that match "*.EVT" are
        ' listed.
        Dim dir_Info As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\")
        Dim aryFi As FileInfo() = dir_Info.GetFiles("*.EVT")
        Dim fi As FileInfo
        For Each fi In aryFi
            ' The extension is dropped whatever its case, so "A.EVT" is listed as "A".
            Dim EVTItem As String = Path.GetFileNameWithoutExtension(fi.Name)
            ' The three named base files are kept out of the list, so they can't be picked here as
            ' compile targets.
            If Not EVTItem = "FFTVANILLA" And Not EVTItem = "FFTCOMPLETE" And Not EVTItem = "FFTTHELIONWAR" Then
                ComboBox1.Items.Add(EVTItem)
            End If
        Next
        ' Lists only direct subfolders, and each one holds the .txt scripts that Button3 compiles.
        Dim di() As String = Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\")
        For Each Directory In di
            ' Keeps only the folder name of the full path.
            Dim Folder = IO.Path.GetFileName(Directory)
            ComboBox2.Items.Add(Folder)
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Rebuilds the folder list from disk so that folders added or removed since the form
        ' loaded are shown.
        ComboBox2.Items.Clear()
        Dim EventSearch As Boolean = True
        Dim di() As String = Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\")
        For Each Directory In di
            Dim Folder = IO.Path.GetFileName(Directory)
            ComboBox2.Items.Add(Folder)
            If Folder = DirectoryChosen Then EventSearch = False
        Next
        ' If the folder picked earlier has been removed, the choice is reset. For example, a pick
        ' of "Ch1" followed by deleting that folder and refreshing leaves DirectoryChosen empty.
        If EventSearch = True Then DirectoryChosen = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Rebuilds the .EVT list in the same way as Button2 rebuilds the folder list, and keeps
        ' EVTChosen only if its file still exists.
        ComboBox1.Items.Clear()
        Dim EvtSearch As Boolean = True
        Dim dir_Info As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\")
        Dim aryFi As FileInfo() = dir_Info.GetFiles("*.EVT")
        Dim fi As FileInfo
        For Each fi In aryFi
            Dim EVTItem As String = Path.GetFileNameWithoutExtension(fi.Name)
            If Not EVTItem = "FFTVANILLA" And Not EVTItem = "FFTCOMPLETE" And Not EVTItem = "FFTTHELIONWAR" Then
                ComboBox1.Items.Add(EVTItem)
            End If
            ' The match is checked for every file, the three hidden base files included, so a
            ' value set to one of those names from outside this form is kept.
            If EVTItem = EVTChosen Then EvtSearch = False

        Next
        If EvtSearch = True Then EVTChosen = ""
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' CONFIG.INI in Resources is required. If it is missing, the copy in the root is copied
        ' in, and compiling stops only when neither copy exists.
        Dim ErrorInConfig As Boolean = False
        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI") Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") Then
                My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
            Else
                ErrorInConfig = True
            End If
        End If
        If ErrorInConfig = False Then
            ' The compiler is checked for before any file is copied or changed.
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\Event_Compiler_2.01b.exe") Then
                If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\" & EVTChosen & ".EVT") Then
                    ' DirectoryChosen must name an existing folder under Event Directories,
                    ' because GetFiles throws DirectoryNotFoundException if it doesn't.
                    Dim directory As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen)
                    Dim files As FileInfo() = directory.GetFiles("*.txt")
                    ' All compiling targets this working copy. The chosen .EVT is overwritten only
                    ' after every script has been run.
                    My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\" & EVTChosen & ".EVT", AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                    ' Both conditions are checked, because And doesn't short-circuit, and the
                    ' TESTEVT entry is swapped only when both hold.
                    If Not Form1.SaveStateLoaded = "" And Form1.CheckBox1.Checked = True Then
                        Dim ConfigReader = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
                        Dim ConfigContents As String = ConfigReader.ReadToEnd()
                        ConfigReader.Close()
                        ' Only an exact match is rewritten: "TESTEVT='x'" becomes
                        ' "TESTEVT='TEST.EVT'". The Resources copy, checked above, is read, and
                        ' both copies are written with the same text so they stay identical.
                        If ConfigContents.Contains("TESTEVT='" & Form1.SaveStateLoaded & "'") Then
                            ConfigContents = ConfigContents.Replace("TESTEVT='" & Form1.SaveStateLoaded & "'", "TESTEVT='TEST.EVT'")
                            Dim TestDefWriter = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
                            TestDefWriter.Write(ConfigContents)
                            TestDefWriter.Close()
                            Dim TestDefWriter2 = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI")
                            TestDefWriter2.Write(ConfigContents)
                            TestDefWriter2.Close()
                        End If
                    End If
                    ' A Resources copy of TEST.EVT is made only if none exists yet. A copy that is
                    ' already there is left as it is.
                    If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\TEST.EVT") Then My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", AppDomain.CurrentDomain.BaseDirectory & "\Resources\TEST.EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                    For Each file In files
                        Dim reader = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen & "\" & file.Name)
                        Dim Command As String = reader.ReadToEnd()
                        reader.Close()
                        ' Only scripts for which EventConsistency returns False are compiled. The
                        ' name is passed with every ".txt" removed, so "Scene01.txt" is passed as
                        ' "Scene01".
                        If Form1.EventConsistency(Command, file.Name.Replace(".txt", ""), DirectoryChosen) = False Then
                            ' Every occurrence gets "//" put in front of it, so "Text(x1)" becomes
                            ' "//Text(x1)" before the script is written for the compiler.
                            If Command.Contains("Text(x") Then Command = Command.Replace("Text(x", "//Text(x")
                            Dim writer = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\Resources\event.txt")
                            writer.Write(Command)
                            writer.Close()
                            ' Each script goes through Resources\event.txt. The compiler is started
                            ' from BaseDirectory, whatever the working directory. Shell waits, so
                            ' each script is compiled before the next one is written.
                            Shell("""" & AppDomain.CurrentDomain.BaseDirectory & "Resources/Event_Compiler_2.01b.exe""", AppWinStyle.Hide, True)
                        End If
                    Next
                    ' Copies the compiled working file back over the chosen .EVT, then deletes the
                    ' working copy and the last event.txt that was written.
                    My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\" & EVTChosen & ".EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                    My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                    My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\event.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                    ' Undoes the earlier swap with the same two conditions. If SaveStateLoaded is
                    ' "S", then "TESTEVT='TEST.EVT'" becomes "TESTEVT='S'" in both CONFIG.INI
                    ' copies.
                    If Not Form1.SaveStateLoaded = "" And Form1.CheckBox1.Checked = True Then
                        Dim ConfigReader = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
                        Dim ConfigContents As String = ConfigReader.ReadToEnd()
                        ConfigReader.Close()
                        If ConfigContents.Contains("TESTEVT='TEST.EVT'") Then
                            ConfigContents = ConfigContents.Replace("TESTEVT='TEST.EVT'", "TESTEVT='" & Form1.SaveStateLoaded & "'")
                            Dim TestDefWriter = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
                            TestDefWriter.Write(ConfigContents)
                            TestDefWriter.Close()
                            Dim TestDefWriter2 = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI")
                            TestDefWriter2.Write(ConfigContents)
                            TestDefWriter2.Close()
                        End If
                    End If
                    MsgBox("Directory Compiled Successfully!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by SampleAuthor")
                    ' The form closes only on success. Each error branch below shows a message and
                    ' leaves the form open so the user can retry.
                    Me.Close()
                Else
                    MsgBox(EVTChosen & ".EVT somehow went missing! Please try again!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by SampleAuthor")
                End If
            Else
                MsgBox("Event_Compiler_2.01b.exe is Missing! Cannot compile to chosen .EVT! Please add Event_Compiler_2.01b.exe to \Resources\ and try again!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by SampleAuthor")
            End If
        Else
            MsgBox("CONFIG.INI is Missing! Cannot compile to chosen .EVT! Please add CONFIG.INI to ROOT and try again!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by SampleAuthor")
        End If
    End Sub
    Private Sub Form5_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 opens Form8 only if README.txt is in the base directory.
        If e.KeyCode = Keys.F1 Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "README.txt") Then
                Form8.Show()
                Form8.Focus()
            Else
                MsgBox("README not found!  Sorry!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by SampleAuthor")
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 and Ctrl+L close the form through Button4. Setting SuppressKeyPress stops the key
            ' from reaching the focused control.
            Button4.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then
            ' Refreshes the .EVT list first and then the folder list, which is the same order that
            ' Ctrl+R uses.
            Button1.PerformClick()
            Button2.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then
            If e.KeyCode.ToString = "E" OrElse e.KeyCode.ToString = "e" Then
                ' Ctrl+E starts compiling with whatever EVTChosen and DirectoryChosen hold at that
                ' moment.
                Button3.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Button1.PerformClick()
                Button2.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                Button4.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub
    Private Sub Form5_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
