''' <summary>
''' Saves the text in Form1's editor as an event file in a chosen subfolder of "Event Directories",
''' either under a new name or over an event picked from that folder. Two paired checkboxes switch
''' between typing a new name and choosing an existing .txt file. The folder and event choices live
''' in DirectoryChosen and EventChosen and are checked again each time the lists refresh. For a new
''' name, Button3 turns the editor's "Offset(x00..." line into a three-digit prefix for the file
''' name. It saves only once Form1.EventConsistency passes, then may reload or compile through
''' Form1's flags.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' An empty string means nothing is chosen; every handler tests for "" rather than for Nothing.
    ''' </summary>
    Dim DirectoryChosen As String = ""
    Dim EventChosen As String = ""
    ''' <summary>
    ''' Set True by any check in Button3_Click that must stop the save, and reset at the start of
    ''' each save attempt.
    ''' </summary>
    Dim GetOut As Boolean = False

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        Dim Directories As String() = IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\")
        For Each Directory As String In Directories
            ' Only the folder name is listed, not the full path.
            Directory = IO.Path.GetFileName(Directory)
            ' Three reserved folder names are left out of the list, so they cannot be picked as a
            ' save target here.
            If Directory <> "Final Fantasy Tactics - PSX" And Directory <> "Final Fantasy Tactics - Complete" And Directory <> "Final Fantasy Tactics - The Lion War" Then ComboBox1.Items.Add(Directory)
        Next
        ' The explicit enables below set the right state even if CheckBox1 was already checked and
        ' no change event fires.
        CheckBox1.Checked = True
        TextBox1.Enabled = True
        ComboBox2.Enabled = False
        Button2.Enabled = False
    End Sub

    ''' <summary>
    ''' The two checkboxes act as a pair: each handler sets the other to the opposite value. That
    ''' raises the other handler, which sets this box to the value it already has, so no further
    ''' event fires and the chain stops.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            TextBox1.Enabled = True
            CheckBox2.Checked = False
            ComboBox2.Enabled = False
            Button2.Enabled = False
        Else
            TextBox1.Enabled = False
            CheckBox2.Checked = True
            ComboBox2.Enabled = True
            Button2.Enabled = True
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            TextBox1.Enabled = False
            CheckBox1.Checked = False
            ComboBox2.Enabled = True
            Button2.Enabled = True
        Else
            TextBox1.Enabled = True
            CheckBox1.Checked = True
            ComboBox2.Enabled = False
            Button2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Refills the event list from the chosen folder's .txt files, with each name shown without its
    ''' extension.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        DirectoryChosen = ComboBox1.SelectedItem.ToString
        Dim ClearChoice As Boolean = True
        If Not DirectoryChosen = "" And IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen) = True Then
            ComboBox2.Items.Clear()
            Dim EventDirSearch As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen)
            Dim EventsInDirSearch As IO.FileInfo() = EventDirSearch.GetFiles("*.txt")
            For Each EventFile As IO.FileInfo In EventsInDirSearch
                Dim EventInDir As String = EventFile.Name.Replace(".txt", "")
                ComboBox2.Items.Add(EventInDir)
                ' An event chosen earlier survives a folder switch only if a file of the same name
                ' exists in the new folder.
                If EventInDir = EventChosen Then ClearChoice = False
            Next
            If ClearChoice = True Then EventChosen = ""
        Else
            ' On failure both choices are cleared, so Button3 refuses to save until a valid folder
            ' is picked again.
            If DirectoryChosen = "" Then MsgBox("No Directory Chosen!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio") Else MsgBox("Directory Does Not Exist!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            DirectoryChosen = ""
            EventChosen = ""
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' The folder is checked again at save time because it may have been removed since it was
        ' listed.
        If Not DirectoryChosen = "" And IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen) = True Then
            ' With no list selection CStr yields Nothing, which VB's = treats as equal to "", so
            ' the name check below rejects it.
            If CheckBox1.Checked = True Then EventChosen = TextBox1.Text Else EventChosen = CStr(ComboBox2.SelectedItem)

            If Not EventChosen = "" Then
                GetOut = False
                Dim EventOffset As String = ""
                ' Only a new name gets an offset prefix; a picked event keeps its file name and
                ' its file is overwritten.
                If CheckBox1.Checked = True Then
                    ' Looks for the first line that is not a // comment and, with all spaces
                    ' removed, starts with Offset(x00.
                    For Each line As String In Form1.RichTextBox1.Lines
                        EventOffset = line
                        If EventOffset.StartsWith("//") = False Then
                            If EventOffset.Contains(" ") Then
                                EventOffset = EventOffset.Replace(" ", "")
                            End If
                            If EventOffset.StartsWith("Offset(x00") Then
                                Exit For
                            End If
                        End If
                        ' Reached only when the line did not match, so after the loop EventOffset
                        ' is empty unless Exit For left the matching line in it.
                        EventOffset = ""
                    Next
                    If Not EventOffset = "" Then
                        ' Strips the eight characters Offset(x; for example Offset(x00004000)
                        ' becomes 00004000) here and 00004000 after the next line.
                        EventOffset = EventOffset.Remove(0, 8)
                        ' This drops the ninth character, normally the closing ")". Anything after
                        ' it stays in the string, so the hex parse below rejects it, as it rejects
                        ' the ")" left by fewer than eight digits.
                        If EventOffset.Length > 8 Then EventOffset = EventOffset.Remove(8, 1)
                        If Int32.TryParse(EventOffset, Globalization.NumberStyles.AllowHexSpecifier, Nothing, 0) Then
                            ' Example: 0x4000 is 16384, which is 2 times 8192, giving the prefix
                            ' "002 ". With Form1.CheckBox2 checked the multiple is 10240 (x2800),
                            ' so x00005000 gives 002 instead.
                            Dim MultiplierNum As Integer = 8192
                            If Form1.CheckBox2.Checked = True Then MultiplierNum = 10240
                            If Convert.ToInt32(EventOffset, 16) Mod MultiplierNum = 0 Then
                                ' The / operator yields a Double, but the remainder is zero, so
                                ' the value is whole and converts to a string with no decimal
                                ' part.
                                EventOffset = Convert.ToString(Convert.ToInt32(EventOffset, 16) / MultiplierNum)
                                If Not EventOffset = "" Then
                                    ' Pads to at least three digits; a quotient of 1000 or more is
                                    ' kept as it is.
                                    While EventOffset.Length < 3
                                        EventOffset = "0" & EventOffset
                                    End While
                                    EventOffset = EventOffset & " "
                                End If
                            Else
                                If MultiplierNum = 8192 Then MsgBox("Event Offset is not a multiple of x00002000!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio") Else MsgBox("Event Offset is not a multiple of x00002800!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                                GetOut = True
                            End If
                        Else
                            MsgBox("Event Offset is Invalid!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                            GetOut = True
                        End If
                    End If
                End If
                ' EventOffset is empty for a picked event, so that name is used unchanged.
                EventChosen = EventOffset & EventChosen
                If CheckBox1.Checked = True Then
                    ' The duplicate check applies only to new names and uses the full prefixed
                    ' name.
                    If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen & "\" & EventChosen & ".txt") = True Then
                        MsgBox("Event Already Exists!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                        GetOut = True
                    ElseIf EventOffset = "" Then
                        MsgBox("No Event Offset Found!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                        GetOut = True
                    End If
                End If
                If GetOut = False Then
                    ' EventConsistency gets three empty strings, and its result is stored in
                    ' GetOut, where True means stop.
                    GetOut = Form1.EventConsistency("", "", "")
                    If GetOut = False Then
                        ' PlainText mode writes the editor text without RTF markup and replaces
                        ' any file already at that path.
                        Form1.RichTextBox1.SaveFile(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen & "\" & EventChosen & ".txt", RichTextBoxStreamType.PlainText)
                        MsgBox("Event Saved Successfully!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                        ' LoadAfterSave is tested first, so CompileAfterSave runs only when no
                        ' load is pending.
                        If Form1.LoadAfterSave = True Then
                            ' The file loaded is the one named by Form1's own DirectoryChosen and
                            ' EventChosen, not necessarily the file just saved.
                            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & Form1.DirectoryChosen & "\" & Form1.EventChosen & ".txt") Then
                                Dim ReadEvent As New IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & Form1.DirectoryChosen & "\" & Form1.EventChosen & ".txt")
                                Form1.RichTextBox1.Text = ReadEvent.ReadToEnd
                                ReadEvent.Close()
                                Form1.FirstLoad = False
                                Form1.SavePrompt = False
                                Form1.LoadAfterSave = False
                                MsgBox("Event Loaded Successfully!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                            Else
                                ' The flags are reset on this path too, so the pending load is not
                                ' tried again.
                                Form1.FirstLoad = False
                                Form1.SavePrompt = False
                                Form1.LoadAfterSave = False
                                MsgBox(Form1.EventChosen & "in " & Form1.DirectoryChosen & "somehow went missing! Please try again!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                            End If
                        ElseIf Form1.CompileAfterSave = True Then
                            Form1.CompileSingle()
                        End If
                    End If
                    ' This sits outside the inner check, so the form also closes when
                    ' EventConsistency blocks the save.
                    Me.Close()
                End If
            Else
                MsgBox("No Event Name Given!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        Else
            ' Only DirectoryChosen is cleared here; EventChosen is left as it was.
            If DirectoryChosen = "" Then MsgBox("No Directory Chosen!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio") Else MsgBox("Directory Does Not Exist!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            DirectoryChosen = ""
        End If
    End Sub

    ''' <summary>
    ''' Refills the folder list as Form2_Load does. DirectoryChosen is kept only while that folder is
    ''' still listed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ComboBox1.Items.Clear()
        Dim ClearChoice As Boolean = True
        Dim Directories As String() = IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\")
        For Each Directory As String In Directories
            Directory = IO.Path.GetFileName(Directory)
            If Directory <> "Final Fantasy Tactics - PSX" And Directory <> "Final Fantasy Tactics - Complete" And Directory <> "Final Fantasy Tactics - The Lion War" Then ComboBox1.Items.Add(Directory)
            If Directory = DirectoryChosen Then ClearChoice = False
        Next
        If ClearChoice = True Then DirectoryChosen = ""
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The list is emptied before the folder test, so it stays empty when the test fails.
        ComboBox2.Items.Clear()
        Dim ClearChoice As Boolean = True
        If Not DirectoryChosen = "" And IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen) = True Then
            Dim EventDirSearch As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen)
            Dim EventsInDirSearch As IO.FileInfo() = EventDirSearch.GetFiles("*.txt")
            For Each EventFile As IO.FileInfo In EventsInDirSearch
                Dim EventInDir As String = EventFile.Name.Replace(".txt", "")
                ComboBox2.Items.Add(EventInDir)
                ' The same rule as on a folder change: the chosen event is kept only if its file
                ' is still present.
                If EventInDir = EventChosen Then ClearChoice = False
            Next
            If ClearChoice = True Then EventChosen = ""
        Else
            If DirectoryChosen = "" Then MsgBox("No Directory Chosen!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio") Else MsgBox("Directory Does Not Exist!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            DirectoryChosen = ""
            EventChosen = ""
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1 opens Form8 only when README.txt is in the program folder.
    ''' </summary>
    Private Sub Form2_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "README.txt") = True Then
                Form8.Show()
                Form8.Focus()
            Else
                MsgBox("README not found!  Sorry!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If MsgBox("Are you sure you want to close EasyVent Editor Super Perfect 2.0?", MsgBoxStyle.YesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
                Me.Close()
            End If
            ' The key is marked handled whether or not the user confirms closing.
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 and Ctrl+R both refresh the folder list first and then the event list for the
            ' current folder.
            Button1.PerformClick()
            Button2.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then
            If e.KeyCode.ToString = "O" OrElse e.KeyCode.ToString = "o" Then
                ' Toggling one checkbox flips the other through the paired handlers, so Ctrl+O and
                ' Ctrl+N both switch between the two modes.
                If CheckBox2.Checked = True Then CheckBox2.Checked = False Else CheckBox2.Checked = True
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "N" OrElse e.KeyCode.ToString = "n" Then
                If CheckBox1.Checked = True Then CheckBox1.Checked = False Else CheckBox1.Checked = True
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "S" OrElse e.KeyCode.ToString = "s" Then
                ' Ctrl+S runs the full save path of Button3, including every check and message.
                Button3.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Button1.PerformClick()
                Button2.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                ' Ctrl+L asks for the same confirmation as F4 before closing.
                If MsgBox("Are you sure you want to close EasyVent Editor Super Perfect 2.0?", MsgBoxStyle.YesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
                    Me.Close()
                End If
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub Form2_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

    End Sub


End Class
