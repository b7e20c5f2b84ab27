' Stand-in for Event_Compiler_2.01b.exe, the event compiler that the hub runs from Resources. The
' real program is not part of this repo and can't be had. Working in the app root, the folder
' above its own, it compiles Resources\event.txt into the file that CONFIG.INI's TESTEVT names, at
' the event's first Offset line, or at CONFIG.INI's active Offset when the event has none.
Module EventCompiler
    Sub Main()
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
        Dim Target As String = ""
        Dim Offset As Long = -1
        For Each Line As String In IO.File.ReadAllLines(IO.Path.Combine("Resources", "CONFIG.INI"))
            Line = Line.Trim()
            If Line.StartsWith("TESTEVT='") Then Target = Line.Split("'"c)(1)
            If Line.StartsWith("Offset='") And Offset < 0 Then Offset = Convert.ToInt64(Line.Split("'"c)(1), 16)
        Next
        ' An instruction file "NNN Name.txt" gives Name the decimal opcode NNN.
        Dim Opcodes As New Dictionary(Of String, Byte)
        For Each InstructionFile As String In IO.Directory.GetFiles(IO.Path.Combine("Resources", "Source Files", "Event Instruction List"), "*.txt")
            Dim FileName As String = IO.Path.GetFileNameWithoutExtension(InstructionFile)
            Dim Code As Integer
            If FileName.Length > 4 AndAlso Integer.TryParse(FileName.Remove(3), Code) AndAlso Code < 256 Then Opcodes(FileName.Substring(4)) = CByte(Code)
        Next
        Dim Bytes As New List(Of Byte)
        Dim EventOffset As Long = -1
        For Each EventLine As String In IO.File.ReadAllLines(IO.Path.Combine("Resources", "event.txt"))
            Dim Line As String = EventLine.Replace(" ", "").Trim()
            If Line.Contains("//") Then Line = Line.Remove(Line.IndexOf("//"))
            If Line = "" Or Line.StartsWith("Text(x") Or Not Line.Contains("(") Or Not Line.Contains(")") Then Continue For
            Dim Name As String = Line.Remove(Line.IndexOf("("))
            Dim Params As String = Line.Substring(Line.IndexOf("(") + 1, Line.IndexOf(")") - Line.IndexOf("(") - 1)
            If Name = "Offset" Then
                If EventOffset < 0 Then EventOffset = Convert.ToInt64(Params.Substring(1), 16)
                Continue For
            End If
            If Name.StartsWith("{") Then Bytes.Add(Convert.ToByte(Name.Substring(1, 2), 16)) Else Bytes.Add(Opcodes(Name))
            For Each Param As String In Params.Split(","c)
                If Param.StartsWith("x") Or Param.StartsWith("r") Then
                    Dim Digits As String = Param.Substring(1)
                    If Digits.Length Mod 2 = 1 Then Digits = "0" & Digits
                    Dim ParamBytes As New List(Of Byte)
                    For Index As Integer = 0 To Digits.Length - 2 Step 2
                        ParamBytes.Add(Convert.ToByte(Digits.Substring(Index, 2), 16))
                    Next
                    ' x values are little-endian; r byte arrays keep their order.
                    If Param.StartsWith("x") Then ParamBytes.Reverse()
                    Bytes.AddRange(ParamBytes)
                ElseIf Param.StartsWith("+") Or Param.StartsWith("-") Then
                    Dim Value As Short = Short.Parse(Param)
                    Bytes.Add(CByte(Value And &HFF))
                    Bytes.Add(CByte((Value >> 8) And &HFF))
                End If
            Next
            If Name = "EventEnd" Then Exit For
        Next
        If EventOffset >= 0 Then Offset = EventOffset
        Using Output As New IO.FileStream(Target, IO.FileMode.OpenOrCreate)
            Output.Position = Offset
            Output.Write(Bytes.ToArray(), 0, Bytes.Count)
        End Using
    End Sub
End Module
