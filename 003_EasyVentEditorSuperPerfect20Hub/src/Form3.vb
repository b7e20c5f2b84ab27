Imports System.IO

Public Class Form3

    ''' <summary>
    ''' Set by ComboBox2 and read by the folder refresh and the run step. The folder refresh resets
    ''' it to empty when the named folder is no longer found under Event Directories.
    ''' </summary>
    Public DirectoryChosen As String = ""
    ''' <summary>
    ''' Holds a file's base name without the extension. The run step adds ".EVT" to build the path,
    ''' so picking "ABC" leads to BaseDirectory\.EVT Directory\ABC.EVT.
    ''' </summary>
    Public EVTChosen As String = ""
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The fields hold the last pick, because the combo Text starts as a prompt and is not a
        ' valid choice.
        EVTChosen = ComboBox1.SelectedItem.ToString()
    End Sub

    ''' <summary>
    ''' The list holds only names returned by GetFileName, so this is a bare folder name, not a full
    ''' path.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        DirectoryChosen = ComboBox2.SelectedItem.ToString()
    End Sub

    ''' <summary>
    ''' Fills both lists once when the form opens. The names are stripped the same way the two
    ''' fields store them, so a later refresh can compare them directly.
    ''' </summary>
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Load Form Contents
        Dim folderPath As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\")
        For Each EVTFile As FileInfo In folderPath.GetFiles("*.EVT")
            Dim EVTItem As String = Path.GetFileNameWithoutExtension(EVTFile.Name)
            ComboBox1.Items.Add(EVTItem)
        Next
        ' GetDirectories returns full paths. GetFileName then keeps only the last part, so
        ' "...\Event Directories\MyMod" becomes "MyMod".
        Dim foldernames As String() = System.IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\")
        For Each folder As String In foldernames
            folder = IO.Path.GetFileName(folder)
            ' These three folders are never offered as a target.
            If folder <> "Final Fantasy Tactics - PSX" And folder <> "Final Fantasy Tactics - Complete" And folder <> "Final Fantasy Tactics - The Lion War" Then
                ComboBox2.Items.Add(folder)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the folder list with the same filter as Form3_Load. While looping, it also checks
    ''' whether the saved pick still exists.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'refresh directories list
        ComboBox2.Items.Clear()
        ' Clearing the items does not clear DirectoryChosen, so this flag keeps the pick only if
        ' that folder still exists.
        Dim clear As Boolean = True
        Dim foldernames As String() = System.IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\")
        For Each folder As String In foldernames
            folder = IO.Path.GetFileName(folder)
            If folder <> "Final Fantasy Tactics - PSX" And folder <> "Final Fantasy Tactics - Complete" And folder <> "Final Fantasy Tactics - The Lion War" Then
                ComboBox2.Items.Add(folder)
            End If
            ' This check sits outside the filter above, so it runs for every folder on disk.
            If folder = DirectoryChosen Then
                clear = False
            End If
        Next
        If clear = True Then
            DirectoryChosen = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the file list the same way Form3_Load does, then keeps or clears EVTChosen.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'refresh files list
        ComboBox1.Items.Clear()
        ' Same rule as the folder refresh: EVTChosen survives only if its file is still listed.
        Dim clear As Boolean = True
        Dim folderPath As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\")
        For Each EVTFile As FileInfo In folderPath.GetFiles("*.EVT")
            Dim EVTItem As String = Path.GetFileNameWithoutExtension(EVTFile.Name)
            ComboBox1.Items.Add(EVTItem)
            If EVTItem = EVTChosen Then
                clear = False
            End If
        Next
        If clear = True Then
            EVTChosen = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs only after the Yes answer. It makes sure Resources has CONFIG.INI, then copies the
    ''' chosen file, runs the tool, moves its output folder, deletes the temporary copy and closes
    ''' the form. Each failed check shows a message and leaves the form open.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'decompile chosen .evt
        If MsgBox("Any .txt in this folder that share names with decompiled files will be overwritten without warning.  Are you sure you want to continue?", vbYesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
            ' Becomes True only when CONFIG.INI is in neither Resources nor the base folder. A
            ' copy in the base folder is copied into Resources first.
            Dim DoShutdown As Boolean = False
            If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI") Then
                If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI") Then
                    My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Else
                    DoShutdown = True
                End If
            End If
            If DoShutdown = False Then
                ' Nothing is copied or run unless the tool's exe is present in Resources.
                If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Resources\Event_Decompiler_2.04.exe") Then
                    ' EVTChosen is empty until an item is picked, which sends this check to the
                    ' missing-file message.
                    If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\.EVT Directory\" + EVTChosen + ".EVT") Then
                        ' The chosen file is always copied to TEST.EVT in the program folder
                        ' first. That copy is the one deleted afterwards.
                        My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory + "\.EVT Directory\" + EVTChosen + ".EVT", AppDomain.CurrentDomain.BaseDirectory + "TEST.EVT", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                        ' An existing Resources\TEST.EVT is kept as is and not replaced by the new
                        ' copy.
                        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Resources\TEST.EVT") Then
                            My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory + "TEST.EVT", AppDomain.CurrentDomain.BaseDirectory + "\Resources\TEST.EVT", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                        End If
                        ' With Wait set to True, Shell blocks until the tool exits, so the move
                        ' below starts only after the tool has finished. The path is wrapped in
                        ' quotes so a base folder with spaces still runs, and AppWinStyle.Hide
                        ' keeps the tool's window hidden.
                        Shell("""" & AppDomain.CurrentDomain.BaseDirectory & "Resources/Event_Decompiler_2.04.exe""", AppWinStyle.Hide, True)
                        ' Overwrite is on, so same-named files in the target folder are replaced,
                        ' which is what the prompt warns about. An empty DirectoryChosen moves the
                        ' output into Event Directories itself.
                        My.Computer.FileSystem.MoveDirectory(AppDomain.CurrentDomain.BaseDirectory + "\Resources\PSX Events\", AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\" + DirectoryChosen + "\", True)
                        ' Only the base-folder TEST.EVT is removed, permanently and not to the
                        ' Recycle Bin. Resources\TEST.EVT stays in place.
                        My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory + "TEST.EVT", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                        MsgBox("Decompile of chosen .EVT file complete!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                        ' The form closes only on this success path. Every failure branch below
                        ' keeps it open so the user can retry.
                        Me.Close()
                    Else
                        MsgBox(EVTChosen + ".EVT somehow went missing! Please try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                    End If
                Else
                    MsgBox("Event_Decompiler_2.04.exe is Missing! Cannot decompile chosen .EVT! Please add Event_Decompiler_2.04.exe to \Resources\ and try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                End If
            Else
                MsgBox("CONFIG.INI is Missing! Cannot decompile chosen .EVT file! Please add CONFIG.INI to ROOT and try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'close window
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1 opens the readme form when README.txt exists in the base folder. F4 and Ctrl+L close the
    ''' form, F5 and Ctrl+R refresh both lists, and Ctrl+D presses the run button, prompt included.
    ''' </summary>
    Private Sub Form3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then 'Load Readme
            If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "README.txt") Then
                MsgBox("README not found!  Sorry!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            Else
                Form8.Show()
                Form8.Focus()
            End If
        ElseIf e.KeyCode = Keys.F4 Then 'Quick Shortcut Keys
            Button4.PerformClick()
            ' Handled and SuppressKeyPress stop the key from also reaching the focused control as
            ' a keypress.
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then
            ' The file list is refreshed first and then the folder list. Each refresh only touches
            ' its own combo box and field.
            Button1.PerformClick()
            Button2.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then 'Ctrl + D/R/L Shortcuts
            ' KeyCode.ToString gives the Keys enum name, which is "D" for the D key whether or not
            ' Shift or Caps Lock is on.
            If e.KeyCode.ToString = "D" OrElse e.KeyCode.ToString = "d" Then
                Me.Button3.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Me.Button1.PerformClick()
                Me.Button2.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                Me.Button4.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key-up events are received but do nothing.
    ''' </summary>
    Private Sub Form3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub
End Class
