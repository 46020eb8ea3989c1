<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmStatus
#Region "Windows Form Designer generated code"
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents lblTask As System.Windows.Forms.Label
	Public WithEvents lblDesc As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExit = New System.Windows.Forms.Button
        Me.lblTask = New System.Windows.Forms.Label
        Me.lblDesc = New System.Windows.Forms.Label
        Me.ProBar = New System.Windows.Forms.ProgressBar
        Me.lpercent = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(139, 85)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(111, 28)
        Me.cmdExit.TabIndex = 0
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lblTask
        '
        Me.lblTask.BackColor = System.Drawing.SystemColors.Control
        Me.lblTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTask.Location = New System.Drawing.Point(12, 20)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTask.Size = New System.Drawing.Size(376, 13)
        Me.lblTask.TabIndex = 1
        Me.lblTask.Text = "Task"
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDesc.Location = New System.Drawing.Point(11, 0)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDesc.Size = New System.Drawing.Size(35, 13)
        Me.lblDesc.TabIndex = 2
        Me.lblDesc.Text = "Desc."
        '
        'ProBar
        '
        Me.ProBar.ForeColor = System.Drawing.Color.Blue
        Me.ProBar.Location = New System.Drawing.Point(11, 48)
        Me.ProBar.Name = "ProBar"
        Me.ProBar.Size = New System.Drawing.Size(373, 26)
        Me.ProBar.TabIndex = 6
        '
        'lpercent
        '
        Me.lpercent.BackColor = System.Drawing.Color.Transparent
        Me.lpercent.ForeColor = System.Drawing.Color.Blue
        Me.lpercent.Location = New System.Drawing.Point(182, 30)
        Me.lpercent.Name = "lpercent"
        Me.lpercent.Size = New System.Drawing.Size(33, 15)
        Me.lpercent.TabIndex = 7
        '
        'frmStatus
        '
        Me.AcceptButton = Me.cmdExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(394, 122)
        Me.Controls.Add(Me.lpercent)
        Me.Controls.Add(Me.ProBar)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.lblDesc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(284, 278)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStatus"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Branch Code Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lpercent As System.Windows.Forms.Label
#End Region
End Class
