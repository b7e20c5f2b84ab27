''' <summary>
''' Drives the hub's search window through the main editor. Each test puts event text in
''' RichTextBox1, opens Form7 with Ctrl+F, and checks the selection or text the search leaves
''' behind. Find, F3, replace and replace-all all act on the hub's text box. Home.StartSearch sets
''' where the next search begins, and end-of-text prompts are answered through Answering.
''' </summary>
Public Class HubSearchTests
    Inherits AppFolderTest

    ''' <summary>
    ''' Returns the project's default Form7 instance, which Ctrl+F is expected to show, so the test
    ''' and the hub work with one shared search window.
    ''' </summary>
    Private Shared Function OpenSearch(ByVal Home As Hub.Form1, ByVal EventText As String) As Hub.Form7
        Home.RichTextBox1.Text = EventText
        Press(Home, Keys.Control Or Keys.F)
        Return Hub.My.MyProject.Forms.Form7
    End Function

    <Fact>
    Public Sub FindSelectsEachHitAndF3RepeatsWithOrWithoutCase()
        Dim Home As Hub.Form1 = StartHub()
        Dim Search As Hub.Form7 = OpenSearch(Home, "Offset abc ABC abc")
        Search.TextBox1.Text = "abc"
        Search.Button1.PerformClick()
        ' In "Offset abc ABC abc" the first abc begins at 7.
        Assert.Equal(7, Home.RichTextBox1.SelectionStart)
        Assert.Equal(3, Home.RichTextBox1.SelectionLength)
        Press(Home, Keys.F3)
        ' F3 then stops at ABC at 11, so with CheckBox1 clear the match ignores case.
        Assert.Equal(11, Home.RichTextBox1.SelectionStart)
        Search.CheckBox1.Checked = True
        Search.TextBox1.Text = "ABC"
        ' With CheckBox1 checked and the start reset to 0, the search for ABC passes over the
        ' lowercase abc at 7.
        Home.StartSearch = 0
        Search.Button1.PerformClick()
        Assert.Equal(11, Home.RichTextBox1.SelectionStart)
        ' There is no further ABC after 11, so F3 raises the end prompt, and answering No leaves
        ' the selection where it was.
        Answering(Sub() Press(Home, Keys.F3), DialogResult.No)
        Assert.Equal(11, Home.RichTextBox1.SelectionStart)
        Search.Button1.PerformClick()
        Home.RichTextBox1.Text = "ABC"
        ' With the text cut down to "ABC", answering Yes wraps the search back to the start.
        Answering(Sub() Press(Home, Keys.F3), DialogResult.Yes)
        Assert.Equal(0, Home.RichTextBox1.SelectionStart)
    End Sub

    <Fact>
    Public Sub ReplaceChangesTheNextHitAndReplaceAllEveryHitOnce()
        Dim Home As Hub.Form1 = StartHub()
        Dim Search As Hub.Form7 = OpenSearch(Home, "ab ab ab")
        ' Button3 starts disabled, and PerformClick does nothing on a disabled button. The
        ' replace-all result further down therefore shows that checking CheckBox3 enabled it.
        Assert.False(Search.Button3.Enabled)
        Search.TextBox1.Text = "ab"
        Search.TextBox2.Text = "xyz"
        Search.Button2.PerformClick()
        Assert.Equal("xyz ab ab", Home.RichTextBox1.Text)
        ' The selection covers the three-letter replacement rather than the two-letter search
        ' text.
        Assert.Equal(3, Home.RichTextBox1.SelectionLength)
        Search.CheckBox3.Checked = True
        Search.TextBox2.Text = "abab"
        Search.Button3.PerformClick()
        ' The replacement itself contains ab, yet each of the two remaining hits is replaced once,
        ' not again inside the new text.
        Assert.Equal("xyz abab abab", Home.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub TheEndOfTextPromptWrapsToTheStartAndClosingAfterFindHidesTheWindow()
        Dim Home As Hub.Form1 = StartHub()
        Dim Search As Hub.Form7 = OpenSearch(Home, "abc def")
        Search.CheckBox2.Checked = True
        ' Starting at 4 in "abc def" leaves no abc ahead, so the find reaches the end-of-text
        ' message, and its Yes answer wraps to the match at 0.
        Home.StartSearch = 4
        Search.TextBox1.Text = "abc"
        Dim Messages As List(Of String) = Answering(Sub() Search.Button1.PerformClick(), DialogResult.Yes)
        Assert.StartsWith("You reached the end of your Event!", Assert.Single(Messages))
        Assert.Equal(0, Home.RichTextBox1.SelectionStart)
        ' With CheckBox2 checked, a successful find disposes the search window and clears
        ' Home.OpenSearch; reopening shows the checkbox state was kept.
        Assert.True(Search.IsDisposed)
        Assert.False(Home.OpenSearch)
        Assert.True(OpenSearch(Home, "abc def").CheckBox2.Checked)
    End Sub
End Class
