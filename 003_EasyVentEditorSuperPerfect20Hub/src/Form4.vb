' Lets the user pick an event file from the ".EVT Directory" folder beside the executable and
' compile the main editor's text into it with an external compiler. The load handler and Button1
' fill ComboBox1 with event names. Picking a name stores it in EVTChosen, which every later
' handler reads. Button3 checks for CONFIG.INI and the compiler, saves Form1's text to
' Resources\event.txt and stages the chosen file as TEST.EVT. It then runs the compiler hidden and
' waits for it, copies TEST.EVT back over the chosen file and cleans up. Function keys and Ctrl
' shortcuts trigger the same buttons.
Imports System.IO
Public Class Form4
    ''' <summary>
    ''' Holds the base name, without extension, of the chosen event; Button3 turns it back into a
    ''' path by adding ".EVT".
    ''' </summary>
    Public EVTChosen As String = ""
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        EVTChosen = ComboBox1.SelectedItem.ToString
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Rebuilds the list from disk. EVTErased starts True and turns False only when the stored
        ' choice still matches a file, so a choice whose file has gone is cleared.
        ComboBox1.Items.Clear()
        Dim EVTErased As Boolean = True
        Dim di As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\")
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.EVT")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            ' Example: "BATTLE.EVT" or "BATTLE.evt" becomes "BATTLE".
            Dim EventName As String = Path.GetFileNameWithoutExtension(fi.Name)
            ' These three base names are never offered for selection, though the loop still checks
            ' them against EVTChosen.
            If EventName <> "FFTVANILLA" And EventName <> "FFTCOMPLETE" And EventName <> "FFTTHELIONWAR" Then
                ComboBox1.Items.Add(EventName)
            End If
            If EventName = EVTChosen Then
                EVTErased = False
            End If
        Next fi
        If EVTErased Then
            EVTChosen = ""
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim ConfigMissing As Boolean = False
        ' The compiler step needs CONFIG.INI inside Resources. If only the root copy exists it is
        ' copied in first; with neither copy, compiling is refused.
        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI") Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") Then
                My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
            Else
                ConfigMissing = True
            End If
        End If
        If Not ConfigMissing Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\Event_Compiler_2.01b.exe") Then
                If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\" & EVTChosen & ".EVT") Then
                    ' Compiling goes ahead only when Form1.EventConsistency returns False for
                    ' three empty arguments; a True result just closes this form.
                    If Not Form1.EventConsistency("", "", "") Then
                        Dim CommentFix As Boolean = False
                        ' Lines containing "Text(x" are commented out only in the saved event.txt.
                        ' CommentFix records that this happened so the editor text can be restored
                        ' after saving.
                        If Form1.RichTextBox1.Text.Contains("Text(x") Then
                            Form1.RichTextBox1.Text = Form1.RichTextBox1.Text.Replace("Text(x", "//Text(x")
                            CommentFix = True
                        End If
                        Form1.RichTextBox1.SaveFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\event.txt", RichTextBoxStreamType.PlainText)
                        ' Puts the editor text back after saving. Since every "Text(x" got the
                        ' prefix, removing it restores the text exactly: "Text(x5)" is saved as
                        ' "//Text(x5)" and shown again as "Text(x5)".
                        If CommentFix = True And Form1.RichTextBox1.Text.Contains("//Text(x") Then
                            Form1.RichTextBox1.Text = Form1.RichTextBox1.Text.Replace("//Text(x", "Text(x")
                            CommentFix = True
                        End If
                        ' The chosen event is staged as TEST.EVT in the base directory. The
                        ' Resources copy below is made only when none exists there, so an older
                        ' Resources\TEST.EVT stays in place.
                        My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\" & EVTChosen & ".EVT", AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\TEST.EVT") Then
                            My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", AppDomain.CurrentDomain.BaseDirectory & "\Resources\TEST.EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                        End If
                        ' Wait set to True with timeout -1 blocks this form until the compiler
                        ' exits, so the copy back below happens only after it finishes. The
                        ' doubled quotes keep a base path that contains spaces together.
                        Shell("""" & AppDomain.CurrentDomain.BaseDirectory & "Resources/Event_Compiler_2.01b.exe""", AppWinStyle.Hide, True, -1)
                        ' The base-directory TEST.EVT replaces the chosen event file, then it and
                        ' event.txt are deleted so the next run starts fresh.
                        My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\" & EVTChosen & ".EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                        My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "TEST.EVT", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                        My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\event.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                        MsgBox("Event Compiled Successfully!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                        Me.Close()
                    Else
                        Me.Close()
                    End If
                Else
                    MsgBox(EVTChosen & ".EVT somehow went missing! Please try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                End If
            Else
                MsgBox("Event_Compiler_2.01b.exe is Missing! Cannot compile to chosen .EVT! Please add Event_Compiler_2.01b.exe to \Resources\ and try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        Else
            MsgBox("CONFIG.INI is Missing! Cannot compile to chosen .EVT! Please add CONFIG.INI to ROOT and try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim di As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\.EVT Directory\")
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.EVT")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            Dim EventName As String = Path.GetFileNameWithoutExtension(fi.Name)
            If EventName <> "FFTVANILLA" And EventName <> "FFTCOMPLETE" And EventName <> "FFTTHELIONWAR" Then
                ComboBox1.Items.Add(EventName)
            End If
        Next fi
    End Sub

    ''' <summary>
    ''' F1 opens Form8 only if README.txt is present. F4 closes and F5 refreshes. Handled and
    ''' SuppressKeyPress stop the key from also reaching the focused control.
    ''' </summary>
    Private Sub Form4_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "README.txt") Then
                Form8.Show()
                Form8.Focus()
            Else
                MsgBox("README.txt not found!  Sorry!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            Button4.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then
            Button1.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then
            ' For letter keys KeyCode.ToString yields the upper-case letter, for example "E" for
            ' Keys.E.
            If e.KeyCode.ToString = "E" OrElse e.KeyCode.ToString = "e" Then
                Button3.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Button1.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                Button4.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub Form4_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

    End Sub
End Class
