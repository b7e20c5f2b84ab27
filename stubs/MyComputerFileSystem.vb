' Stand-in for the runtime's My.Computer.FileSystem, compiled into the hub. On this machine's
' Visual Basic runtime for Mono, My.Computer.FileSystem.CopyFile with UI options calls
' CopyDirectory and throws on a file. Each member the hub calls hands on to
' Microsoft.VisualBasic.FileIO.FileSystem, which works here.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As HubFileSystem
            Get
                Return New HubFileSystem()
            End Get
        End Property
    End Class

    Friend Class HubFileSystem
        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal showUI As Microsoft.VisualBasic.FileIO.UIOption, ByVal onUserCancel As Microsoft.VisualBasic.FileIO.UICancelOption)
            Microsoft.VisualBasic.FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName, showUI, onUserCancel)
        End Sub

        Public Sub DeleteFile(ByVal file As String, ByVal showUI As Microsoft.VisualBasic.FileIO.UIOption, ByVal recycle As Microsoft.VisualBasic.FileIO.RecycleOption, ByVal onUserCancel As Microsoft.VisualBasic.FileIO.UICancelOption)
            Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file, showUI, recycle, onUserCancel)
        End Sub

        Public Sub MoveDirectory(ByVal sourceDirectoryName As String, ByVal destinationDirectoryName As String, ByVal overwrite As Boolean)
            Microsoft.VisualBasic.FileIO.FileSystem.MoveDirectory(sourceDirectoryName, destinationDirectoryName, overwrite)
        End Sub

        Public Function FileExists(ByVal file As String) As Boolean
            Return Microsoft.VisualBasic.FileIO.FileSystem.FileExists(file)
        End Function
    End Class
End Namespace
