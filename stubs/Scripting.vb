' Stand-in for the Scripting runtime's FileSystemObject: the two checks that brcode calls, handed on
' to System.IO.
Namespace Global.Scripting

  Public Class FileSystemObject
    Public Function FileExists(ByVal FileSpec As String) As Boolean
      Return IO.File.Exists(FileSpec)
    End Function

    Public Function FolderExists(ByVal FolderSpec As String) As Boolean
      Return IO.Directory.Exists(FolderSpec)
    End Function
  End Class
End Namespace
