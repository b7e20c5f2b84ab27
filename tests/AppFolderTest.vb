<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test. The programs read and write beside their BaseDirectory (this test folder,
''' which stands for the app root) and their working directory, so each test starts from a fresh
''' app folder there and ends with every form closed and every default instance dropped.
''' </summary>
Public MustInherit Class AppFolderTest
    Implements IDisposable

    Protected Shared ReadOnly Root As String = AppDomain.CurrentDomain.BaseDirectory
    Protected Const DefaultConfig As String = "PSP=0" & vbCrLf & "TESTEVT='TEST.EVT'" & vbCrLf & "Offset='00002000'" & vbCrLf & "MultiCompile=0" & vbCrLf

    Protected Sub New()
        For Each Folder As String In {"Event Directories", ".EVT Directory", "Resources/PSX Events", "Work"}
            If IO.Directory.Exists(AppPath(Folder)) Then IO.Directory.Delete(AppPath(Folder), True)
        Next
        For Each Leftover As String In {"CONFIG.INI", "TEST.EVT", "Resources/TEST.EVT", "Resources/event.txt", "README.txt", "slot1.sav"}
            IO.File.Delete(AppPath(Leftover))
        Next
        IO.Directory.CreateDirectory(AppPath("Event Directories"))
        IO.Directory.CreateDirectory(AppPath(".EVT Directory"))
        IO.File.WriteAllText(AppPath("Resources/CONFIG.INI"), DefaultConfig)
        IO.Directory.SetCurrentDirectory(Root)
    End Sub

    Protected Shared Function AppPath(ByVal Name As String) As String
        Return IO.Path.Combine(Root, Name)
    End Function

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
