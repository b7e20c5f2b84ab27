Public Class Form1
    Public DirectoryChosen As String = "" 'This String contains the name of the Event Directory as well as what Directory the Event is being saved to.
    Public EventChosen As String = "" 'This String contains the name of the Event.  It exists to keep the selected Event constant when the Event Directory is refreshed.
    Public FirstLoad As Boolean = True 'This Boolean is set False once the GUI has non-default text loaded to it, such as by loading an Event or by a default template is initiated.
    Public SavePrompt As Boolean = False 'This Boolean determines whether or not to prompt the User to save when they attempt to load a new Event.  It is set True when the text on the GUI is changed by the User.
    Public LoadAfterSave As Boolean = False 'This Boolean is set True when attempting to Save before Loading so that the User will automatically load the new Event after successfully Saving.
    Public CompileAfterSave As Boolean = False 'This Boolean is similar to LoadAfterSave except for compiling events.
    Public SaveStateOpen As Boolean = False 'This Boolean is used to set whether Compiler to SaveState is open or not.
    Public SaveStateLoaded As String = "" 'This String stores the currently loaded SaveState if Compile to SaveState mode is on.
    Public PSPCheck As Boolean = False 'This Boolean is an anti-spam variable to ensure that WotL Mode is not triggered repeatedly.
    Public SaveStateCheck As Boolean = False 'This Boolean is an anti-spam variable to ensure the Compile to SaveState mode is not triggered repeatedly.
    Public StartSearch As Integer = 0 'This Integer is used to initialize the beginning position of the finding and replacing functions of Form7.
    Public EndSearch As Integer = 0 'This integer is used to initialize the end of the of the finding and replacing functions of Form7.
    Public Replacing As Integer = 0 'This Integer determines the addition or subtraction variable addition length to the StartSearch Integer when a replace is executed.
    Public Finding As Integer = 0 'This Integer determines the addition or subtraction variable addition length to the StartSearch Integer when a find is executed.
    Public CloseMemory As Boolean = False 'This Boolean is used to set Form7 to close after it has found its desired text after the close memory option is checked.
    Public CaseMemory As Boolean = False 'This Boolean is used to set Form7 to be case-sensitive after the case-sensitive option is checked.
    Public ReplaceMemory As Boolean = False 'This Boolean is used to enable or disable the 'Replace All' button on Form7.
    Public TextToFind As String = "" 'This string is copied from Form7 and is used as the text to find or replace.
    Public TextToReplace As String = "" 'This string is copied from Form7 and is used as the text for the text to replace the Text To Find with.
    Public SearchLoopCheck As Integer = 0 'This Integer is used to prevent the end of search prompt from looping when the end of the Event is reached.
    Public OpenSearch As Boolean = False 'This Boolean is used to keep track of whether or not the EVSP2.0 F.R. GUI is open or not.
    Public OffsetSetting As String = "" 'This String is used to determine whether or not the Offset Line in CONFIG.Ini is commented out if %OFF is used.
    ''' <summary>
    ''' True is the normal state. It is False only between a code-driven revert of CheckBox1 and the
    ''' nested CheckedChanged call that consumes it.
    ''' </summary>
    Public SaveStateChange As Boolean = True 'This Boolean is used to prevent the SaveStateMode from triggering more than once when the CONFIG is modified.

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load 'This is triggered when the GUI is loaded.
        ' GetDirectories throws if the \Event Directories\ folder does not exist, so that folder
        ' must be present before start-up.
        Dim Directories As String() = IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\") 'This reads all directories from the \Event Directories\ folder
        For Each Folder In Directories
            ' GetFileName leaves only the folder name, whichever separator the returned paths use.
            Folder = IO.Path.GetFileName(Folder)
            ComboBox1.Items.Add(Folder)
        Next 'This makes the directories appear in the chosen dropdown
        ComboBox2.Items.Clear() 'This clears the Event dropdown to remove any mishmash events that should not be displayed.
        RichTextBox1.Text = "//Anything in Backslashes like this is a Comment." & vbNewLine &
        "//Comments allow you to set reminders for yourself." & vbNewLine &
        "//Comments are ignored when Compiling your Event." & vbNewLine & vbNewLine &
        "Offset(x00####00)" & vbNewLine &
        "//Offset to write Event." & vbNewLine &
        "//Offsets are Hex values in multiples of 0x00002000." & vbNewLine &
        "//Offsets x00002000 to x003E6000 are valid." & vbNewLine &
        "//However, War of the Lions mode uses multiples 0x00002800 instead." & vbNewLine &
        "//In this situation, valid Offsets are x00002800 to x004DF800" & vbNewLine &
        "//War of the Lions Mode is exclusively for editing the PSP version of Final Fantasy Tactics." & vbNewLine & vbNewLine &
        "//Sometimes the Offset Is followed by Text(x00######)" & vbNewLine &
        "//This Is the address that the Text In an Event Is compiled To." & vbNewLine &
        "//EasyVent Editor Super Perfect 2.0 comments out this line by Default." & vbNewLine &
        "//It has some use When Event Editing To a Save State without the Event Instruction Upgrade Hack applied." & vbNewLine &
        "//In all other situations, leave the line commented out To prevent errors." & vbNewLine & vbNewLine &
        "EventEnd()" & vbNewLine &
        "//This Is the End Of your Event." & vbNewLine & vbNewLine &
        "//Message x01" & vbNewLine &
        "//DisplayMessage Dialog Is inserted starting here."
        'This brings up an empty Event template with proper syntax.

        'Now for the more complicated part of creating the CONFIG.INI if the User tries to open the program through another shortcut.
        Dim FileProblem As Boolean = False
        ' A missing root CONFIG.INI is restored from the copy in \Resources\. Only when both are
        ' missing is the config step skipped and the warning shown.
        If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") Then
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI") Then
                My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI",
                                                FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
            Else
                FileProblem = True
            End If
        End If
        If Not FileProblem Then
            Dim ConfigReader As New IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") 'This line establishes the stream reader to read the contents of CONFIG.INI
            Dim ConfigText As String = ConfigReader.ReadToEnd() 'This reads all of CONFIG.INI
            ConfigReader.Close() 'This closes the stream reader with nothing written to it
            ' Assigning Checked raises CheckBox2_CheckedChanged only when the value actually
            ' changes. PSPCheck is False here, so that handler runs in full and rewrites both
            ' CONFIG.INI copies with the PSP value just read. If neither PSP=0 nor PSP=1 is
            ' present, the box keeps its designer default.
            If ConfigText.Contains("PSP=0") Then
                CheckBox2.Checked = False
            ElseIf ConfigText.Contains("PSP=1") Then
                CheckBox2.Checked = True
            Else
                'Do nothing.
            End If
            ' A TESTEVT value of 'TEST.EVT' is read as save-state mode off. Any other name is
            ' taken as the loaded save state.
            If ConfigText.Contains("TESTEVT='TEST.EVT'") Then
                ' SaveStateOpen is held True only around this assignment. CheckBox1_CheckedChanged
                ' ignores changes while it is True, so the startup state is not treated as a user
                ' toggle.
                SaveStateOpen = True
                CheckBox1.Checked = False 'This line disables CompileToSaveState mode
                SaveStateOpen = False
                If Not ConfigText.Contains("//Offset='0004A96C'") Then
                    ' The insertion point is one character before "MultiCompile=", so that key
                    ' must be present. If it is missing, IndexOf gives -1, Insert receives -2 and
                    ' throws.
                    ConfigText = ConfigText.Insert(ConfigText.IndexOf("MultiCompile=") - 1, vbNewLine & "//Offset='0004A96C'" & vbNewLine)
                End If
                ' The first "Offset='" in the text sits two characters after "//" exactly when the
                ' commented 0004A96C entry comes before any uncommented Offset entry. In that case
                ' an active default entry is inserted ahead of it. Example: "//Offset='0004A96C'"
                ' at index 300 puts the first "Offset='" at 302, and 302 - 2 = 300.
                If ConfigText.IndexOf("Offset='") - 2 = ConfigText.IndexOf("//Offset='0004A96C'") Then
                    ConfigText = ConfigText.Insert(ConfigText.IndexOf("//Offset='0004A96C'") - 1, vbNewLine & "Offset='00002000'" & vbNewLine)
                End If
                ' 17 is the length of an active entry such as "Offset='00002000'": the 8
                ' characters of "Offset='", 8 hex digits and the closing quote.
                ' CheckBox1_CheckedChanged uncomments the entry kept in OffsetSetting.
                OffsetSetting = ConfigText.Substring(ConfigText.IndexOf("Offset='"), 17)
            Else
                ' Same guard as above: the startup value is applied without opening Form6.
                SaveStateOpen = True
                CheckBox1.Checked = True 'This line enables CompileToSaveState mode
                SaveStateOpen = False
                ' 9 is the length of "TESTEVT='". The name runs from there to the next quote, e.g.
                ' "TESTEVT='slot1.sav'" gives "slot1.sav".
                SaveStateLoaded = ConfigText.Remove(0, ConfigText.IndexOf("TESTEVT='") + 9)
                SaveStateLoaded = SaveStateLoaded.Remove(SaveStateLoaded.IndexOf("'"))
                ' This Contains also matches the commented form "//Offset='0004A96C'", so a line
                ' is added only when neither form exists.
                If Not ConfigText.Contains("Offset='0004A96C'") Then
                    ConfigText = ConfigText.Insert(ConfigText.IndexOf("MultiCompile=") - 1, vbNewLine & "Offset='0004A96C'" & vbNewLine)
                End If
                ' Adds a commented default entry ahead of the first Offset entry when no commented
                ' one exists, so the Substring below always finds "//Offset='".
                If ConfigText.Contains("Offset='0004A96C'") And Not ConfigText.Contains("//Offset='") Then
                    ConfigText = ConfigText.Insert(ConfigText.IndexOf("Offset='") - 1, vbNewLine & "//Offset='00002000'" & vbNewLine)
                End If
                ' 19 is the 17 characters of an entry plus the leading "//", e.g.
                ' "//Offset='00002000'". CheckBox1_CheckedChanged uncomments this entry when
                ' save-state mode is turned off.
                OffsetSetting = ConfigText.Substring(ConfigText.IndexOf("//Offset='"), 19)
            End If
            'From this point on, the CONFIG is updated to the current PSP mode.
            Dim ConfigWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
            ' Both copies receive identical text. The \Resources\ copy is the one used to recreate
            ' a missing root CONFIG.INI.
            ConfigWriter.Write(ConfigText)
            ConfigWriter.Close()
            Dim MainConfigWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI")
            MainConfigWriter.Write(ConfigText)
            MainConfigWriter.Close()
            PSPCheck = False 'This line is added to ensure the CONFIG.INI is not interrupted by the PSP check boolean changes by code.
        Else
            MsgBox("CONFIG.INI missing! Cannot Initialize Compile to Save State or War of the Lions Mode!  Please add CONFIG.INI to ROOT before continuing!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
        RichTextBox1.Focus() 'This sets the editing window to automatically gain focus when the Program is launched.
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged 'This updates the Directory chosen
        DirectoryChosen = ComboBox1.SelectedItem.ToString() 'This sets the Directory chosen
        Dim CheckEvent As Boolean = True
        ' Existence is checked again because the folder can be removed after the list was filled.
        If Not DirectoryChosen = "" And IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen) Then
            ComboBox2.Items.Clear() 'This clears the Event dropdown
            Dim EventFilters As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen)
            Dim EventFiles As IO.FileInfo() = EventFilters.GetFiles("*.txt") 'This line filters only text files from the Directory
            Dim Fi As IO.FileInfo 'This is used to display the files in EventFiles
            For Each Fi In EventFiles
                ' Event names are stored without ".txt"; Button3_Click rebuilds the path by
                ' appending ".txt".
                Dim EventItem As String = Fi.Name.Replace(".txt", "")
                ComboBox2.Items.Add(EventItem) 'This puts Files in EventFiles into the Event Dropdown
                If EventItem = EventChosen Then 'If the current Event on the dropdown matches the chosen Event, it stays.
                    CheckEvent = False
                End If
            Next
            If CheckEvent Then 'If the Event stored in memory is no longer on the dropdown and is thus invalid, the Chosen Event variable is cleared to prevent conflicts!
                EventChosen = ""
            End If
        Else
            If DirectoryChosen = "" Then
                MsgBox("No Directory Chosen!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            Else
                MsgBox("Directory Does Not Exist!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
            DirectoryChosen = ""
            EventChosen = "" 'This clears the settings if the directory is invalid.
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged 'This sets the Event chosen from the dropdown in GUI
        EventChosen = ComboBox2.SelectedItem.ToString()
    End Sub

    ''' <summary>
    ''' Rebuilds the folder list. The Event list is refilled only if DirectoryChosen is still among
    ''' the folders; otherwise both choices are cleared.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click 'This refreshes the folders
        Dim CheckDirectory As Boolean = True
        ComboBox1.Items.Clear() 'Clears the Folder dropdown before refreshing the items
        Dim Directories As String() = IO.Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\") 'This gets Event Folders
        For Each Folder In Directories
            Folder = IO.Path.GetFileName(Folder) 'This line gets rid of the fluff so the Folder can be read properly
            ComboBox1.Items.Add(Folder) 'This adds the Folder to the dropdown
            If Folder = DirectoryChosen Then
                CheckDirectory = False
                ComboBox2.Items.Clear()
                Dim Checker As Boolean = True
                'The following code is to load event names so the directory's events automatically are populated in EVSP 2.0 upon opening.
                Dim EventFilters As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen)
                Dim EventFiles As IO.FileInfo() = EventFilters.GetFiles("*.txt") 'This line filters only text files from the Directory
                Dim Fi As IO.FileInfo 'THis is used to display the files in EventFiles
                For Each Fi In EventFiles
                    Dim EventItem As String = Fi.Name.Replace(".txt", "")
                    ComboBox2.Items.Add(EventItem) 'This puts Files in EventFiles into the Event Dropdown
                    If EventItem = EventChosen Then 'This ensures that if the directory is refreshed and the currently chosen event is there, it is not reset.
                        Checker = False
                    End If
                Next
                If Checker Then 'This ensures that if the currently chosen event no longer exists, there are no problems.
                    EventChosen = ""
                End If
            End If
        Next
        If CheckDirectory Then 'This ensures that if directory is not chosen, all settings are reset.
            DirectoryChosen = ""
            EventChosen = ""
            ComboBox2.Items.Clear() 'This clears the Event dropdown so program does not crash when Open Event is triggered
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click 'This refreshes the Events
        ComboBox2.Items.Clear() 'This clears the Event dropdown to remove any mishmash events that should not be displayed.
        Dim CheckEvent As Boolean = True
        If Not DirectoryChosen = "" And IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen) Then
            Dim EventFilters As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen)
            Dim EventFiles As IO.FileInfo() = EventFilters.GetFiles("*.txt") 'This line filters only text files from the Directory
            Dim Fi As IO.FileInfo 'This is used to display the files in EventFiles
            For Each Fi In EventFiles
                Dim EventItem As String = Fi.Name.Replace(".txt", "")
                ComboBox2.Items.Add(EventItem) 'This puts Files in EventFiles into the Event Dropdown
                If EventItem = EventChosen Then 'If the current Event on the dropdown matches the chosen Event, it stays.
                    CheckEvent = False
                End If
            Next
            If CheckEvent Then 'If the Event stored in memory is no longer on the dropdown and is thus invalid, the Chosen Event variable is cleared to prevent conflicts!
                EventChosen = ""
            End If
        Else
            If DirectoryChosen = "" Then
                MsgBox("No Directory Chosen!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            Else
                MsgBox("Directory Does Not Exist!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
            DirectoryChosen = ""
            EventChosen = ""
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click 'This opens the chosen Event in the Directory
        If Not DirectoryChosen = "" And IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen) Then
            ' The file must still exist at the time of the click, not just appear in the list.
            If Not EventChosen = "" And IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen & "\" & EventChosen & ".txt") Then
                Dim Answer As Integer = 0
                If FirstLoad Then
                    ' The first load skips the prompt and falls into the loading branch. When
                    ' SavePrompt is False, Answer stays 0, which also reaches that branch.
                    Answer = DialogResult.No 'This triggers when the default template is loaded when the GUI is loaded.
                ElseIf SavePrompt Then
                    Answer = MessageBox.Show("Save Event before Loading?", "EasyVent Editor Super Perfect 2.0 by PelriLio", MessageBoxButtons.YesNoCancel) 'This ensures the User is urged to save an edited Event before loading a different one.
                End If
                ' Cancel leaves the current text and flags as they are.
                If Answer = DialogResult.Cancel Then
                ElseIf Answer = DialogResult.Yes Then
                    ' Only the flags are set here; the chosen Event is not read in this branch.
                    LoadAfterSave = True
                    CompileAfterSave = False
                    SaveEvent() 'This sets up the Save settings so the User is brought to Form2 to save, then auto reloaded on form2 to the new Event.
                Else
                    LoadAfterSave = False
                    Dim Reader As New IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\Event Directories\" & DirectoryChosen & "\" & EventChosen & ".txt") 'This is to declare the path which RichTextBox1 reading.
                    Dim EventText As String = Reader.ReadToEnd() 'This reads the Event to be loaded to the program
                    Reader.Close() 'This closes the reader.
                    ' The guard stops an already commented "//Text(x" from becoming "////Text(x".
                    ' When no commented form exists, every "Text(x" in the file is commented.
                    If EventText.Contains("Text(x") And Not EventText.Contains("//Text(x") Then
                        EventText = EventText.Replace("Text(x", "//Text(x") 'This comments out the text auto-insert line in order to prevent problems.
                    End If
                    RichTextBox1.Text = EventText 'This sets the Text in the editor to the Event to be loaded
                    FirstLoad = False
                    ' This must come after the Text assignment, because TextChanged has just set
                    ' SavePrompt unless FirstLoad was still True.
                    SavePrompt = False 'After the Event is loaded, the Boolean is reset so that a save prompt is not triggered again unless changes are made to the Event.
                    LoadAfterSave = False
                    CompileAfterSave = False
                    MsgBox("Event Loaded Successfully!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
                    ' EventConsistency shows its own errors; its True/False result is not used
                    ' here.
                    EventConsistency()
                End If
            Else
                MsgBox("Event does not exist!  Please choose a valid event file from the chosen Event Directory!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        Else
            MsgBox("Please choose a valid Event Directory!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click 'This saves the Event if there is no text currently loaded in the RichTextBox.
        LoadAfterSave = False
        CompileAfterSave = False
        SaveEvent() 'This sets the parameters to save the Event by sending the User to Form2
    End Sub

    Public Function SaveEvent()
        Form2.Show()
        Form2.Focus()
    End Function

    Public Function DecompileTEST()
        Form3.Show()
        Form3.Focus()
    End Function

    ''' <summary>
    ''' Normal mode hands compiling to Form4. Save-state mode writes \Resources\event.txt and runs
    ''' the compiler hidden from here.
    ''' </summary>
    Public Function CompileSingle()
        If Not CheckBox1.Checked Then
            Form4.Show()
            Form4.Focus()
        Else
            ' SaveStateLoaded is appended to BaseDirectory with no separator. BaseDirectory ends
            ' with one, so the save state must sit directly in the application folder.
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & SaveStateLoaded) Then
                If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\Event_Compiler_2.01b.exe") Then
                    Dim CommentFix As Boolean = False
                    ' The Offset line is commented only in the copy given to the compiler. The
                    ' guard means no "//Offset(x" existed beforehand, so the reverse Replace below
                    ' touches only lines changed here. Changing Text raises TextChanged, which
                    ' sets SavePrompt when FirstLoad is False.
                    If RichTextBox1.Text.Contains("Offset(x") And Not RichTextBox1.Text.Contains("//Offset(x") Then
                        RichTextBox1.Text = RichTextBox1.Text.Replace("Offset(x", "//Offset(x")
                        CommentFix = True
                    End If
                    ' PlainText writes the editor text without RTF markup.
                    RichTextBox1.SaveFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\event.txt", RichTextBoxStreamType.PlainText)
                    My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & SaveStateLoaded, AppDomain.CurrentDomain.BaseDirectory & "\Resources\" & SaveStateLoaded,
                                                FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                    ' The compiler is started from BaseDirectory, the folder the existence check
                    ' above uses, whatever the working directory. Shell waits for the compiler,
                    ' so the save state holds the event before the copies go.
                    Shell("""" & AppDomain.CurrentDomain.BaseDirectory & "Resources/Event_Compiler_2.01b.exe""", AppWinStyle.Hide, True) 'This compiles the Event and Saves it to the chosen SaveState, which is committed to memory before the (potential) fix.
                    If CommentFix Then
                        RichTextBox1.Text = RichTextBox1.Text.Replace("//Offset(x", "Offset(x")
                        CommentFix = False
                    End If
                    My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\" & SaveStateLoaded, FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                    My.Computer.FileSystem.DeleteFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\event.txt", FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                    MsgBox("Event Compiled Successfully to Save State!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
                Else
                    MsgBox("Event_Compiler_2.01b.exe is Missing! Cannot compile to chosen SaveState! Please add Event_Compiler_2.01b.exe to \Resources\ and try again!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
                End If
            Else
                MsgBox("SaveState " & SaveStateLoaded & " no longer exists for some reason. Cannot Compile!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If

        End If
    End Function

    Public Function CompileDirectory()
        Form5.Show()
        Form5.Focus()
    End Function

    Public Function CompileSaveState()
        SaveStateOpen = True
        Form6.Show()
        Form6.Focus()
    End Function

    ''' <summary>
    ''' Checks the Offset, Text and instruction lines up to the first EventEnd() and shows every
    ''' error in one message. Returns True when any error was found, False otherwise. With
    ''' EventToWrite empty the editor text is checked; EventTitle and Directory only change the
    ''' message heading.
    ''' </summary>
    Public Function EventConsistency(Optional ByVal EventToWrite As String = "", Optional ByVal EventTitle As String = "", Optional ByVal Directory As String = "") As Boolean
        'EventConsistency checks an Event for errors and displays them in a message.
        'In its standard form (without setting the optional variables), it checks the text in RichTextBox1.
        'Otherwise, EventToWrite is checked, and the Event Title and Event Source Directory are named in the message.
        Dim EventFinished As Boolean = False
        Dim EventOffset As Boolean = False
        Dim FirstTextAddress As Boolean = False
        Dim ErrorText As String = ""
        Dim LineNumber As Integer = 1
        Dim CharNumber As Integer = 1
        Dim CheckForInstruction As Boolean = True
        Dim InstructionFolder As String = ""
        ' The \Resources\ location wins when both folders exist. When neither exists, instruction
        ' lines are not checked at all; only Offset and Text lines are.
        If IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\Source Files\Event Instruction List\") Then
            CheckForInstruction = True
            InstructionFolder = AppDomain.CurrentDomain.BaseDirectory & "\Resources\Source Files\Event Instruction List\"
        ElseIf IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Source Files\Event Instruction List\") Then
            CheckForInstruction = True
            InstructionFolder = AppDomain.CurrentDomain.BaseDirectory & "\Source Files\Event Instruction List\"
        Else
            CheckForInstruction = False
        End If
        If EventToWrite = "" Then
            ' RichTextBox2 is a hidden control used to split the text into Lines.
            RichTextBox2.Text = RichTextBox1.Text
        Else
            RichTextBox2.Text = EventToWrite
        End If
        For Each Line In RichTextBox2.Lines
            Dim LineText As String = Line 'This variable writes the string Line, since For Each statements use constants that cannot be modified by the program.
            ' Blank and comment lines are skipped but still counted, because LineNumber is
            ' advanced after this If. Reported line numbers therefore match the editor's lines.
            If Not LineText.Trim() = "" And Not LineText.Trim().StartsWith("//") Then
                If EventFinished = False Then
                    If LineText.Contains(" ") Then
                        ' All spaces are removed, so "Offset (x00002000)" is read as
                        ' "Offset(x00002000)". The template lines read below also have their
                        ' spaces removed before comparison.
                        LineText = LineText.Replace(" ", "") 'This eliminates space characters so the program can properly read it.
                    End If
                    If LineText.Contains("//") Then
                        LineText = LineText.Remove(LineText.IndexOf("//")) 'This ensures that comments of any kind are ignored by EVSP 2.0
                    End If
                    ' Only the first Offset line is validated; later ones are reported as extra.
                    ' An event with no Offset line produces no error here.
                    If LineText.StartsWith("Offset(x") Then
                        If Not EventOffset Then
                            EventOffset = True
                            Dim OffsetTester As String = LineText
                            Dim AddReturnValue As Integer
                            ' 8192 is 0x2000 and 10240 is 0x2800, the multiples named in the
                            ' template and in the error messages.
                            Dim OffsetModulo As Integer = 8192
                            If CheckBox2.Checked Then
                                OffsetModulo = 10240

                            End If
                            ' Strips the 8 characters of "Offset(x", then the single character
                            ' after eight digits. Example: "Offset(x00004000)" gives "00004000)",
                            ' then "00004000". With fewer than nine characters after "Offset(x"
                            ' nothing more is removed, and the hex test below rejects the rest.
                            OffsetTester = OffsetTester.Remove(0, 8)
                            If OffsetTester.Length > 8 Then OffsetTester = OffsetTester.Remove(8, 1)
                            ' The value is parsed into a 32-bit Integer, so at most eight hex
                            ' digits fit. AddReturnValue is only the out target; the value is
                            ' parsed again below.
                            If Integer.TryParse(OffsetTester, System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, AddReturnValue) Then
                                ' Only divisibility is tested, with no lower or upper bound, so
                                ' x00000000 passes. Example: x00006000 is 24576 = 3 × 8192, so the
                                ' remainder is 0.
                                If Convert.ToInt32(OffsetTester, 16) Mod OffsetModulo = 0 Then
                                    OffsetTester = Convert.ToString(Convert.ToInt32(OffsetTester, 16) / OffsetModulo)

                                    If Not OffsetTester = "" Then
                                        While OffsetTester.Length < 3
                                            OffsetTester = "0" & OffsetTester
                                        End While
                                        OffsetTester = OffsetTester & " " 'The program ignores white spaces so this is perfectly fine.
                                    End If
                                Else
                                    If Not CheckBox2.Checked Then
                                        ErrorText = ErrorText & "Offset On Line " & LineNumber.ToString & " Is Not a multiple Of 0x00002000." & vbNewLine
                                    Else
                                        ErrorText = ErrorText & "Offset On Line " & LineNumber.ToString & " Is Not a multiple Of 0x00002800." & vbNewLine
                                    End If
                                End If
                            Else
                                ErrorText = ErrorText & "Offset On Line " & LineNumber.ToString & " is not a valid Hexadecimal value." & vbNewLine
                            End If
                        Else
                            ErrorText = ErrorText & "Extra Offset found On Line " & LineNumber.ToString & "." & vbNewLine
                        End If
                    ElseIf LineText.StartsWith("Text(x") Then
                        ' Text lines are accepted only after the Offset line.
                        If EventOffset Then
                            If FirstTextAddress Then
                                ErrorText = ErrorText & "Extra Text Offset found On Line " & LineNumber.ToString & "." & vbNewLine
                            Else
                                'Per Instr documentation, Text addresses should be allowed prior to the first Event Instruction.
                                'Where the verification of violations to the rule "No address can be started between Bytes for a command" is being checked is in compile process.
                            End If
                        Else
                            ErrorText = ErrorText & "Text Offset found before Offset On Line " & LineNumber.ToString & "." & vbNewLine
                        End If
                    Else
                        'This text checks for command validity.
                        If CheckForInstruction Then
                            Dim CommandGood As Boolean = False
                            If LineText.Contains("(") And LineText.Contains(")") Then
                                ' CommandGuess is everything before the first "(", with spaces and
                                ' any trailing comment already removed.
                                Dim CommandGuess As String = LineText.Remove(LineText.IndexOf("("))
                                If CommandGuess.Contains("{") Then
                                    Dim HexParameter As String = ""
                                    ' Text before "{" is kept as HexParameter and placed in front
                                    ' of the file name being looked up.
                                    If Not CommandGuess.IndexOf("{") = 0 Then 'This bases whether or not the function will trigger on whether or not the event name is proper to begin with.
                                        HexParameter = CommandGuess.Remove(CommandGuess.IndexOf("{"))
                                        CommandGuess = CommandGuess.Remove(0, CommandGuess.IndexOf("{")) 'This only triggers if the Event Name has some random text before the instruction text.
                                    End If
                                    CommandGuess = CommandGuess.Replace("{", "")
                                    CommandGuess = CommandGuess.Replace("}", "")
                                    If CommandGuess.Length > 2 Then
                                        ' Only the first two characters inside the braces are
                                        ' used.
                                        CommandGuess = CommandGuess.Remove(2)
                                        'This is to ensure that for example {3a88} turns to {3a}, since it can make no difference since hexadecimal event data is two bytes.
                                    End If
                                    ' IsNumeric accepts "&H" hex literals, so this tests whether
                                    ' those characters are hex.
                                    If IsNumeric("&H" & CommandGuess) Then
                                        ' The hex code becomes decimal, with one "0" prepended
                                        ' when it is shorter than three characters. " ---.txt"
                                        ' marks it as a code lookup. Example: "{3a}" gives "3a",
                                        ' then 58, then "058", then "058 ---.txt".
                                        CommandGuess = Convert.ToString(Convert.ToInt32(CommandGuess, 16))
                                        If CommandGuess.Length < 3 Then
                                            CommandGuess = "0" & CommandGuess
                                        End If
                                        CommandGuess = HexParameter & CommandGuess & " ---.txt"
                                    Else
                                        ' Braces holding non-hex text fall back to the name
                                        ' lookup, without the " ---" marker.
                                        CommandGuess = CommandGuess & ".txt"
                                        'If there is stuff past the Hexadecimal value for the parameter, that will cause the program not to find the command and error out.
                                    End If
                                Else
                                    CommandGuess = CommandGuess & ".txt"
                                End If
                                Dim GenericCommand As Boolean = False
                                Dim ListFilters As New IO.DirectoryInfo(InstructionFolder)
                                Dim InstructionFiles As IO.FileInfo() = ListFilters.GetFiles("*.txt") 'This line filters only text files from the Directory
                                Dim CommandFound As Boolean = False
                                For Each Fi As IO.FileInfo In InstructionFiles
                                    ' Name lookups compare against the file name after its first
                                    ' four characters. Code lookups (containing "---") need the
                                    ' whole file name to match, e.g. "058 ---.txt". A name match
                                    ' sets GenericCommand True and gets the per-parameter checks
                                    ' below; a code match only gets the byte count check.
                                    If Not CommandGuess.Contains("---") Then
                                        If Fi.Name.Remove(0, 4) = CommandGuess Then 'Match the Event Instruction, then expand it to the file.
                                            If My.Computer.FileSystem.FileExists(InstructionFolder & Fi.Name) Then
                                                Dim InstructionReader As New IO.StreamReader(InstructionFolder & Fi.Name) 'This establishes the stream reader
                                                ' The first line of the instruction file is the
                                                ' template the line is measured against. From here
                                                ' on CommandGuess holds that template, not a file
                                                ' name.
                                                CommandGuess = InstructionReader.ReadLine() 'This reads the first line in the file
                                                InstructionReader.Close() 'This closes the stream reader.
                                                If CommandGuess.Contains(" ") Then
                                                    CommandGuess = CommandGuess.Replace(" ", "") 'This eliminates space characters so the program can properly read it.
                                                End If
                                                'This segment handles if the Event Instruction is generic.
                                                GenericCommand = True
                                                CommandFound = True
                                                Exit For
                                            Else
                                                ' The loop continues after this message, so a later
                                                ' file can still match.
                                                ErrorText = ErrorText & "Event Instruction File for Command " & CommandGuess & " On Line " & LineNumber.ToString & " suddenly went missing." & Environment.NewLine
                                            End If
                                        End If
                                    Else
                                        If Fi.Name = CommandGuess Then 'Match the Event Instruction, then expand it to the file.
                                            If My.Computer.FileSystem.FileExists(InstructionFolder & Fi.Name) Then
                                                Dim InstructionReader As New IO.StreamReader(InstructionFolder & Fi.Name) 'This establishes the stream reader
                                                CommandGuess = InstructionReader.ReadLine() 'This reads the first line in the file
                                                InstructionReader.Close() 'This closes the stream reader.
                                                If CommandGuess.Contains(" ") Then
                                                    CommandGuess = CommandGuess.Replace(" ", "") 'This eliminates space characters so the program can properly read it.
                                                End If
                                                GenericCommand = False
                                                CommandFound = True
                                                Exit For
                                            Else
                                                ErrorText = ErrorText & "There is no Event Instruction File for Command " & CommandGuess & " On Line " & LineNumber.ToString & " suddenly went missing." & Environment.NewLine
                                            End If
                                        End If
                                    End If
                                Next
                                ' Without a match CommandGuess still holds the file name, so both
                                ' suffixes are stripped for the message.
                                If Not CommandFound Then
                                    ErrorText = ErrorText & "Command " & CommandGuess.Replace(" ---.txt", "").Replace(".txt", "") & " On Line " & LineNumber.ToString & " does not exist or Event Instruction File is missing." & Environment.NewLine
                                Else
                                    ' The whole line, with spaces and comment removed, must be
                                    ' exactly as long as the template, so every parameter must be
                                    ' written at the template's width. A wrong-width parameter can
                                    ' be reported both here and below.
                                    If Not LineText.Length = CommandGuess.Length Then
                                        ErrorText = ErrorText & "Command " & CommandGuess & " On Line " & LineNumber.ToString & " Is Not the correct Length." & Environment.NewLine
                                    End If
                                    Dim ParamCheck As String = LineText
                                    ' Both sides keep only the text between the first "(" and the
                                    ' first ")".
                                    ParamCheck = ParamCheck.Remove(0, ParamCheck.IndexOf("(") + 1)
                                    ParamCheck = ParamCheck.Remove(ParamCheck.IndexOf(")"))
                                    Dim ParamText As String = CommandGuess
                                    ParamText = ParamText.Remove(0, ParamText.IndexOf("(") + 1)
                                    ParamText = ParamText.Remove(ParamText.IndexOf(")"))
                                    If Not GenericCommand Then
                                        ' For code lookups, "r" characters are ignored on both
                                        ' sides and only the remaining lengths are compared; the
                                        ' message calls them bytes.
                                        ParamCheck = ParamCheck.Replace("r", "")
                                        ParamText = ParamText.Replace("r", "")
                                        If Not ParamCheck.Length = ParamText.Length Then
                                            ErrorText = ErrorText & "Command " & CommandGuess & " On Line " & LineNumber.ToString & " Is " & ParamCheck.Length & " bytes, but needs To be " & ParamText.Length & " bytes." & Environment.NewLine
                                        End If
                                    Else
                                        ' Per-parameter checks run only when the line has more
                                        ' than one parameter. A single-parameter name match is
                                        ' checked only by the length test above. Example: template
                                        ' "Cmd(x0000)" and line "Cmd(x0001)" take the Else branch
                                        ' and report nothing.
                                        If Not ParamCheck = "" And ParamCheck.Contains(",") Then
                                            Dim EachParamCheck As String() = ParamCheck.Split(",")
                                            Dim EachParamText As String() = ParamText.Split(",")
                                            If Not EachParamCheck.Length = EachParamText.Length Then
                                                ErrorText = ErrorText & "Command " & CommandGuess & " On Line " & LineNumber.ToString & " does Not have the correct number Of parameters." & Environment.NewLine
                                            Else
                                                For CmdNum As Integer = 0 To EachParamCheck.Length - 1
                                                    Dim SpecificParamCheck As String = EachParamCheck(CmdNum)
                                                    Dim SpecificParamText As String = EachParamText(CmdNum)
                                                    If SpecificParamCheck.Contains(",") Then
                                                        SpecificParamCheck = SpecificParamCheck.Replace(",", "") 'This eliminates comma characters so the program can properly read it.
                                                    End If
                                                    If SpecificParamText.Contains(",") Then
                                                        SpecificParamText = SpecificParamText.Replace(",", "") 'This eliminates comma characters so the program can properly read it.
                                                    End If
                                                    If Not SpecificParamCheck.Length = SpecificParamText.Length Then
                                                        ErrorText = ErrorText & "Input " & CmdNum + 1 & " For Command " & CommandGuess & " On Line " & LineNumber.ToString & " Is the wrong size." & Environment.NewLine
                                                    Else
                                                        Dim GoodParam As Boolean = True
                                                        ' The kind of each parameter comes from the first
                                                        ' character of the template's parameter: "x" is hex,
                                                        ' "+" or "-" is a signed decimal, "r" is a byte
                                                        ' array.
                                                        If SpecificParamText.StartsWith("x") And Not SpecificParamCheck.StartsWith("x") Then
                                                            ErrorText = ErrorText & "Input " & CmdNum + 1 & " For Command " & CommandGuess & " On Line " & LineNumber.ToString & " should be a Hex Value." & Environment.NewLine
                                                            GoodParam = False
                                                        ElseIf (SpecificParamText.StartsWith("+") Or SpecificParamText.StartsWith("-")) And Not (SpecificParamCheck.StartsWith("+") Or SpecificParamCheck.StartsWith("-")) Then
                                                            ' A signed slot also accepts an unsigned decimal, as
                                                            ' long as IsNumeric passes.
                                                            If Not IsNumeric(SpecificParamCheck) Then 'For now, the only time the program accepts a non-delimited number as a signed integer is if it is also a regular integer.
                                                                ErrorText = ErrorText & "Input " & CmdNum + 1 & " For Command " & CommandGuess & " On Line " & LineNumber.ToString & " should be a Signed Integer." & Environment.NewLine
                                                                GoodParam = False
                                                            End If
                                                        ElseIf SpecificParamText.StartsWith("r") And Not SpecificParamCheck.StartsWith("r") Then
                                                            GoodParam = False
                                                            ErrorText = ErrorText & "Input " & CmdNum + 1 & " For Command " & CommandGuess & " On Line " & LineNumber.ToString & " should be a Byte Array." & Environment.NewLine
                                                        End If
                                                        If GoodParam = True Then
                                                            If SpecificParamCheck.StartsWith("x") Or SpecificParamCheck.StartsWith("r") Then
                                                                ' Once "x" and "r" are removed, the digits must
                                                                ' parse as a 32-bit hex Integer, so more than eight
                                                                ' digits fail. Example: "x1F" becomes "1F" and
                                                                ' passes.
                                                                If SpecificParamCheck.Contains("x") Then
                                                                    SpecificParamCheck = SpecificParamCheck.Replace("x", "")
                                                                End If
                                                                If SpecificParamCheck.Contains("r") Then
                                                                    SpecificParamCheck = SpecificParamCheck.Replace("r", "")
                                                                End If
                                                                Dim AddReturnValue As Integer
                                                                If Not Integer.TryParse(SpecificParamCheck, System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, AddReturnValue) Then
                                                                    ErrorText = ErrorText & "Input " & CmdNum + 1 & " For Command " & CommandGuess & " On Line " & LineNumber.ToString & " Is Not a Hexadecimal (0-F) Numerical Value." & Environment.NewLine
                                                                End If
                                                            Else
                                                                If SpecificParamCheck.Contains("+") Then
                                                                    SpecificParamCheck.Replace("+", "")
                                                                End If
                                                                If SpecificParamCheck.Contains("-") Then
                                                                    SpecificParamCheck.Replace("-", "")
                                                                End If
                                                                ' IsNumeric accepts a leading "+" or "-", so signed
                                                                ' values pass as written.
                                                                If Not IsNumeric(SpecificParamCheck) Then
                                                                    ErrorText = ErrorText & "Input " & CmdNum + 1 & " For Command " & CommandGuess & " On Line " & LineNumber.ToString & " Is Not a Decimal (0-9) Numerical Value." & Environment.NewLine
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' A line with no commas passes here unless the
                                            ' template has several parameters.
                                            If Not ParamText = "" And ParamText.Contains(",") Then 'Watch out for message commands, as they break that!
                                                ErrorText = ErrorText & "Command " & CommandGuess & " On Line " & LineNumber.ToString & " lacks parameters." & Environment.NewLine
                                            End If
                                            ' EventFinished is set only by a name-matched
                                            ' "EventEnd()" whose parameter text has no comma. The
                                            ' next checked line then ends the loop.
                                            If CommandGuess = "EventEnd()" Then
                                                EventFinished = True 'The Event is done.
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' This error is reported only when the instruction list folder
                                ' exists.
                                ErrorText = ErrorText & "Incomplete Or Invalid Event Instruction On Line" & LineNumber.ToString & "." & vbNewLine
                            End If

                        End If
                    End If
                Else
                    LineText = ""
                    ' Lines after EventEnd(), such as message text, are never validated.
                    Exit For
                End If
            End If
            LineText = ""
            LineNumber = LineNumber + 1
        Next
        If Not ErrorText = "" Then
            If Not EventTitle = "" Then
                ' The heading names the file and folder only when EventTitle is given.
                ErrorText = "The following errors apply to Event File " & EventTitle & " in folder " & Directory & ":" & Environment.NewLine &
                ErrorText
            End If
            MsgBox(ErrorText, , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged 'This checks if text was changed in RichTextBox1
        ' Programmatic Text changes land here too, so loads, the Offset edit in CompileSingle and
        ' replaces set SavePrompt just as typing does. FirstLoad is still True while Form1_Load
        ' sets the template, so the startup template never sets it.
        If Not FirstLoad Then
            SavePrompt = True
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click 'This loads EVSP 2.0 - Event Instruction Viewer
        If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe") Then
            ' The Integer 0 is converted to the string "0" and passed as the command-line
            ' argument.
            Process.Start(AppDomain.CurrentDomain.BaseDirectory & "Resources/EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe", 0)
        Else
            MsgBox("EasyVent Editor Super Perfect 2.0 - Event Instruction Viewer.exe is missing! Cannot launch!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click 'This loads EVSP 2.0 - Camera Generator
        If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\EasyVent Editor Super Perfect 2.0 - Camera Generator.exe") Then
            Process.Start(AppDomain.CurrentDomain.BaseDirectory & "Resources/EasyVent Editor Super Perfect 2.0 - Camera Generator.exe", 0)
        Else
            MsgBox("EasyVent Editor Super Perfect 2.0 - Camera Generator.exe is missing! Cannot launch!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click 'This loads EVSP 2.0 - Map Viewer
        If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\EasyVent Editor Super Perfect 2.0 - Map Viewer.exe") Then
            Process.Start(AppDomain.CurrentDomain.BaseDirectory & "Resources/EasyVent Editor Super Perfect 2.0 - Map Viewer.exe", 0)
        Else
            MsgBox("EasyVent Editor Super Perfect 2.0 - Map Viewer.exe is missing! Cannot launch!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click 'This loads EVSP 2.0 - SpriteMove Generator
        If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\EasyVent Editor Super Perfect 2.0 - SpriteMove Generator.exe") Then
            Process.Start(AppDomain.CurrentDomain.BaseDirectory & "Resources/EasyVent Editor Super Perfect 2.0 - SpriteMove Generator.exe", 0)
        Else
            MsgBox("EasyVent Editor Super Perfect 2.0 - SpriteMove Generator.exe is missing! Cannot launch!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click 'This loads EVSP 2.0 - Batch Offset Writer
        If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\EasyVent Editor Super Perfect 2.0 - Batch Offset Writer.exe") Then
            Process.Start(AppDomain.CurrentDomain.BaseDirectory & "Resources/EasyVent Editor Super Perfect 2.0 - Batch Offset Writer.exe", 0)
        Else
            MsgBox("EasyVent Editor Super Perfect 2.0 - Batch Offset Writer.exe is missing! Cannot launch!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click 'This compiles an Event
        Dim Answer As Integer = 0
        If FirstLoad Then
            ' As in Button3_Click, with FirstLoad True the compile runs without a prompt.
            Answer = DialogResult.No 'This triggers when the default template is loaded when the GUI is loaded.
        ElseIf SavePrompt Then
            Answer = MessageBox.Show("Save Event before Compiling?", "EasyVent Editor Super Perfect 2.0 by PelriLio", MessageBoxButtons.YesNoCancel)
        End If
        If Answer = DialogResult.Cancel Then
        ElseIf Answer = DialogResult.Yes Then
            LoadAfterSave = False
            CompileAfterSave = True
            SaveEvent() 'This sets up the Save settings so the User is brought to Form2 to save.
        Else
            'This sets all save variables to false to ensure they are consistent.
            CompileAfterSave = False
            ' Once FirstLoad is cleared, any later change to the text, including the Offset edit
            ' in CompileSingle, sets SavePrompt.
            FirstLoad = False
            SavePrompt = False
            LoadAfterSave = False
            CompileAfterSave = False
            CompileSingle()

        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged 'This checks if the PSP checkbox is changed
        ' Reverting the box below raises this handler again. PSPCheck is still True then, so the
        ' nested call only clears the flag and leaves CONFIG.INI alone.
        If Not PSPCheck Then
            PSPCheck = True
            Dim FileProblem As Boolean = False
            If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") Then
                If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI") Then
                    My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI",
                                                FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                Else
                    FileProblem = True
                End If
            End If
            If Not FileProblem Then
                Dim ConfigReader As New IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") 'This line establishes the stream reader to read the contents of CONFIG.INI
                Dim ConfigText As String = ConfigReader.ReadToEnd() 'This reads all of CONFIG.INI
                ConfigReader.Close() 'This closes the stream reader with nothing written to it
                If CheckBox2.Checked Then
                    If ConfigText.Contains("PSP=0") Then
                        ' Replace changes every "PSP=0" in the file, not just the first.
                        ConfigText = ConfigText.Replace("PSP=0", "PSP=1")
                    End If
                Else
                    If ConfigText.Contains("PSP=1") Then
                        ConfigText = ConfigText.Replace("PSP=1", "PSP=0")
                    End If
                End If
                'From this point on, the CONFIG is updated to the current PSP mode.
                Dim ConfigWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
                ConfigWriter.Write(ConfigText)
                ConfigWriter.Close()
                Dim MainConfigWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI")
                MainConfigWriter.Write(ConfigText)
                MainConfigWriter.Close()
                PSPCheck = False 'This line is added to ensure the CONFIG.INI is not interrupted by the PSP check boolean changes by code.
            Else
                ' The box is set back to its previous state so it matches the unchanged
                ' CONFIG.INI.
                If CheckBox2.Checked Then
                    CheckBox2.Checked = False
                Else
                    CheckBox2.Checked = True
                End If
                MsgBox("Cannot change to/from War of the Lions Mode because CONFIG.INI is missing!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        Else
            PSPCheck = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged 'This checks if the Compile to Save State checkbox is turned on.
        ' SaveStateChange is set False just before code reverts the box. The resulting nested call
        ' lands in the Else, consumes the flag by setting it True, and does nothing else.
        If SaveStateChange Then
            ' Changes are ignored while SaveStateOpen is True, which covers Form6 being open and
            ' Form1_Load applying the startup state.
            If Not SaveStateOpen And Not SaveStateCheck Then
                If CheckBox1.Checked Then
                    ' Checking the box only opens Form6; CONFIG.INI is not touched here.
                    CompileSaveState()
                Else
                    If Not SaveStateCheck Then
                        SaveStateCheck = True
                        Dim FileProblem As Boolean = False
                        If Not IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") Then
                            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI") Then
                                My.Computer.FileSystem.CopyFile(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI", AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI",
                                                    FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                            Else
                                SaveStateChange = False
                                FileProblem = True
                            End If
                        End If
                        If Not FileProblem Then
                            ' With no save state loaded, unchecking writes nothing.
                            If Not SaveStateLoaded = "" Then
                                Dim ConfigReader As New IO.StreamReader(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI") 'This line establishes the stream reader to read the contents of CONFIG.INI
                                Dim ConfigText As String = ConfigReader.ReadToEnd() 'This reads all of CONFIG.INI
                                ConfigReader.Close() 'This closes the stream reader with nothing written to it
                                ' Both the current TESTEVT name and some Offset entry must be
                                ' present. Otherwise the box is forced back to checked and
                                ' CONFIG.INI is left unchanged.
                                If ConfigText.Contains("TESTEVT='" & SaveStateLoaded & "'") And ConfigText.Contains("Offset='") Then
                                    ' 'TEST.EVT' is the value Form1_Load reads as save-state mode
                                    ' off.
                                    ConfigText = ConfigText.Replace("TESTEVT='" & SaveStateLoaded & "'", "TESTEVT='TEST.EVT'")
                                    SaveStateLoaded = ""
                                    If ConfigText.Contains("Offset='0004A96C'") And Not ConfigText.Contains("//Offset='") Then
                                        ' Gives the swap below a commented entry to uncomment when
                                        ' only the 0004A96C entry exists.
                                        ConfigText = ConfigText.Insert(ConfigText.IndexOf("Offset='") - 1, "//Offset='00002000'" & vbNewLine)
                                        OffsetSetting = "//Offset='00002000'"
                                        'This protects the CONFIG from accidentally being broken.
                                    End If
                                    ' Swaps the active offset: the stored entry is uncommented and
                                    ' the 0004A96C entry is commented. Example: OffsetSetting
                                    ' "//Offset='00004000'" makes "Offset='00004000'" active, and
                                    ' "Offset='0004A96C'" becomes "//Offset='0004A96C'".
                                    ConfigText = ConfigText.Replace(OffsetSetting, OffsetSetting.Replace("//", ""))
                                    ConfigText = ConfigText.Replace("Offset='0004A96C'", "//Offset='0004A96C'")
                                    ' Keeps OffsetSetting equal to the entry that is now
                                    ' uncommented in the written file.
                                    OffsetSetting = OffsetSetting.Replace("//", "")
                                    Dim ConfigWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\Resources\CONFIG.INI")
                                    ConfigWriter.Write(ConfigText)
                                    ConfigWriter.Close()
                                    Dim MainConfigWriter As New IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "\CONFIG.INI")
                                    MainConfigWriter.Write(ConfigText)
                                    MainConfigWriter.Close()
                                    'From this point on, the CONFIG is updated to the current SaveState mode.
                                Else
                                    ' The nested call raised by the next line is consumed through
                                    ' SaveStateChange.
                                    SaveStateChange = False
                                    CheckBox1.Checked = True
                                    MsgBox("Error with CONFIG.INI, cannot alter SaveState Editing Mode.", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
                                End If
                            End If
                            SaveStateCheck = False 'This line is added to ensure the CONFIG.INI is not interrupted by the SaveState check boolean changes by code.
                        Else
                            ' The revert below raises this handler again. With SaveStateChange
                            ' False, that call only resets the flag.
                            SaveStateChange = False
                            If CheckBox1.Checked Then
                                CheckBox1.Checked = False
                            Else
                                CheckBox1.Checked = True
                            End If
                            MsgBox("Cannot change to/from Compile to SaveState Mode because CONFIG.INI is missing!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
                            SaveStateCheck = False
                        End If
                    Else
                        SaveStateCheck = False 'This line is added to ensure the CONFIG.INI is not interrupted by the SaveState check boolean changes by code.
                    End If
                End If
            End If
        Else
            SaveStateChange = True
        End If
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click 'This initiates the Decompiler
        DecompileTEST()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click 'This Compiles a Directory
        CompileDirectory()
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed 'This closes all Forms fully when Form1 is closed instead of just the form triggered
        ' Closing the default instances ends the helper forms together with Form1.
        Form2.Close()
        Form3.Close()
        Form4.Close()
        Form5.Close()
        Form6.Close()
        Form7.Close()
        Form8.Close()
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown 'We add keyboard shortcuts, making up stuff as we go along.
        ' KeyPreview is True in the designer, so these keys reach the form before RichTextBox1.
        If e.KeyCode = Keys.F1 Then 'This line opens the readme.
            ' BaseDirectory already ends with a separator, so none is added here. Windows accepts
            ' the extra "\" in the other paths.
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "README.txt") Then
                Form8.Show()
                Form8.Focus()
            Else
                MsgBox("README not found!  Sorry!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
            End If
        ElseIf e.KeyCode = Keys.F3 Then 'This simply makes the Form7 appear when f3 is pressed to speed up the searching process.
            ' With no stored search term, F3 opens Form7; otherwise it repeats the last search
            ' from StartSearch.
            If TextToFind = "" Then
                If Not OpenSearch Then
                    OpenSearch = True
                    Form7.Show()
                End If
                Form7.Focus()
            Else
                SearchText(StartSearch, EndSearch, True, CaseMemory)
            End If
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F4 Then 'If all else fails, adding an Exit prompt with F4.
            If MsgBox("Are you sure you want to close EasyVent Editor Super Perfect 2.0?", MsgBoxStyle.YesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
                Close()
            End If
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F5 Then 'This function refresh the Event Directory and Events by pressing single keys.
            Button1.PerformClick()
            Button2.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then
            If e.KeyCode.ToString() = "A" OrElse e.KeyCode.ToString() = "a" Then
                'This code makes it so that pressing ctrl + a selects all the text.  DOES NOT MATTER CAPS LOCK OR NOT.
                RichTextBox1.SelectAll()
                e.Handled = True
            ElseIf e.KeyCode.ToString() = "F" OrElse e.KeyCode.ToString() = "f" Then
                If Not OpenSearch Then
                    OpenSearch = True
                    Form7.Show()
                End If
                Form7.Focus()
                e.Handled = True
                e.SuppressKeyPress = True 'This allows the user to press ctrl-f to launch the Find and Replace function.
            ElseIf e.KeyCode.ToString() = "O" OrElse e.KeyCode.ToString() = "o" Then
                'This call opens the selected event without the need or hassle of moving the mouse.
                Button3.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "S" OrElse e.KeyCode.ToString() = "s" Then
                'This call saves the Event from the editor window.
                Button4.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "D" OrElse e.KeyCode.ToString() = "d" Then
                'This call loads the decompiler GUI without the hassle or the move of the mouse
                Button12.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "E" OrElse e.KeyCode.ToString() = "e" Then
                'This call compiles the Event in the Editor Window.
                Button5.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "R" OrElse e.KeyCode.ToString() = "r" Then
                'This call refreshes the folders so users can see new files immediately added to the Event Directory with minimal button input.
                Button1.PerformClick()
                Button2.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "N" OrElse e.KeyCode.ToString() = "n" Then
                'This call launches EVSP 2.0 - Camera Generator.exe with no mouse hassle or mouse move.
                Button9.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "G" OrElse e.KeyCode.ToString() = "g" Then
                'This call launches EVSP 2.0 - SpriteMove Generator.exe with no mouse hassle or mouse move.
                Button8.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "B" OrElse e.KeyCode.ToString() = "b" Then
                'This call launches EVSP 2.0 - Batch Offset Writer.exe with no mouse hassle or mouse move.
                Button10.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "P" OrElse e.KeyCode.ToString() = "p" Then
                'This call compiles the entire Directory
                Button11.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "M" OrElse e.KeyCode.ToString() = "m" Then
                'This call launches EVSP 2.0 - Map Viewer.exe with no mouse hassle or mouse move.
                Button7.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "I" OrElse e.KeyCode.ToString() = "i" Then
                'This call launches EVSP 2.0 - Event Instruction Viewer.exe with no mouse hassle or mouse move.
                Button6.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "T" OrElse e.KeyCode.ToString() = "t" Then
                'This call toggles the Compile to SaveState mode switch.
                If CheckBox1.Checked Then
                    ' Toggling raises CheckBox1_CheckedChanged: turning the box on opens Form6,
                    ' and turning it off may rewrite CONFIG.INI.
                    CheckBox1.Checked = False
                Else
                    CheckBox1.Checked = True
                End If
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "W" OrElse e.KeyCode.ToString() = "w" Then
                'This call toggles the War of the Lions mode switch.
                If CheckBox2.Checked Then
                    ' Raises CheckBox2_CheckedChanged, which rewrites the PSP entry in both
                    ' CONFIG.INI copies.
                    CheckBox2.Checked = False
                Else
                    CheckBox2.Checked = True
                End If
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString() = "L" OrElse e.KeyCode.ToString() = "l" Then
                'This call lets the user close the program after a confirmation.
                If MsgBox("Are you sure you want to close EasyVent Editor Super Perfect 2.0?", MsgBoxStyle.YesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
                    Close()
                End If
                e.Handled = True
                e.SuppressKeyPress = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Searches RichTextBox1 for TextToFind from StartPosition to the end. Finding = 1 selects the
    ''' hit; Replacing = 1 replaces it. Returns the hit index, -1 when nothing is found, or 0 after
    ''' a wrap-around.
    ''' </summary>
    Public Function SearchText(Optional ByVal StartPosition As Integer = 0, Optional ByVal EndPosition As Integer = 0,
                               Optional ByVal HighlightText As Boolean = True, Optional ByVal MatchCase As Boolean = False) As Integer
        Dim StringLocator As Integer 'StringLocator is used to determine where the Search Text is within the document.
        Dim EvaluationText As String = RichTextBox1.Text
        ' The EndPosition argument is always replaced by the text length, so a search always runs
        ' to the end.
        EndPosition = EvaluationText.Length
        ' A start past the end, left from a longer text, searches nothing and reaches the end.
        If StartPosition > EndPosition Then StartPosition = EndPosition
        If EndPosition < 1 Then
            If Not MatchCase Then
                ' The stored TextToFind itself is lowered, so later calls and the selection length
                ' use the lowered term.
                TextToFind = TextToFind.ToLower()
                EvaluationText = RichTextBox1.Text.ToLower()
                ' IndexOf takes a count, here the characters from StartPosition to the end.
                StringLocator = EvaluationText.IndexOf(TextToFind, StartPosition, EndPosition - StartPosition)
            Else
                StringLocator = RichTextBox1.Text.IndexOf(TextToFind, StartPosition, EndPosition - StartPosition)
            End If
        Else
            If Not MatchCase Then
                TextToFind = TextToFind.ToLower()
                EvaluationText = RichTextBox1.Text.ToLower()
                StringLocator = EvaluationText.IndexOf(TextToFind, StartPosition, EndPosition - StartPosition)

            Else
                StringLocator = RichTextBox1.Text.IndexOf(TextToFind, StartPosition, EndPosition - StartPosition)

            End If
        End If
        ' When neither Finding nor Replacing is 1, even a hit falls through to the end-of-text
        ' block.
        If StringLocator > -1 And Finding = 1 Then 'This is true when the End of the Search Text position is found in RichTextBox1
            If HighlightText Then
                RichTextBox1.Focus() 'Focuses the text on the RichTextBox1 so there is no highlighting on TextBox1 when Found.
                RichTextBox1.SelectionStart = StringLocator 'Sets the beginning of the Search Text as the selection point for the highlight
                RichTextBox1.SelectionLength = TextToFind.Length 'Sets the length of searchText as the selection length
            End If
        ElseIf StringLocator > -1 And Replacing = 1 Then 'This is true when the End of the Search Text position is found in RichTextBox1
            EvaluationText = RichTextBox1.Text 'This Line obtains the text in the RichTextBox1
            ' Example: "abc" found at 10 and replaced by "xy" removes 3 characters at 10 and
            ' inserts 2 there. The selection then covers the 2 new characters.
            EvaluationText = EvaluationText.Remove(StringLocator, TextToFind.Length) 'This line deletes the word
            EvaluationText = EvaluationText.Insert(StringLocator, TextToReplace) 'This line inserts the new life into RichTextBox1
            RichTextBox1.Text = EvaluationText 'This puts the modified text back in the editor.
            RichTextBox1.Select(StringLocator, 0) 'Focuses the text on the RichTextBox1 so there is no highlighting on TextBox1 when Found.
            RichTextBox1.Focus() 'Focuses the text on the RichTextBox1 so there is no highlighting on TextBox1 when Found.
            RichTextBox1.SelectionStart = StringLocator 'Sets the beginning of the Search Text as the selection point for the highlight
            RichTextBox1.SelectionLength = TextToReplace.Length 'Sets the length of searchText as the selection length
        Else
            'This Block is triggered by both find and replace button clicks.
            If SearchLoopCheck = 0 AndAlso MsgBox("You reached the end of your Event! Return to the beginning and continue your Find/Replace?", MsgBoxStyle.YesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
                EvaluationText = RichTextBox1.Text 'This is to get the new length of the document.
                SearchLoopCheck = 1
                SearchText(0, EvaluationText.Length, True, Form7.CheckBox1.Checked)
                ' Returns 0, not the inner call's result; the inner call has already set
                ' StartSearch.
                Exit Function
            Else
                ' When the end is reached a second time, the message is shown and StartSearch is
                ' left unchanged.
                If SearchLoopCheck = 1 Then 'This ensures that this is only triggered once.
                    MsgBox("No more entries for your Search target in your editing window!", , "EasyVent Editor Super Perfect 2.0 by PelriLio")
                    Exit Function
                End If
            End If
        End If
        'This change ensures a future find Starts BELOW last found text.
        StartSearch = StringLocator + 1
        Return StringLocator
    End Function

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        RichTextBox1.Cut()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        RichTextBox1.Copy()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        RichTextBox1.Paste()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        RichTextBox1.SelectAll()
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        RichTextBox1.Undo()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        RichTextBox1.Redo()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click 'This closes the program after the same confirmation as Ctrl+L.
        If MsgBox("Are you sure you want to close EasyVent Editor Super Perfect 2.0?", MsgBoxStyle.YesNo, "EasyVent Editor Super Perfect 2.0 by PelriLio") = MsgBoxResult.Yes Then
            Close()
        End If
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        If Not OpenSearch Then
            OpenSearch = True
            Form7.Show()
        End If
        Form7.Focus()
    End Sub
End Class
