''' <summary>
''' Rewrites the offset line of each numbered event script (.txt) in a chosen subfolder of an "Event
''' Directories" folder. Load and Button1 fill ComboBox1 with those subfolders, trying three
''' locations in a fixed order, and picking one stores its bare name in DirectoryChosen. Button2
''' reads that name, takes an event number from each file name, multiplies it by 8192 or 10240
''' (CheckBox1 ticked), and writes it back as an eight-digit hex Offset line. RichTextBox1 holds
''' each file's text while it is edited. Function keys and Ctrl shortcuts call the same buttons.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Holds a bare folder name, not a full path, and is appended straight onto the Event
    ''' Directories path in Button2_Click. Empty means nothing is chosen. A refresh resets it to
    ''' empty when no folder by that name is found.
    ''' </summary>
    Private DirectoryChosen As String = ""
    ''' <summary>
    ''' Rebuilds the folder list, and the first location that exists wins. It tries the base
    ''' directory, then the current working directory, then the base directory with \Resources\
    ''' swapped for \Event Directories\.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ComboBox1.Items.Clear()
        Dim removeFlag As Boolean = True
        If IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\") Then
            For Each foundDirectory As String In IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\")
                ' GetFileName on a directory path returns its last segment, the folder name
                ' itself, which is what the list and DirectoryChosen hold.
                foundDirectory = IO.Path.GetFileName(foundDirectory)
                ' The match test below sits outside this If, so it also runs for the three hidden
                ' folders.
                If foundDirectory <> "Final Fantasy Tactics - PSX" And foundDirectory <> "Final Fantasy Tactics - Complete" And foundDirectory <> "Final Fantasy Tactics - The Lion War" Then
                    ComboBox1.Items.Add(foundDirectory)
                End If
                ' Any folder with the stored name clears removeFlag, so the choice survives a
                ' refresh only while that folder exists. The cleared combo box still shows no
                ' selection.
                If foundDirectory = DirectoryChosen Then
                    removeFlag = False
                End If
            Next
        ElseIf IO.Directory.Exists(IO.Directory.GetCurrentDirectory + "\Event Directories\") Then
            For Each foundDirectory As String In IO.Directory.GetDirectories(IO.Directory.GetCurrentDirectory + "\Event Directories\")
                foundDirectory = IO.Path.GetFileName(foundDirectory)
                If foundDirectory <> "Final Fantasy Tactics - PSX" And foundDirectory <> "Final Fantasy Tactics - Complete" And foundDirectory <> "Final Fantasy Tactics - The Lion War" Then
                    ComboBox1.Items.Add(foundDirectory)
                End If
                If foundDirectory = DirectoryChosen Then
                    removeFlag = False
                End If
            Next
        Else
            Dim eventDirectory As String = AppDomain.CurrentDomain.BaseDirectory
            ' Example: a base path of C:\Tools\Resources\ becomes C:\Tools\Event Directories\. A
            ' base path with no \Resources\ segment is left unchanged, so the program folder's own
            ' subfolders are listed.
            eventDirectory = eventDirectory.Replace("\Resources\", "\Event Directories\")
            If IO.Directory.Exists(eventDirectory) Then
                For Each foundDirectory As String In IO.Directory.GetDirectories(eventDirectory)
                    ' Stripping the parent path leaves the bare folder name, the same result
                    ' GetFileName gives in the other two branches.
                    foundDirectory = foundDirectory.Replace(eventDirectory, "")
                    If foundDirectory <> "Final Fantasy Tactics - PSX" And foundDirectory <> "Final Fantasy Tactics - Complete" And foundDirectory <> "Final Fantasy Tactics - The Lion War" Then
                        ComboBox1.Items.Add(foundDirectory)
                    End If
                    If foundDirectory = DirectoryChosen Then
                        removeFlag = False
                    End If
                Next
            Else
                ' Nothing was found, so removeFlag is still True and the stored choice is dropped
                ' below.
                MsgBox("No Directory Found!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        End If
        If removeFlag = True Then
            DirectoryChosen = ""
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties the combo box first, so a refresh is needed before choosing again. DirectoryChosen
    ''' is kept. When DirectoryChosen is empty, the path is the Event Directories folder itself, and
    ''' its own .txt files are processed. Each matching file is overwritten in place.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ComboBox1.Items.Clear()
        ' The locations are tried in the same order as the refresh. Only this branch falls back to
        ' a number in characters five to seven of the name.
        If IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\" + DirectoryChosen) Then
            Dim scriptDirectory As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\" + DirectoryChosen)
            Dim foundScriptFiles() As IO.FileInfo = scriptDirectory.GetFiles("*.txt")
            Dim scriptFile As IO.FileInfo
            For Each scriptFile In foundScriptFiles
                ' The first three characters are the event number, so 012_intro.txt gives 012.
                Dim eventNumber As String = scriptFile.Name.Remove(3)
                If Not IsNumeric(eventNumber) Then
                    ' A name starting with hex-only characters such as 0A1 passes this test and
                    ' keeps that value. It then fails the decimal test below, so the file is
                    ' skipped. Other names are tried at characters five to seven: EVT_012.txt
                    ' gives EVT, then EVT_012, then 012.
                    If Not IsNumeric("&H" + eventNumber) Then
                        ' Padding keeps Remove in range for names shorter than seven characters.
                        eventNumber = scriptFile.Name.PadRight(7).Remove(7)
                        eventNumber = eventNumber.Remove(0, 4)
                    End If
                End If
                ' A number that is still not decimal leaves the file untouched, because the empty
                ' Then branch does nothing.
                If Not IsNumeric(eventNumber) Then
                Else
                    Dim scriptStreamReader As New IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\" + DirectoryChosen & "\" & scriptFile.Name)
                    ' The whole file is loaded into the box, Lines is scanned, and Text is edited
                    ' and saved. As a result, the box ends up showing the last file processed.
                    RichTextBox1.Text = scriptStreamReader.ReadToEnd
                    scriptStreamReader.Close()
                    Dim offsetString As String = ""
                    Dim offsetLine As String = ""
                    For Each line As String In RichTextBox1.Lines
                        offsetString = line
                        offsetLine = line
                        ' Comment lines are skipped, so a commented-out offset line is
                        ' never matched. Spaces are removed before the prefix test, so
                        ' "Offset (x00" also matches; offsetLine keeps the line as written
                        ' for the replacement below.
                        If Not offsetString.StartsWith("//") Then
                            If offsetString.Contains(" ") Then
                                offsetString = offsetString.Replace(" ", "")
                            End If
                            If offsetString.StartsWith("Offset(x00") Then
                                Exit For
                            End If
                        End If
                        ' This reset runs on every non-matching line, so after the loop
                        ' offsetString is non-empty only when Exit For fired on a match.
                        offsetString = ""
                    Next
                    ' A file with no matching line is never rewritten.
                    If offsetString <> "" Then
                        Dim writeNumber As Int32 = Convert.ToInt32(eventNumber)
                        If CheckBox1.Checked = False Then
                            ' Example: event 012 gives 12 × 8192 = 98304, which is hex 18000, so
                            ' the line becomes Offset(x00018000). With CheckBox1 ticked, 12 ×
                            ' 10240 = 122880, which is hex 1E000, giving Offset(x0001E000). The
                            ' largest three-digit event, 999 × 10240 = 10229760 (hex 9C1800), fits
                            ' easily in Int32.
                            writeNumber = writeNumber * 8192
                        Else
                            writeNumber = writeNumber * 10240
                        End If
                        eventNumber = Hex(writeNumber)
                        ' Pads with leading zeros to eight hex digits. Hex of an Int32 never
                        ' returns more than eight, so the loop only ever lengthens the string.
                        Do Until eventNumber.Length >= 8
                            eventNumber = "0" + eventNumber
                        Loop
                        eventNumber = "Offset(x" + eventNumber + ")"
                        ' Replace changes every occurrence of the matched line in the
                        ' file, not only the first offset line.
                        RichTextBox1.Text = RichTextBox1.Text.Replace(offsetLine, eventNumber)
                        ' StreamWriter opened on a path overwrites the file from the start, so the
                        ' edited text fully replaces the old contents.
                        Dim scriptStreamWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\" + DirectoryChosen & "\" & scriptFile.Name)
                        scriptStreamWriter.Write(RichTextBox1.Text)
                        scriptStreamWriter.Close()
                    End If
                End If
            Next
        ElseIf IO.Directory.Exists(IO.Directory.GetCurrentDirectory + "\Event Directories\" + DirectoryChosen) Then
            Dim scriptDirectory As New IO.DirectoryInfo(IO.Directory.GetCurrentDirectory + "\Event Directories\" + DirectoryChosen)
            Dim foundScriptFiles() As IO.FileInfo = scriptDirectory.GetFiles("*.txt")
            Dim scriptFile As IO.FileInfo
            For Each scriptFile In foundScriptFiles
                Dim eventNumber As String = scriptFile.Name.Remove(3)
                ' The read, the scan and the rewrite below match the first branch step for step,
                ' including the 8192/10240 choice.
                If IsNumeric(eventNumber) Then
                    Dim scriptStreamReader As New IO.StreamReader(IO.Directory.GetCurrentDirectory + "\Event Directories\" + DirectoryChosen & "\" & scriptFile.Name)
                    RichTextBox1.Text = scriptStreamReader.ReadToEnd
                    scriptStreamReader.Close()
                    Dim offsetString As String = ""
                    Dim offsetLine As String = ""
                    For Each line As String In RichTextBox1.Lines
                        offsetString = line
                        offsetLine = line
                        If Not offsetString.StartsWith("//") Then
                            If offsetString.Contains(" ") Then
                                offsetString = offsetString.Replace(" ", "")
                            End If
                            If offsetString.StartsWith("Offset(x00") Then
                                Exit For
                            End If
                        End If
                        offsetString = ""
                    Next
                    If offsetString <> "" Then
                        Dim writeNumber As Int32 = Convert.ToInt32(eventNumber)
                        If CheckBox1.Checked = False Then
                            writeNumber = writeNumber * 8192
                        Else
                            writeNumber = writeNumber * 10240
                        End If
                        eventNumber = Hex(writeNumber)
                        Do Until eventNumber.Length >= 8
                            eventNumber = "0" + eventNumber
                        Loop
                        eventNumber = "Offset(x" + eventNumber + ")"
                        RichTextBox1.Text = RichTextBox1.Text.Replace(offsetLine, eventNumber)
                        Dim scriptStreamWriter As New IO.StreamWriter(IO.Directory.GetCurrentDirectory + "\Event Directories\" + DirectoryChosen & "\" & scriptFile.Name)
                        scriptStreamWriter.Write(RichTextBox1.Text)
                        scriptStreamWriter.Close()
                    End If
                End If
            Next
        Else
            ' The third location also requires a non-empty choice. It always multiplies by 8192,
            ' whatever CheckBox1 says, and it closes the form when finished.
            Dim eventDirectory As String = AppDomain.CurrentDomain.BaseDirectory
            eventDirectory = eventDirectory.Replace("\Resources\", "\Event Directories\")
            If DirectoryChosen <> "" And IO.Directory.Exists(eventDirectory + DirectoryChosen) Then
                Dim scriptDirectory As New IO.DirectoryInfo(eventDirectory + DirectoryChosen)
                Dim foundScriptFiles() As IO.FileInfo = scriptDirectory.GetFiles("*.txt")
                Dim scriptFile As IO.FileInfo
                For Each scriptFile In foundScriptFiles
                    Dim eventNumber As String = scriptFile.Name.Remove(3)
                    ' Only the first three characters are tested here, as in the second location.
                    If IsNumeric(eventNumber) Then
                        Dim scriptStreamReader As New IO.StreamReader(eventDirectory + DirectoryChosen + "\" & scriptFile.Name)
                        RichTextBox1.Text = scriptStreamReader.ReadToEnd
                        scriptStreamReader.Close()
                        Dim offsetString As String = ""
                        Dim offsetLine As String = ""
                        For Each line As String In RichTextBox1.Lines
                            offsetString = line
                            offsetLine = line
                            If Not offsetString.StartsWith("//") Then
                                If offsetString.Contains(" ") Then
                                    offsetString = offsetString.Replace(" ", "")
                                End If
                                If offsetString.StartsWith("Offset(x00") Then
                                    Exit For
                                End If
                            End If
                            offsetString = ""
                        Next
                        If offsetString <> "" Then
                            Dim writeNumber As Int32 = Convert.ToInt32(eventNumber)
                            writeNumber = writeNumber * 8192
                            eventNumber = Hex(writeNumber)
                            Do Until eventNumber.Length >= 8
                                eventNumber = "0" + eventNumber
                            Loop
                            eventNumber = "Offset(x" + eventNumber + ")"
                            RichTextBox1.Text = RichTextBox1.Text.Replace(offsetLine, eventNumber)
                            Dim scriptStreamWriter As New IO.StreamWriter(eventDirectory + DirectoryChosen + "\" & scriptFile.Name)
                            scriptStreamWriter.Write(RichTextBox1.Text)
                            scriptStreamWriter.Close()
                        End If
                    End If
                Next
                ' The form closes only after this branch has processed every file. The other two
                ' branches leave the form open.
                Me.Close()
            Else
                ' This is reached when no folder is chosen or the chosen folder is missing, and
                ' nothing is written.
                MsgBox("No Directory Found!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same listing as Button1. At first load DirectoryChosen is still empty and can never
    ''' equal a folder name, so it stays empty.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ComboBox1.Items.Clear()
        Dim removeFlag As Boolean = True
        If IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\") Then
            For Each foundDirectory As String In IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory + "\Event Directories\")
                foundDirectory = IO.Path.GetFileName(foundDirectory)
                If foundDirectory <> "Final Fantasy Tactics - PSX" And foundDirectory <> "Final Fantasy Tactics - Complete" And foundDirectory <> "Final Fantasy Tactics - The Lion War" Then
                    ComboBox1.Items.Add(foundDirectory)
                End If
                If foundDirectory = DirectoryChosen Then
                    removeFlag = False
                End If
            Next
        ElseIf IO.Directory.Exists(IO.Directory.GetCurrentDirectory + "\Event Directories\") Then
            For Each foundDirectory As String In IO.Directory.GetDirectories(IO.Directory.GetCurrentDirectory + "\Event Directories\")
                foundDirectory = IO.Path.GetFileName(foundDirectory)
                If foundDirectory <> "Final Fantasy Tactics - PSX" And foundDirectory <> "Final Fantasy Tactics - Complete" And foundDirectory <> "Final Fantasy Tactics - The Lion War" Then
                    ComboBox1.Items.Add(foundDirectory)
                End If
                If foundDirectory = DirectoryChosen Then
                    removeFlag = False
                End If
            Next
        Else
            Dim eventDirectory As String = AppDomain.CurrentDomain.BaseDirectory
            eventDirectory = eventDirectory.Replace("\Resources\", "\Event Directories\")
            If IO.Directory.Exists(eventDirectory) Then
                For Each foundDirectory As String In IO.Directory.GetDirectories(eventDirectory)
                    foundDirectory = foundDirectory.Replace(eventDirectory, "")
                    If foundDirectory <> "Final Fantasy Tactics - PSX" And foundDirectory <> "Final Fantasy Tactics - Complete" And foundDirectory <> "Final Fantasy Tactics - The Lion War" Then
                        ComboBox1.Items.Add(foundDirectory)
                    End If
                    If foundDirectory = DirectoryChosen Then
                        removeFlag = False
                    End If
                Next
            Else
                MsgBox("No Directory Found!", MsgBoxStyle.OkOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        End If
        If removeFlag = True Then
            DirectoryChosen = ""
        End If
    End Sub

    ''' <summary>
    ''' Stores the picked folder name for Button2_Click. The items are the plain name strings added
    ''' by the listing code.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        DirectoryChosen = ComboBox1.SelectedItem.ToString
    End Sub

    ''' <summary>
    ''' F4 closes the form and F5 refreshes as Button1 does. Handled and SuppressKeyPress stop the
    ''' key from also reaching the focused control.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F4 Then
            Me.Close()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then
            Button1.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' These shortcuts act on key release. Ctrl+R refreshes, Ctrl+B runs the batch write, Ctrl+W
    ''' toggles CheckBox1 and Ctrl+L closes. Modifiers must equal Control exactly, so Ctrl+Shift+R
    ''' does nothing. KeyCode.ToString gives the enum name, "R" for Keys.R.
    ''' </summary>
    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Modifiers = Keys.Control Then
            If e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Button1.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "B" OrElse e.KeyCode.ToString = "b" Then
                Button2.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "W" OrElse e.KeyCode.ToString = "w" Then
                ' Flipping the box changes only which multiplier the first two locations in
                ' Button2_Click use.
                If CheckBox1.Checked = True Then
                    CheckBox1.Checked = False
                Else
                    CheckBox1.Checked = True
                End If
                e.Handled = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                Me.Close()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

End Class
