''' <summary>
''' Find and Replace for Form1's editor. The search state lives in Form1 (StartSearch to
''' OpenSearch), so F3 in Form1 can repeat the last search after this window is closed.
''' </summary>
Public Class Form7
    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = Form1.TextToFind
        CheckBox1.Checked = Form1.CaseMemory
        CheckBox2.Checked = Form1.CloseMemory
        CheckBox3.Checked = Form1.ReplaceMemory
        Button3.Enabled = Form1.ReplaceMemory
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Form1.CaseMemory = CheckBox1.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Form1.CloseMemory = CheckBox2.Checked
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Form1.ReplaceMemory = CheckBox3.Checked
        Button3.Enabled = CheckBox3.Checked
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.TextToFind = TextBox1.Text
        Form1.Finding = 1
        Form1.Replacing = 0
        FindOrReplace()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form1.TextToFind = TextBox1.Text
        Form1.TextToReplace = TextBox2.Text
        Form1.Finding = 0
        Form1.Replacing = 1
        FindOrReplace()
    End Sub

    ''' <summary>
    ''' Runs one search from Form1.StartSearch and closes this window after a hit when Close After
    ''' Find is checked.
    ''' </summary>
    Private Sub FindOrReplace()
        Form1.SearchLoopCheck = 0
        If Form1.SearchText(Form1.StartSearch, Form1.EndSearch, True, CheckBox1.Checked) > -1 And CheckBox2.Checked Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces every occurrence once, from the start. The search goes on after each inserted text,
    ''' so a replacement that holds the text to find is not replaced again.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form1.TextToFind = TextBox1.Text
        Form1.TextToReplace = TextBox2.Text
        Dim Comparison As StringComparison = StringComparison.OrdinalIgnoreCase
        If CheckBox1.Checked Then Comparison = StringComparison.Ordinal
        Dim EventText As String = Form1.RichTextBox1.Text
        Dim Position As Integer = EventText.IndexOf(TextBox1.Text, Comparison)
        Do While Position > -1 And TextBox1.Text <> ""
            EventText = EventText.Remove(Position, TextBox1.Text.Length).Insert(Position, TextBox2.Text)
            Position = EventText.IndexOf(TextBox1.Text, Position + TextBox2.Text.Length, Comparison)
        Loop
        Form1.RichTextBox1.Text = EventText
        Form1.StartSearch = 0
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Form7_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.OpenSearch = False
    End Sub
End Class
