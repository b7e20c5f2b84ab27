' Lets the user pick a file from the program's base directory as a save state, and switches
' CONFIG.INI into or out of save-state mode by rewriting its TESTEVT entry. Load and the refresh
' button fill the combo box with base-directory files whose names contain none of a fixed set of
' extensions, and the selection is held in SaveStateChosen. The enter and leave buttons both first
' make sure Resources\CONFIG.INI exists, edit its text, and then write the same text to both
' copies. Shared state lives on Form1: SaveStateOpen marks the dialog as open, SaveStateLoaded
' holds the active save state name, and CheckBox1 shows whether the mode is on. F4, F5 and Ctrl
' with E, R or L trigger the buttons.
Imports System.IO

Public Class Form6

    ''' <summary>
    ''' Name picked in the combo box. Button1 clears it when the file is gone, and Button2 writes it
    ''' into CONFIG.INI.
    ''' </summary>
    Public SaveStateChosen As String = ""

    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.SaveStateOpen = True
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Dim files() As FileInfo = dir.GetFiles("*.*")
        Dim file As FileInfo
        For Each file In files
            Dim filename As String = file.Name
            ' The match is by substring on the upper-cased name, not by ending, so case doesn't
            ' matter and a name holding one of these anywhere, such as "A.BIN2" or "X.TXT.OLD", is
            ' left out too. Only top-level files of the base directory are listed.
            If Not filename.ToUpper.Contains(".EXE") And Not filename.ToUpper.Contains(".INI") And Not filename.ToUpper.Contains(".XML") And Not filename.ToUpper.Contains(".PDB") And Not filename.ToUpper.Contains(".TXT") And Not filename.ToUpper.Contains(".EVT") And Not filename.ToUpper.Contains(".BMP") And Not filename.ToUpper.Contains(".JPG") And Not filename.ToUpper.Contains(".PNG") And Not filename.ToUpper.Contains(".JPEG") And Not filename.ToUpper.Contains(".MCR") And Not filename.ToUpper.Contains(".ISO") And Not filename.ToUpper.Contains(".BIN") And Not filename.ToUpper.Contains(".GME") Then
                ComboBox1.Items.Add(filename)
            End If
        Next
    End Sub

    Private Sub Form6_Close(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Runs after the dialog closes by any route. If no save state ended up loaded, Form1's
        ' mode checkbox is turned off so it can't stay checked with nothing behind it.
        If Form1.SaveStateLoaded = "" Then
            Form1.CheckBox1.Checked = False
        End If
        Form1.SaveStateOpen = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ComboBox1.Items.Clear()
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Dim files() As FileInfo = dir.GetFiles("*.*")
        Dim file As FileInfo
        ' Tracks whether the current choice survived the rescan. A name no longer listed is
        ' cleared so Button2 won't use a stale file.
        Dim nochoice As Boolean = True
        For Each file In files
            Dim filename As String = file.Name
            If Not filename.ToUpper.Contains(".EXE") And Not filename.ToUpper.Contains(".INI") And Not filename.ToUpper.Contains(".XML") And Not filename.ToUpper.Contains(".PDB") And Not filename.ToUpper.Contains(".TXT") And Not filename.ToUpper.Contains(".EVT") And Not filename.ToUpper.Contains(".BMP") And Not filename.ToUpper.Contains(".JPG") And Not filename.ToUpper.Contains(".PNG") And Not filename.ToUpper.Contains(".JPEG") And Not filename.ToUpper.Contains(".MCR") And Not filename.ToUpper.Contains(".ISO") And Not filename.ToUpper.Contains(".BIN") And Not filename.ToUpper.Contains(".GME") Then
                ComboBox1.Items.Add(filename)
                If filename = SaveStateChosen Then
                    nochoice = False
                End If
            End If
        Next
        If nochoice = True Then
            SaveStateChosen = ""
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Unchecked up front and checked again only in the error branch, so a missing CONFIG.INI
        ' also leaves the mode off.
        Form1.CheckBox1.Checked = False
        Dim configiniblank As Boolean = False
        ' The Resources copy is the one read and edited. If only the root copy exists, it is
        ' copied in first; with neither present, nothing is changed.
        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI") Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI") Then
                My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            Else
                configiniblank = True
            End If
        End If
        If Not configiniblank Then
            ' Reads the Resources copy, which the check above makes sure of.
            Dim sr As New StreamReader(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI")
            Dim config As String = sr.ReadToEnd
            sr.Close()
            ' Leaving needs CONFIG.INI to name the loaded save state exactly, e.g. TESTEVT='SLOT1'
            ' with SaveStateLoaded "SLOT1". The entry is then pointed back at TEST.EVT.
            If config.Contains("TESTEVT='" + Form1.SaveStateLoaded + "'") Then
                config = config.Replace("TESTEVT='" + Form1.SaveStateLoaded + "'", "TESTEVT='TEST.EVT'")
                Form1.SaveStateLoaded = ""
                Dim wr As StreamWriter = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI")
                wr.Write(config)
                wr.Close()
                ' The same text goes to the root copy so both files stay identical.
                Dim writer As StreamWriter = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI")
                writer.Write(config)
                writer.Close()
            Else
                Form1.CheckBox1.Checked = True
                MsgBox("Error with CONFIG.INI, cannot alter SaveState Editing Mode.", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        Else
            MsgBox("CONFIG.INI is Missing! Please add CONFIG.INI to ROOT!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
        ' Closes in every branch, so Form6_Close then runs its checkbox check.
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The choice becomes the loaded save state only once CONFIG.INI names it. An empty choice
        ' fails the File.Exists test and shows the "no longer exists" message.
        Dim configiniblank As Boolean = False
        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI") Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI") Then
                My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            Else
                configiniblank = True
            End If
        End If
        If Not configiniblank Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory + SaveStateChosen) Then
                Dim sr As New StreamReader(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI")
                Dim config As String = sr.ReadToEnd
                sr.Close()
                ' Checked before the edit; the else branch unchecks it again on failure.
                Form1.CheckBox1.Checked = True
                ' Entering requires the default TESTEVT='TEST.EVT' entry, meaning no other save
                ' state is set. It also needs at least one Offset entry to anchor the new line.
                If (config.Contains("TESTEVT='TEST.EVT'")) And (config.Contains("Offset='")) Then
                    config = config.Replace("TESTEVT='TEST.EVT'", "TESTEVT='" + SaveStateChosen + "'")
                    Form1.SaveStateLoaded = SaveStateChosen
                    If Not config.Contains("//Offset='0004A96C'") Then
                        ' The insert point is 17 characters after the first "Offset='", which for
                        ' an 8-digit value is just past its closing quote. With
                        ' "Offset='00012345'" at index 40, the commented line goes in at 57.
                        ' IndexOf also matches inside "//Offset='", so the anchor may be a
                        ' commented entry.
                        config = config.Insert(config.IndexOf("Offset='") + 17, vbCrLf + "//Offset='0004A96C'")
                    End If
                    ' Order matters here. The active offset from Form1 is commented out first, and
                    ' only then is the 0004A96C line uncommented, leaving it as the active Offset.
                    ' Form1.OffsetSetting keeps the commented form so it still matches the file
                    ' text.
                    config = config.Replace(Form1.OffsetSetting, "//" + Form1.OffsetSetting)
                    Form1.OffsetSetting = "//" + Form1.OffsetSetting
                    ' Replace changes every "//Offset='0004A96C'" occurrence, not just the
                    ' inserted one.
                    config = config.Replace("//Offset='0004A96C'", "Offset='0004A96C'")
                    Dim wr As StreamWriter = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory + "\Resources\CONFIG.INI")
                    wr.Write(config)
                    wr.Close()
                    Dim writer As StreamWriter = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory + "\CONFIG.INI")
                    writer.Write(config)
                    writer.Close()
                Else
                    Form1.SaveStateChange = False
                    Form1.CheckBox1.Checked = False
                    MsgBox("Error with CONFIG.INI, cannot alter SaveState Editing Mode.", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
                End If
                ' Closes whether or not the edit succeeded. Only a missing save-state file keeps
                ' the dialog open so another can be picked.
                Me.Close()
            Else
                MsgBox("SaveState " + SaveStateChosen + " no longer exists for some reason. Please choose a new SaveState!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        Else
            MsgBox("CONFIG.INI is Missing! Cannot enter Compile to SaveState Mode! Please add CONFIG.INI to ROOT and try again!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Text of the selected item, a bare file name, which Button2 appends to the base
        ' directory.
        SaveStateChosen = ComboBox1.Text
    End Sub

    Private Sub Form6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the readme viewer form only when README.txt sits in the base directory.
        If e.KeyCode = Keys.F1 Then
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "README.txt") Then
                Form8.Show()
                Form8.Focus()
            Else
                MsgBox("README.txt not found!  Sorry!", vbOKOnly, "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 leaves the mode and F5 rescans, the same as Ctrl+L and Ctrl+R below.
            ' SuppressKeyPress keeps the key from also arriving as a keypress.
            Button3.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then
            Button1.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then
            If e.KeyCode.ToString = "E" OrElse e.KeyCode.ToString = "e" Then
                Button2.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Button1.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                Button3.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub Form6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

    End Sub

End Class
