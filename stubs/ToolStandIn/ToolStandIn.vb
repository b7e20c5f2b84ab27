' Stand-in for the Map Viewer, Camera Generator and SpriteMove Generator that the hub starts from
' Resources. Those tools are not part of this repo and can't be had: this plain window shows the
' file name it was started under, and nothing more.
Module ToolStandIn
    Sub Main()
        Dim ToolName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        Dim Window As New Form With {.Text = ToolName, .Width = 480, .Height = 120}
        Window.Controls.Add(New Label With {.Text = "Stand-in for " & ToolName & ".exe", .Dock = DockStyle.Fill})
        Application.Run(Window)
    End Sub
End Module
