Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module Module1
  ''' <summary>
  ''' Set only by Initialization, which must run before backup or restore.
  ''' </summary>
  Dim strBackup As String

  Public sngStatus As Single
  Public strSource As String
  Public strTextFile As String
  Public blnContinue As Boolean

  ''' <summary>
  ''' Returns False on any error. For a folder, appends the default file name and writes that path
  ''' back to the caller.
  ''' </summary>
  Public Function FileExist(ByRef strLocation As String, ByVal strType As String) As Boolean

    On Error GoTo ErrorHappen

    Dim fsoFile As New Scripting.FileSystemObject
    Dim blnReturn As Boolean

    blnReturn = False

    If fsoFile.FileExists(strLocation) Then
      blnReturn = True
    Else
      If fsoFile.FolderExists(strLocation) Then
        If strType = "BRANCH CODE FILE" Then
          ' Collapses the doubled separator, so "C:\data\" becomes "C:\data\BRCODE.TXT".
          strLocation = Replace(strLocation & "\BRCODE.TXT", "\\BRCODE.TXT", "\BRCODE.TXT")
        ElseIf strType = "DATABASE FILE" Then
          strLocation = Replace(strLocation & "\MASWIN2000.MDB", "\\MASWIN2000.MDB", "\MASWIN2000.MDB")
        End If
        If fsoFile.FileExists(strLocation) Then
          blnReturn = True
        End If
      End If
    End If

    fsoFile = Nothing

    FileExist = blnReturn

    Exit Function

ErrorHappen:
    FileExist = False

  End Function

  Public Sub BackupDatabase(ByRef sngCurrentStatus As Single)

    frmStatus.ChangeCaption("Update Branch Code", "Backup Current Database")

    FileCopy(strSource, strBackup)

    sngCurrentStatus = sngCurrentStatus + 0.1
    frmStatus.UpdateStatus(sngCurrentStatus, False)

  End Sub

  Public Sub Initialization(ByRef sngCurrentStatus As Single)

    frmStatus.ChangeCaption("Update Branch Code", "Update initialization")

    sngCurrentStatus = 0

    ' Date-stamped name, so runs on the same day share one backup path.
    strBackup = "c:\MW" & VB6.Format(Now(), "yymmdd") & ".mdb"
    sngCurrentStatus = sngCurrentStatus + 0.05
    frmStatus.UpdateStatus(sngCurrentStatus, False)

    'If the code can reach this point that means, the database structure is already
    'structured the same way as MASWIN40, so there is no need to update the 
    'database structure

  End Sub

  Public Sub RestoreDatabase()
    'restore database now
    FileCopy(strBackup, strSource)

  End Sub

  Public Sub UpdateRecord(ByRef sngCurrentStatus As Single)

    'This function will take the branch code Txt file, and run through this file record by
    'record.  It will then try to update or insert the new BANK_CODE value into the
    'table.

    Dim dbSource As DAO.Database
    Dim tblSource As DAO.Recordset
    Dim strSQL As String
    Dim sngUpdate As Single

    Dim strLine As String
    Dim strBankCode As String
    Dim strInternal As String
    Dim strBkCode As String
    Dim strBrCode As String

    On Error GoTo ErrorHappen

    frmStatus.ChangeCaption("Branch code update", "Record Update")

    ' Assumes 13-byte lines: 11 characters plus CR LF. A 1300-byte file gives 100 steps of 0.0085,
    ' totalling 0.85; with the earlier 0.05 and 0.1 this reaches 1.
    sngUpdate = ((1 / (FileLen(strTextFile) / 13)) * 0.85)

    FileOpen(1, strTextFile, OpenMode.Input)

    dbSource = DAODBEngine_definst.Workspaces(0).OpenDatabase(strSource, False, False, ";pwd=DATABASE_PASSWORD")

    While Not EOF(1)
      ' Input also stops at commas, so a record must contain none.
      Input(1, strLine)
      ' Fixed-width fields at positions 1-2, 3-5, 6-8 and 9-11.
      strBankCode = Mid(strLine, 1, 2)
      strInternal = Mid(strLine, 3, 3)
      strBkCode = Mid(strLine, 6, 3)
      strBrCode = Mid(strLine, 9, 3)
      strSQL = "SELECT compcode, internal, clbkcode, clbrcode FROM BRANCH_CODE WHERE compcode = '" & Replace(strBankCode, "'", "''") & "' and internal = '" & Replace(strInternal, "'", "''") & "' and clbkcode = '" & Replace(strBkCode, "'", "''") & "' and clbrcode = '" & Replace(strBrCode, "'", "''") & "'"
      tblSource = dbSource.OpenRecordset(strSQL)
      ' Inserts only when no row matches all four columns; existing rows are never changed.
      If tblSource.RecordCount = 0 Then
        strSQL = "INSERT INTO BRANCH_CODE (compcode, internal, clbkcode, clbrcode) VALUES ('" & Replace(strBankCode, "'", "''") & "', '" & Replace(strInternal, "'", "''") & "', '" & Replace(strBkCode, "'", "''") & "', '" & Replace(strBrCode, "'", "''") & "')"
        dbSource.Execute(strSQL)
      End If
      tblSource.Close()
      sngCurrentStatus = sngCurrentStatus + sngUpdate
      frmStatus.UpdateStatus(sngCurrentStatus, False)
    End While
    dbSource.Close()
    dbSource = Nothing
    FileClose(1)             ' Close branch code file.

    frmStatus.UpdateStatus(1, True)

    Exit Sub

ErrorHappen:
    ' Close what the failed update left open, then hand the error to the caller.
    FileClose(1)
    If Not dbSource Is Nothing Then dbSource.Close()
    Throw Err.GetException()

  End Sub
End Module
