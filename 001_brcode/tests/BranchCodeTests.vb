' Runs Module1 and the forms as the program joins them, in a temporary working folder that holds the
' folder c: where the backup lands. No test reaches a MsgBox: it is modal and would wait for ever.
Public Class BranchCodeTests
  Implements IDisposable

  ''' <summary>
  ''' Each instance gets its own random folder under the temp path, and xUnit makes a fresh instance
  ''' for every test, so no test sees another's files.
  ''' </summary>
  Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
  Private ReadOnly database As String = Path.Combine(folder, "MASWIN2000.MDB")
  Private ReadOnly textFile As String = Path.Combine(folder, "BRCODE.TXT")

  Public Sub New()
    Directory.CreateDirectory(Path.Combine(folder, "c:"))
    ' Relative paths, such as the c: folder where the backup lands, resolve inside this temporary
    ' folder from here on.
    Directory.SetCurrentDirectory(folder)
    ' Each 11-character line splits 2+3+3+3 into the four columns, so "01001002004" becomes "01
    ' 001 002 004"; the first line matches the seeded row, so an update should add only the other
    ' two.
    File.WriteAllText(textFile, "01001002003" & vbCrLf & "01001002004" & vbCrLf & "02999888777" & vbCrLf)
    Using connection As New SqliteConnection("Data Source=" & database)
      connection.Open()
      ' TEXT columns keep the leading zeros in codes such as "001".
      Dim command As New SqliteCommand("CREATE TABLE BRANCH_CODE (compcode TEXT, internal TEXT, clbkcode TEXT, clbrcode TEXT)", connection)
      command.ExecuteNonQuery()
      command = New SqliteCommand("INSERT INTO BRANCH_CODE VALUES (@compcode, @internal, @clbkcode, @clbrcode)", connection)
      command.Parameters.AddWithValue("@compcode", "01")
      command.Parameters.AddWithValue("@internal", "001")
      command.Parameters.AddWithValue("@clbkcode", "002")
      command.Parameters.AddWithValue("@clbrcode", "003")
      command.ExecuteNonQuery()
    End Using
    ' Tests overwrite these shared module values, so each new instance resets them to the seeded
    ' files.
    strSource = database
    strTextFile = textFile
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.SetCurrentDirectory(Path.GetTempPath())
    Directory.Delete(folder, True)
  End Sub

  Private Function Rows() As String()
    Dim found As New List(Of String)
    Using connection As New SqliteConnection("Data Source=" & database)
      connection.Open()
      ' Rows are sorted on all four columns and joined with spaces, so assertions compare contents
      ' regardless of insertion order.
      Dim reader As SqliteDataReader = New SqliteCommand("SELECT * FROM BRANCH_CODE ORDER BY 1, 2, 3, 4", connection).ExecuteReader()
      While reader.Read()
        found.Add(String.Join(" ", reader(0), reader(1), reader(2), reader(3)))
      End While
      reader.Close()
    End Using
    Return found.ToArray()
  End Function

  ' The steps of the OK handler between frmStatus.Show and the closing MsgBox.
  Private Sub RunUpdate()
    ' Same order as the handler: the backup runs before the update, so the copy holds the
    ' untouched database.
    Initialization(sngStatus)
    BackupDatabase(sngStatus)
    UpdateRecord(sngStatus)
  End Sub

  <Fact>
  Public Sub UpdateInsertsTheMissingRowsAfterABackup()
    Dim before As Byte() = File.ReadAllBytes(database)
    ' Folders given in the boxes, as the OK handler checks them.
    strTextFile = folder
    strSource = folder
    ' FileExist takes the path by reference and, given a folder, rewrites it to the default file
    ' inside it; And runs both checks even if the first fails.
    Assert.True(FileExist(strTextFile, "BRANCH CODE FILE") And FileExist(strSource, "DATABASE FILE"))
    RunUpdate()
    Assert.Equal({"01 001 002 003", "01 001 002 004", "02 999 888 777"}, Rows())
    ' The backup is named MW followed by the two-digit year, month and day of the run.
    Assert.Equal(before, File.ReadAllBytes(Path.Combine(folder, "c:", "MW" & Now.ToString("yyMMdd") & ".mdb")))
    ' 100% only appears when UpdateStatus is marked final, as the status test shows.
    Assert.Equal("100%", Global.brcode.My.MyProject.Forms.frmStatus.lpercent.Text)
  End Sub

  <Fact>
  Public Sub ExitOnTheProgressWindowRestoresTheBackup()
    Dim before As Byte() = File.ReadAllBytes(database)
    Dim status As frmStatus = Global.brcode.My.MyProject.Forms.frmStatus
    status.Show()
    RunUpdate()
    ' The file must differ first, so that equality afterwards proves a restore and not an
    ' unchanged file.
    Assert.NotEqual(before, File.ReadAllBytes(database))
    status.cmdExit.PerformClick()
    Assert.Equal(before, File.ReadAllBytes(database))
    status.Close()
  End Sub

  <Fact>
  Public Sub FileExistFindsAFileOrTheDefaultFileInAFolder()
    Dim location As String = textFile
    Assert.True(FileExist(location, "BRANCH CODE FILE"))
    Assert.Equal(textFile, location)
    ' The default name depends on the description: BRANCH CODE FILE gives BRCODE.TXT and DATABASE
    ' FILE gives MASWIN2000.MDB; with no trailing backslash a separator is expected to be
    ' inserted.
    location = folder & "\"
    Assert.True(FileExist(location, "BRANCH CODE FILE"))
    Assert.Equal(folder & "\BRCODE.TXT", location)
    location = folder
    Assert.True(FileExist(location, "DATABASE FILE"))
    Assert.Equal(folder & "\MASWIN2000.MDB", location)
    location = Path.Combine(folder, "missing")
    Assert.False(FileExist(location, "DATABASE FILE"))
  End Sub

  <Fact>
  Public Sub UpdateWithoutTheBranchCodeTableRaisesTheErrorAndAllowsARetry()
    strSource = Path.Combine(folder, "empty.mdb")
    ' A zero-byte file opens as an empty SQLite database, so the first query fails on the missing
    ' table.
    File.WriteAllBytes(strSource, {})
    Dim e As Exception = Assert.ThrowsAny(Of Exception)(Sub() UpdateRecord(sngStatus))
    Assert.Contains("no such table: BRANCH_CODE", e.Message)
    ' The window stays, and OK again with a good database runs.
    strSource = database
    RunUpdate()
    Assert.Equal(3, Rows().Length)
  End Sub

  <Fact>
  Public Sub UpdateStatusShowsNeither0NorUnmarked100Percent()
    Dim status As New frmStatus
    ' Expected: the fraction times 100, rounded, and held between 1 and 99 unless marked final; 0
    ' gives 1%, 0.456 gives 46%, 1 gives 99%, and a marked 1.5 still shows 100%.
    status.UpdateStatus(0)
    Assert.Equal("1%", status.lpercent.Text)
    status.UpdateStatus(0.456)
    Assert.Equal("46%", status.lpercent.Text)
    status.UpdateStatus(1)
    Assert.Equal("99%", status.lpercent.Text)
    status.UpdateStatus(1, True)
    Assert.Equal("100%", status.lpercent.Text)
    status.UpdateStatus(1.5, True)
    Assert.Equal("100%", status.lpercent.Text)
    Assert.Equal(100, status.ProBar.Value)
  End Sub

  <Fact>
  Public Sub CancelClosesTheLocationWindow()
    Dim location As New frmLocation
    location.Show()
    location.cmdCancel.PerformClick()
    Assert.True(location.IsDisposed)
  End Sub

  <Fact>
  Public Sub TheProgramStartsWithTheLocationWindowAndItsIcon()
    Dim caption As String = Nothing
    Dim icon As Drawing.Icon = Nothing
    ' Main blocks in the message loop; once the first form is idle, this records its caption and
    ' icon and closes it so Main returns.
    Dim probe As EventHandler = Sub()
                                  For Each opened As Form In Application.OpenForms
                                    caption = opened.Text
                                    icon = opened.Icon
                                    opened.Close()
                                    Exit For
                                  Next
                                End Sub
    AddHandler Application.Idle, probe
    Global.brcode.My.MyApplication.Main(New String() {})
    ' Application.Idle is shared, so the handler must go before any later message loop runs.
    RemoveHandler Application.Idle, probe
    Assert.Equal("Northwind Savings Company", caption)
    Assert.Equal(16, icon.Width)
  End Sub
End Class
