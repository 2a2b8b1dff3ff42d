' Stand-in for one member of the Visual Basic runtime on this machine: under Mono,
' My.Computer.FileSystem.DeleteFile(file, UIOption, RecycleOption) is sent to DeleteDirectory
' and fails. This FileSystem shadows the runtime's one for the program: DeleteFile goes to
' Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile, all else that Form1 calls to the runtime's own.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As FileSystemStandIn
            Get
                Return New FileSystemStandIn(MyBase.FileSystem)
            End Get
        End Property
    End Class

    Friend Class FileSystemStandIn
        Private ReadOnly runtimeFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy

        Public Sub New(runtimeFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy)
            Me.runtimeFileSystem = runtimeFileSystem
        End Sub

        Public Sub DeleteFile(file As String, showUI As FileIO.UIOption, recycle As FileIO.RecycleOption)
            FileIO.FileSystem.DeleteFile(file, showUI, recycle)
        End Sub

        Public Sub DeleteDirectory(directory As String, showUI As FileIO.UIOption, recycle As FileIO.RecycleOption)
            runtimeFileSystem.DeleteDirectory(directory, showUI, recycle)
        End Sub

        Public Sub RenameFile(file As String, newName As String)
            runtimeFileSystem.RenameFile(file, newName)
        End Sub

        Public ReadOnly Property SpecialDirectories As Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return runtimeFileSystem.SpecialDirectories
            End Get
        End Property
    End Class

End Namespace
