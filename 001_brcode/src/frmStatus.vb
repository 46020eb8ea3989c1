' A progress window whose caption labels callers set, and which shows a fraction from 0 to 1 as a
' rounded whole percent in text and on the bar, with Exit calling Module1.RestoreDatabase.
Option Compare Text
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmStatus
    Inherits System.Windows.Forms.Form

    Public Sub ChangeCaption(ByVal strDesc As String, ByVal strTask As String)
        lblDesc.Text = strDesc
        lblTask.Text = strTask
        ' DoEvents lets the form repaint the new labels while the caller's long task keeps
        ' running.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub UpdateStatus(ByVal sngPercent As Single, Optional ByVal fBorderCase As Object = Nothing)
        Dim lngPercent As Object

        If IsNothing(fBorderCase) Then fBorderCase = False

        ' Rounds half up: 0.456 gives Int(46.1), which is 46.
        lngPercent = Int(100 * sngPercent + 0.5)

        ' Don't let the number go above 100%.
        If lngPercent > 100 Then lngPercent = 100

        ' Unless fBorderCase is True, the ends are pulled inward, so 0.004 shows 1% and 0.997
        ' shows 99%.
        If lngPercent = 0 Then
            ' Don't display as 0% (confuses people).
            If Not fBorderCase Then lngPercent = 1
        ElseIf lngPercent = 100 Then
            ' Don't display as 100% (confuses people).
            If Not fBorderCase Then lngPercent = 99
        End If

        lpercent.Text = VB6.Format(lngPercent, "") + "%"
        ProBar.Value = lngPercent
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Module1.RestoreDatabase()
    End Sub

    Private Sub frmStatus_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        cmdExit.Text = "Exit"
        lblDesc.Text = "Desc."
        lblTask.Text = "Task"
        Me.Text = "Branch Code Update"
    End Sub
End Class
