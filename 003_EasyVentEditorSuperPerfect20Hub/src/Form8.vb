''' <summary>
''' Shows README.txt from the program folder, read-only. Callers open it only when the file exists.
''' </summary>
Public Class Form8
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RichTextBox1.Text = IO.File.ReadAllText(AppDomain.CurrentDomain.BaseDirectory & "README.txt")
    End Sub
End Class
