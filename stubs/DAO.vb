' Stand-in for DAO, the Access database engine's object library, with only the members that brcode
' calls. It keeps the database file as a SQLite database and runs the given SQL on it for real,
' through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.DAO

  Public Class DBEngine
    Public ReadOnly Workspaces As Workspace() = {New Workspace}
  End Class

  Public Class Workspace
    ' The password in Connect is not checked.
    Public Function OpenDatabase(ByVal Name As String, ByVal Options As Boolean, ByVal [ReadOnly] As Boolean, ByVal Connect As String) As Database
      Return New Database(Name)
    End Function
  End Class

  Public Class Database
    Private ReadOnly connection As SqliteConnection

    Friend Sub New(ByVal Name As String)
      connection = New SqliteConnection("Data Source=" & Name)
      connection.Open()
    End Sub

    Public Function OpenRecordset(ByVal Name As String) As Recordset
      Using command As New SqliteCommand(Name, connection)
        Return New Recordset(command.ExecuteReader())
      End Using
    End Function

    Public Sub Execute(ByVal Query As String)
      Using command As New SqliteCommand(Query, connection)
        command.ExecuteNonQuery()
      End Using
    End Sub

    Public Sub Close()
      connection.Close()
    End Sub
  End Class

  Public Class Recordset
    ' The number of rows that the query returns.
    Public ReadOnly RecordCount As Integer

    Friend Sub New(ByVal Rows As SqliteDataReader)
      Using Rows
        While Rows.Read()
          RecordCount += 1
        End While
      End Using
    End Sub

    ' The rows were counted and their reader closed when the recordset opened: nothing is left open.
    Public Sub Close()
    End Sub
  End Class
End Namespace
