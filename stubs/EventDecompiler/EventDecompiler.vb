' Stand-in for Event_Decompiler_2.04.exe, the event decompiler that the hub runs from Resources. The
' real program is not part of this repo and can't be had. Working in the app root, the folder
' above its own, it writes each event of TEST.EVT that is not all zero bytes into
' Resources\PSX Events\ as NNN.txt, decoded with the templates of the instruction list.
Module EventDecompiler
    Sub Main()
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
        Dim EventSize As Integer = &H2000
        If IO.File.ReadAllText(IO.Path.Combine("Resources", "CONFIG.INI")).Contains("PSP=1") Then EventSize = &H2800
        ' The first line of "NNN Name.txt" is the template of the decimal opcode NNN.
        Dim Templates As New Dictionary(Of Integer, String)
        For Each InstructionFile As String In IO.Directory.GetFiles(IO.Path.Combine("Resources", "Source Files", "Event Instruction List"), "*.txt")
            Dim Code As Integer
            If Integer.TryParse(IO.Path.GetFileName(InstructionFile).Remove(3), Code) Then Templates(Code) = IO.File.ReadLines(InstructionFile).First().Replace(" ", "")
        Next
        Dim Data As Byte() = IO.File.ReadAllBytes("TEST.EVT")
        Dim OutputFolder As String = IO.Path.Combine("Resources", "PSX Events")
        IO.Directory.CreateDirectory(OutputFolder)
        For EventStart As Integer = 0 To Data.Length - 1 Step EventSize
            Dim EventStop As Integer = Math.Min(EventStart + EventSize, Data.Length)
            If Not Data.Skip(EventStart).Take(EventStop - EventStart).Any(Function(Value) Value <> 0) Then Continue For
            Dim EventText As New Text.StringBuilder("Offset(x" & EventStart.ToString("X8") & ")" & vbCrLf)
            Dim Position As Integer = EventStart
            Do While Position < EventStop
                Dim Code As Integer = Data(Position)
                Dim Params As String() = {}
                If Templates.ContainsKey(Code) Then Params = Templates(Code).Split("("c, ")"c)(1).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                ' x and r take one byte for two digits; a signed + or - value takes two bytes.
                Dim Widths As Integer() = Params.Select(Function(Param) If(Param.StartsWith("x") Or Param.StartsWith("r"), Param.Length \ 2, 2)).ToArray()
                If Not Templates.ContainsKey(Code) OrElse Position + 1 + Widths.Sum() > EventStop Then
                    EventText.Append("{" & Code.ToString("x2") & "}()" & vbCrLf)
                    Exit Do
                End If
                Position += 1
                Dim Values As New List(Of String)
                For Index As Integer = 0 To Params.Length - 1
                    Dim ParamBytes As Byte() = Data.Skip(Position).Take(Widths(Index)).ToArray()
                    Position += Widths(Index)
                    If Params(Index).StartsWith("x") Then
                        Values.Add("x" & String.Concat(ParamBytes.Reverse().Select(Function(Value) Value.ToString("X2"))))
                    ElseIf Params(Index).StartsWith("r") Then
                        Values.Add("r" & String.Concat(ParamBytes.Select(Function(Value) Value.ToString("X2"))))
                    Else
                        Dim Signed As Integer = BitConverter.ToInt16(ParamBytes, 0)
                        Values.Add(If(Signed < 0, "-", "+") & Math.Abs(Signed).ToString().PadLeft(Params(Index).Length - 1, "0"c))
                    End If
                Next
                Dim Name As String = Templates(Code).Remove(Templates(Code).IndexOf("("))
                EventText.Append(Name & "(" & String.Join(",", Values) & ")" & vbCrLf)
                If Name = "EventEnd" Then Exit Do
            Loop
            IO.File.WriteAllText(IO.Path.Combine(OutputFolder, (EventStart \ EventSize).ToString("000") & ".txt"), EventText.ToString())
        Next
    End Sub
End Module
