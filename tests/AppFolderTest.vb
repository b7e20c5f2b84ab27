<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test. The programs read and write beside their BaseDirectory (this test folder,
''' which stands for the app root) and their working directory, so each test starts from a fresh
''' app folder there and ends with every form closed and every default instance dropped.
''' </summary>
Public MustInherit Class AppFolderTest
    Implements IDisposable

    Protected Shared ReadOnly Root As String = BaseWithSeparator()
    Protected Const DefaultConfig As String = "PSP=0" & vbCrLf & "TESTEVT='TEST.EVT'" & vbCrLf & "Offset='00002000'" & vbCrLf & "MultiCompile=0" & vbCrLf

    Protected Sub New()
        For Each Folder As String In {"Event Directories", ".EVT Directory", "Resources/PSX Events", "Work"}
            If IO.Directory.Exists(AppPath(Folder)) Then IO.Directory.Delete(AppPath(Folder), True)
        Next
        For Each Leftover As String In {"CONFIG.INI", "TEST.EVT", "Resources/TEST.EVT", "Resources/event.txt", "README.txt", "slot1.sav", "Resources/Source Files/Event Instruction List/XXX Event Instruction Size Table.txt"}
            IO.File.Delete(AppPath(Leftover))
        Next
        IO.Directory.CreateDirectory(AppPath("Event Directories"))
        IO.Directory.CreateDirectory(AppPath(".EVT Directory"))
        IO.File.WriteAllText(AppPath("Resources/CONFIG.INI"), DefaultConfig)
        IO.Directory.SetCurrentDirectory(Root)
    End Sub

    ''' <summary>An event at 0x4000 (event 2) with one message, and the bytes it compiles to.</summary>
    Protected Const GoodEvent As String = "Offset(x00004000)" & vbCrLf & "DisplayMessage(x10,x00,x0001,x00,x00,x00,+00000,+00000,-00002,x00)" & vbCrLf & "EventEnd()" & vbCrLf
    Protected Shared ReadOnly GoodEventBytes As Byte() = {&H10, &H10, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0, &HFE, &HFF, 0, &HDB}

    ''' <summary>
    ''' A started program's BaseDirectory ends with a separator, and the programs append names straight
    ''' to it. The test runner's app domain has its base without one, so it is given one here.
    ''' </summary>
    Private Shared Function BaseWithSeparator() As String
        Dim Base As String = AppDomain.CurrentDomain.BaseDirectory
        If Not Base.EndsWith(IO.Path.DirectorySeparatorChar) Then
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim Setup As Object = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Flags).GetValue(AppDomain.CurrentDomain)
            GetType(AppDomainSetup).GetField("application_base", Flags).SetValue(Setup, Base & IO.Path.DirectorySeparatorChar)
        End If
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    Protected Shared Function AppPath(ByVal Name As String) As String
        Return IO.Path.Combine(Root, Name)
    End Function

    ''' <summary>Writes an event file into a folder of Event Directories under Under.</summary>
    Protected Shared Sub WriteEvent(ByVal Folder As String, ByVal Name As String, ByVal Text As String, Optional ByVal Under As String = "")
        Dim EventFolder As String = IO.Path.Combine(Root, Under, "Event Directories", Folder)
        IO.Directory.CreateDirectory(EventFolder)
        IO.File.WriteAllText(IO.Path.Combine(EventFolder, Name & ".txt"), Text)
    End Sub

    ''' <summary>Presses and releases Keys on Target as its KeyPreview sees them.</summary>
    Protected Shared Sub Press(ByVal Target As Form, ByVal Keys As Keys)
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(Control).GetMethod("OnKeyDown", Flags).Invoke(Target, {New KeyEventArgs(Keys)})
        GetType(Control).GetMethod("OnKeyUp", Flags).Invoke(Target, {New KeyEventArgs(Keys)})
    End Sub

    ''' <summary>The hub's main window, shown as the program starts it.</summary>
    Protected Shared Function StartHub() As Hub.Form1
        Dim Home As Hub.Form1 = Hub.My.MyProject.Forms.Form1
        Home.Show()
        Return Home
    End Function

    ''' <summary>
    ''' Runs Action while a timer answers the message boxes it shows: a box with only OK gets OK,
    ''' any other the next of Answers. Returns the texts of the boxes in order.
    ''' </summary>
    Protected Shared Function Answering(ByVal Action As Action, ByVal ParamArray Answers As DialogResult()) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Pending As New Queue(Of DialogResult)(Answers)
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Using Ticker As New Timer With {.Interval = 50}
            AddHandler Ticker.Tick,
                Sub()
                    For Each Box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        Dim TextField As Reflection.FieldInfo = Box.GetType().GetField("msgbox_text", Flags)
                        If TextField IsNot Nothing AndAlso Box.Visible AndAlso Box.DialogResult = DialogResult.None Then
                            Texts.Add(CStr(TextField.GetValue(Box)))
                            Dim Buttons As Object = Box.GetType().GetField("msgbox_buttons", Flags).GetValue(Box)
                            If CType(Buttons, MessageBoxButtons) = MessageBoxButtons.OK Then
                                Box.DialogResult = DialogResult.OK
                            Else
                                Box.DialogResult = Pending.Dequeue()
                            End If
                        End If
                    Next
                End Sub
            Ticker.Start()
            Action()
        End Using
        Return Texts
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Open.Dispose()
        Next
        Dim Forms As Object = Hub.My.MyProject.Forms
        For Each DefaultInstance As Reflection.PropertyInfo In Forms.GetType().GetProperties()
            DefaultInstance.SetValue(Forms, Nothing)
        Next
    End Sub
End Class
