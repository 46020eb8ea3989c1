Option Strict Off
Option Explicit On
Friend Class frmLocation
	Inherits System.Windows.Forms.Form

	Private Sub cmdBrowseBranchCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseBranchCode.Click
		' The dialog serves both browse buttons, so the filter is reset on every click.
		CommonDialog1Open.Filter = "Branch Code File|*.txt"
		CommonDialog1Open.CheckFileExists = True
		CommonDialog1Open.CheckPathExists = True
		CommonDialog1Open.ShowDialog()
		' FileName is cleared after each pick, so a cancelled dialog leaves the text box
		' unchanged.
		If CommonDialog1Open.FileName <> "" Then
			txtBranchCodeFile.Text = CommonDialog1Open.FileName
			CommonDialog1Open.FileName = ""
		End If
	End Sub
	
	Private Sub cmdBrowseDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDatabase.Click
		CommonDialog1Open.Filter = "Database File|*.mdb"
		CommonDialog1Open.CheckFileExists = True
		CommonDialog1Open.CheckPathExists = True
        CommonDialog1Open.ShowDialog()
        If CommonDialog1Open.FileName <> "" Then
            txtDatabase.Text = CommonDialog1Open.FileName
            CommonDialog1Open.FileName = ""
        End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		'If the user click cancel then the program will forcefully return to the menu
		blnContinue = False
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		'OK - Accept current location, and run the program
		'Get rid the spaces in the text box first, then check if the location is valid
		'If it is, then start the update.  If not, show the same information again until
		'user select cancel to exit
		
		strTextFile = Trim(txtBranchCodeFile.Text)
		strSource = Trim(txtDatabase.Text)
		
		' FileExist may rewrite the path to a default file inside a folder; later steps use that
		' rewritten path.
		If Not FileExist(strTextFile, "BRANCH CODE FILE") Then
			txtBranchCodeFile.Focus()
			MsgBox("Branch Code File can not be found, please enter a valid path then try again.", MsgBoxStyle.Exclamation, "Northwind Savings Company")
		ElseIf Not FileExist(strSource, "DATABASE FILE") Then 
			txtDatabase.Focus()
			MsgBox("Database File can not be found, please enter a valid path then try again.", MsgBoxStyle.Exclamation, "Northwind Savings Company")
		Else
			'parameters are valid, so let's start the trasaction
			
			frmStatus.Show()
			' Only the steps below are covered. On failure the status form closes, this form stays
			' open, and rows already inserted remain.
			On Error GoTo ExitOut
			
			' Must run first: it resets progress and sets the backup path.
			Initialization(sngStatus)
			
			'Backup the current database, before running any update process
			BackupDatabase(sngStatus)
			
			' Reached only if the backup copied without error.
			UpdateRecord(sngStatus)
			
			MsgBox("The branch code table has been updated successfully", MsgBoxStyle.OkOnly, "Branch Code Update")
			
			frmStatus.Close()
			
			Me.Close()
			
			Exit Sub
ExitOut: MsgBox(Err.Description, MsgBoxStyle.Critical, "Branch Code update failed")
			frmStatus.Close()
		End If
	End Sub
	
    Private Sub frmLocation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
End Class
