' Shows plain-text help for event instructions, kept as one .txt file per instruction in a folder
' beside the executable. Loading and the refresh button both fill the drop-down from the .txt
' names in "Source Files\Event Instruction List". If that folder is missing, they use the same
' path under "Resources". Picking a name rebuilds the file path from it and shows the text, trying
' the two folders in the same order. Keyboard shortcuts reuse the refresh and close actions, and
' two menu items copy or select the shown text.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Turns the chosen name back into a file path: for "Move" it tries BaseDirectory plus "Source
    ''' Files\Event Instruction List\Move.txt", then the same name under "Resources", and shows a
    ''' not-found message if neither exists.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim HelpFileString As String = AppDomain.CurrentDomain.BaseDirectory + "Source Files\Event Instruction List\" + ComboBox1.SelectedItem.ToString + ".txt"
        If File.Exists(HelpFileString) Then
            ' The whole file replaces the box's text, so nothing from an earlier selection
            ' remains.
            Dim SR As New StreamReader(HelpFileString)
            RichTextBox1.Text = SR.ReadToEnd
            SR.Close()
        Else
            Dim HelpFileStringAlt As String = AppDomain.CurrentDomain.BaseDirectory + "Resources\Source Files\Event Instruction List\" + ComboBox1.SelectedItem.ToString + ".txt"
            If File.Exists(HelpFileStringAlt) Then
                Dim SR As New StreamReader(HelpFileStringAlt)
                RichTextBox1.Text = SR.ReadToEnd
                SR.Close()
            Else
                RichTextBox1.Text = "Help File Not Found!"
            End If
        End If
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first keeps names from piling up when the list is filled again.
        ComboBox1.Items.Clear()
        Dim scandirectory As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory + "Source Files\Event Instruction List\")
        ' The primary folder wins whenever it exists, even if it holds no .txt files; the
        ' "Resources" copy is scanned only when the primary folder is absent.
        If Directory.Exists(scandirectory.ToString) Then
            Dim files() As FileInfo = scandirectory.GetFiles("*.txt")
            Dim file As FileInfo
            For Each file In files
                ' The extension is dropped whatever its case, so "Move.txt" becomes "Move", which
                ' the selection handler turns back into the same path.
                Dim InstructionName = Path.GetFileNameWithoutExtension(file.Name)
                ' The size table sits in the same folder but is kept out of the list, so it cannot
                ' be picked as an instruction.
                If Not InstructionName = "XXX Event Instruction Size Table" Then
                    ComboBox1.Items.Add(InstructionName)
                End If
            Next
            ' The prompt is set only once a folder was found, and it replaces any help text still
            ' on screen.
            RichTextBox1.Text = "Choose an Event Instruction from the Dropdown Menu and any existing Help Information for it will be displayed here."
        Else
            Dim scandirectoryalt As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory + "Resources\Source Files\Event Instruction List\")
            If Directory.Exists(scandirectoryalt.ToString) Then
                Dim files() As FileInfo = scandirectoryalt.GetFiles("*.txt")
                Dim file As FileInfo
                For Each file In files
                    Dim InstructionName = Path.GetFileNameWithoutExtension(file.Name)
                    If Not InstructionName = "XXX Event Instruction Size Table" Then
                        ComboBox1.Items.Add(InstructionName)
                    End If
                Next
                RichTextBox1.Text = "Choose an Event Instruction from the Dropdown Menu and any existing Help Information for it will be displayed here."
            Else
                ' With neither folder present the list stays empty and this message is all that is
                ' shown.
                RichTextBox1.Text = "No Event Instruction Data was Found."
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the load scan so that files added or removed since start-up show up, and the clear
    ''' at the top drops the old names.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ComboBox1.Items.Clear()
        Dim scandirectory As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory + "Source Files\Event Instruction List\")
        If Directory.Exists(scandirectory.ToString) Then
            Dim files() As FileInfo = scandirectory.GetFiles("*.txt")
            Dim file As FileInfo
            For Each file In files
                Dim InstructionName = Path.GetFileNameWithoutExtension(file.Name)
                If Not InstructionName = "XXX Event Instruction Size Table" Then
                    ComboBox1.Items.Add(InstructionName)
                End If
            Next
            RichTextBox1.Text = "Choose an Event Instruction from the Dropdown Menu and any existing Help Information for it will be displayed here."
        Else
            Dim scandirectoryalt As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory + "Resources\Source Files\Event Instruction List\")
            If Directory.Exists(scandirectoryalt.ToString) Then
                Dim files() As FileInfo = scandirectoryalt.GetFiles("*.txt")
                Dim file As FileInfo
                For Each file In files
                    Dim InstructionName = Path.GetFileNameWithoutExtension(file.Name)
                    If Not InstructionName = "XXX Event Instruction Size Table" Then
                        ComboBox1.Items.Add(InstructionName)
                    End If
                Next
                RichTextBox1.Text = "Choose an Event Instruction from the Dropdown Menu and any existing Help Information for it will be displayed here."
            Else
                RichTextBox1.Text = "No Event Instruction Data was Found."
            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F4 closes the form, and F5 refreshes the list by raising the button's click, so both
        ' routes run the same code.
        If e.KeyCode = Keys.F4 Then
            Me.Close()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F5 Then
            Button1.PerformClick()
            e.Handled = True
            ' SuppressKeyPress stops the key from also being passed on as a typed character.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub Form1_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.Modifiers = Keys.Control Then
            ' Letter keys' enum names are single uppercase letters, so only "R" and "L" can match
            ' here. Ctrl+R refreshes like F5, and Ctrl+L closes like F4.
            If e.KeyCode.ToString = "R" OrElse e.KeyCode.ToString = "r" Then
                Button1.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode.ToString = "L" OrElse e.KeyCode.ToString = "l" Then
                Me.Close()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Copies only the current selection; the Select All item below first selects the whole
        ' help text so it can be copied.
        RichTextBox1.Copy()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        RichTextBox1.SelectAll()
    End Sub
End Class
