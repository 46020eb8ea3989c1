<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmLocation
#Region "Windows Form Designer generated code "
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
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdBrowseDatabase As System.Windows.Forms.Button
    Public WithEvents txtDatabase As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseBranchCode As System.Windows.Forms.Button
    Public WithEvents txtBranchCodeFile As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLocation))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdBrowseDatabase = New System.Windows.Forms.Button
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.cmdBrowseBranchCode = New System.Windows.Forms.Button
        Me.txtBranchCodeFile = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        ToolTip1.Active = True
        Me.Text = "Northwind Savings Company"
        Me.ClientSize = New System.Drawing.Size(439, 264)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Icon = CType(resources.GetObject("frmLocation.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmLocation"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Size = New System.Drawing.Size(89, 28)
        Me.cmdCancel.Location = New System.Drawing.Point(328, 216)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdOk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOk.Text = "OK"
        Me.cmdOk.Size = New System.Drawing.Size(89, 28)
        Me.cmdOk.Location = New System.Drawing.Point(224, 216)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.CausesValidation = True
        Me.cmdOk.Enabled = True
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.TabStop = True
        Me.cmdOk.Name = "cmdOk"
        Me.Frame1.Size = New System.Drawing.Size(409, 137)
        Me.Frame1.Location = New System.Drawing.Point(16, 64)
        Me.Frame1.TabIndex = 7
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Enabled = True
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Name = "Frame1"
        Me.cmdBrowseDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBrowseDatabase.Text = "Browse"
        Me.cmdBrowseDatabase.Size = New System.Drawing.Size(89, 28)
        Me.cmdBrowseDatabase.Location = New System.Drawing.Point(312, 88)
        Me.cmdBrowseDatabase.TabIndex = 3
        Me.cmdBrowseDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseDatabase.CausesValidation = True
        Me.cmdBrowseDatabase.Enabled = True
        Me.cmdBrowseDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDatabase.TabStop = True
        Me.cmdBrowseDatabase.Name = "cmdBrowseDatabase"
        Me.txtDatabase.AutoSize = False
        Me.txtDatabase.Size = New System.Drawing.Size(273, 25)
        Me.txtDatabase.Location = New System.Drawing.Point(24, 88)
        Me.txtDatabase.TabIndex = 2
        Me.txtDatabase.AcceptsReturn = True
        Me.txtDatabase.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatabase.CausesValidation = True
        Me.txtDatabase.Enabled = True
        Me.txtDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatabase.HideSelection = True
        Me.txtDatabase.ReadOnly = False
        Me.txtDatabase.Maxlength = 0
        Me.txtDatabase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatabase.MultiLine = False
        Me.txtDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatabase.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDatabase.TabStop = True
        Me.txtDatabase.Visible = True
        Me.txtDatabase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDatabase.Name = "txtDatabase"
        Me.cmdBrowseBranchCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBrowseBranchCode.Text = "Browse"
        Me.cmdBrowseBranchCode.Size = New System.Drawing.Size(89, 28)
        Me.cmdBrowseBranchCode.Location = New System.Drawing.Point(312, 32)
        Me.cmdBrowseBranchCode.TabIndex = 1
        Me.cmdBrowseBranchCode.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseBranchCode.CausesValidation = True
        Me.cmdBrowseBranchCode.Enabled = True
        Me.cmdBrowseBranchCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseBranchCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseBranchCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseBranchCode.TabStop = True
        Me.cmdBrowseBranchCode.Name = "cmdBrowseBranchCode"
        Me.txtBranchCodeFile.AutoSize = False
        Me.txtBranchCodeFile.Size = New System.Drawing.Size(273, 25)
        Me.txtBranchCodeFile.Location = New System.Drawing.Point(24, 32)
        Me.txtBranchCodeFile.TabIndex = 0
        Me.txtBranchCodeFile.AcceptsReturn = True
        Me.txtBranchCodeFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtBranchCodeFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtBranchCodeFile.CausesValidation = True
        Me.txtBranchCodeFile.Enabled = True
        Me.txtBranchCodeFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBranchCodeFile.HideSelection = True
        Me.txtBranchCodeFile.ReadOnly = False
        Me.txtBranchCodeFile.Maxlength = 0
        Me.txtBranchCodeFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBranchCodeFile.MultiLine = False
        Me.txtBranchCodeFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBranchCodeFile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtBranchCodeFile.TabStop = True
        Me.txtBranchCodeFile.Visible = True
        Me.txtBranchCodeFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtBranchCodeFile.Name = "txtBranchCodeFile"
        Me.Label3.Text = "Database File Location :"
        Me.Label3.Size = New System.Drawing.Size(161, 17)
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.TabIndex = 9
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Enabled = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        Me.Label2.Text = "Branch Code File Location :"
        Me.Label2.Size = New System.Drawing.Size(161, 17)
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Enabled = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        Me.Label1.Text = "The program will update the new branch code in MASWIN 6.x for account number va" & _
        "lidation. Please enter the location of the Branch Code File and Database File, " & _
        "then click ""OK"" to continue or ""Cancel"" to abort the program."
        Me.Label1.Size = New System.Drawing.Size(408, 53)
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.TabIndex = 6
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(cmdOk)
        Me.Controls.Add(Frame1)
        Me.Controls.Add(Label1)
        Me.Frame1.Controls.Add(cmdBrowseDatabase)
        Me.Frame1.Controls.Add(txtDatabase)
        Me.Frame1.Controls.Add(cmdBrowseBranchCode)
        Me.Frame1.Controls.Add(txtBranchCodeFile)
        Me.Frame1.Controls.Add(Label3)
        Me.Frame1.Controls.Add(Label2)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
