<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectKnicksForm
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
	Public WithEvents RemoveFromListBtn As System.Windows.Forms.Button
	Public WithEvents AddToListBtn As System.Windows.Forms.Button
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdPopWFilesOnly As System.Windows.Forms.Button
    Public WithEvents SelectAll As System.Windows.Forms.Button
    Public WithEvents OutputLBox As System.Windows.Forms.ListBox
    Public WithEvents InputLBox As System.Windows.Forms.ListBox
    Public WithEvents NewShapefile As System.Windows.Forms.TextBox
    Public WithEvents AppendOrNot As System.Windows.Forms.CheckBox
    Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents BatchKnicks As System.Windows.Forms.Button
    Public WithEvents ArcMapFolder As System.Windows.Forms.TextBox
    Public WithEvents ArcMapDirSearch As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents NavigateFrame As System.Windows.Forms.GroupBox
    Public WithEvents NewLbl As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Picture1 As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.RemoveFromListBtn = New System.Windows.Forms.Button
Me.AddToListBtn = New System.Windows.Forms.Button
Me.Picture1 = New System.Windows.Forms.Panel
Me.lblNewShapefile = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.lblFolderDir = New System.Windows.Forms.Label
Me.btnGetOutputFolder = New System.Windows.Forms.Button
Me.Check1 = New System.Windows.Forms.CheckBox
Me.SelectAll = New System.Windows.Forms.Button
Me.OutputLBox = New System.Windows.Forms.ListBox
Me.InputLBox = New System.Windows.Forms.ListBox
Me.NewShapefile = New System.Windows.Forms.TextBox
Me.AppendOrNot = New System.Windows.Forms.CheckBox
Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
Me.BatchKnicks = New System.Windows.Forms.Button
Me.NavigateFrame = New System.Windows.Forms.GroupBox
Me.NewLbl = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.cmdPopWFilesOnly = New System.Windows.Forms.Button
Me.ArcMapFolder = New System.Windows.Forms.TextBox
Me.ArcMapDirSearch = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
Me.Picture1.SuspendLayout()
Me.SuspendLayout()
'
'RemoveFromListBtn
'
Me.RemoveFromListBtn.BackColor = System.Drawing.SystemColors.Control
Me.RemoveFromListBtn.Cursor = System.Windows.Forms.Cursors.Default
Me.RemoveFromListBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.RemoveFromListBtn.ForeColor = System.Drawing.SystemColors.ControlText
Me.RemoveFromListBtn.Location = New System.Drawing.Point(208, 112)
Me.RemoveFromListBtn.Name = "RemoveFromListBtn"
Me.RemoveFromListBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.RemoveFromListBtn.Size = New System.Drawing.Size(129, 33)
Me.RemoveFromListBtn.TabIndex = 9
Me.RemoveFromListBtn.Text = "&Remove from output list  <<<<<<<"
Me.RemoveFromListBtn.UseVisualStyleBackColor = False
'
'AddToListBtn
'
Me.AddToListBtn.BackColor = System.Drawing.SystemColors.Control
Me.AddToListBtn.Cursor = System.Windows.Forms.Cursors.Default
Me.AddToListBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.AddToListBtn.ForeColor = System.Drawing.SystemColors.ControlText
Me.AddToListBtn.Location = New System.Drawing.Point(208, 72)
Me.AddToListBtn.Name = "AddToListBtn"
Me.AddToListBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.AddToListBtn.Size = New System.Drawing.Size(129, 33)
Me.AddToListBtn.TabIndex = 8
Me.AddToListBtn.Text = "&Add to output list >>>>>>>"
Me.AddToListBtn.UseVisualStyleBackColor = False
'
'Picture1
'
Me.Picture1.BackColor = System.Drawing.SystemColors.Control
Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.Picture1.Controls.Add(Me.lblNewShapefile)
Me.Picture1.Controls.Add(Me.Label3)
Me.Picture1.Controls.Add(Me.lblFolderDir)
Me.Picture1.Controls.Add(Me.btnGetOutputFolder)
Me.Picture1.Controls.Add(Me.Check1)
Me.Picture1.Controls.Add(Me.SelectAll)
Me.Picture1.Controls.Add(Me.OutputLBox)
Me.Picture1.Controls.Add(Me.InputLBox)
Me.Picture1.Controls.Add(Me.NewShapefile)
Me.Picture1.Controls.Add(Me.AppendOrNot)
Me.Picture1.Controls.Add(Me.File1)
Me.Picture1.Controls.Add(Me.BatchKnicks)
Me.Picture1.Controls.Add(Me.NavigateFrame)
Me.Picture1.Controls.Add(Me.NewLbl)
Me.Picture1.Controls.Add(Me.Label2)
Me.Picture1.Controls.Add(Me.Label1)
Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
Me.Picture1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Picture1.Location = New System.Drawing.Point(0, 0)
Me.Picture1.Name = "Picture1"
Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Picture1.Size = New System.Drawing.Size(572, 555)
Me.Picture1.TabIndex = 11
Me.Picture1.TabStop = True
'
'lblNewShapefile
'
Me.lblNewShapefile.AutoSize = True
Me.lblNewShapefile.Location = New System.Drawing.Point(13, 507)
Me.lblNewShapefile.Name = "lblNewShapefile"
Me.lblNewShapefile.Size = New System.Drawing.Size(481, 14)
Me.lblNewShapefile.TabIndex = 24
Me.lblNewShapefile.Text = "Select existing shapefile above or enter new shapefile name below ("".shp"" is add" & _
        "ed automatically)"
'
'Label3
'
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Location = New System.Drawing.Point(16, 287)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(283, 17)
Me.Label3.TabIndex = 21
Me.Label3.Text = "Select existing shapefile or enter name of new shapefile"
'
'lblFolderDir
'
Me.lblFolderDir.AutoSize = True
Me.lblFolderDir.Location = New System.Drawing.Point(16, 369)
Me.lblFolderDir.Name = "lblFolderDir"
Me.lblFolderDir.Size = New System.Drawing.Size(19, 14)
Me.lblFolderDir.TabIndex = 20
Me.lblFolderDir.Text = "c:\"
'
'btnGetOutputFolder
'
Me.btnGetOutputFolder.Location = New System.Drawing.Point(16, 307)
Me.btnGetOutputFolder.Name = "btnGetOutputFolder"
Me.btnGetOutputFolder.Size = New System.Drawing.Size(136, 52)
Me.btnGetOutputFolder.TabIndex = 19
Me.btnGetOutputFolder.Text = "Select folder where shapefile is stored"
Me.btnGetOutputFolder.UseVisualStyleBackColor = True
'
'Check1
'
Me.Check1.BackColor = System.Drawing.SystemColors.Control
Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
Me.Check1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Check1.Location = New System.Drawing.Point(184, 4)
Me.Check1.Name = "Check1"
Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check1.Size = New System.Drawing.Size(169, 60)
Me.Check1.TabIndex = 18
Me.Check1.Text = "Populate list using only processesed files (default list is populated by location" & _
    "_ij.txt file)"
Me.Check1.UseVisualStyleBackColor = False
'
'SelectAll
'
Me.SelectAll.BackColor = System.Drawing.SystemColors.Control
Me.SelectAll.Cursor = System.Windows.Forms.Cursors.Default
Me.SelectAll.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SelectAll.ForeColor = System.Drawing.SystemColors.ControlText
Me.SelectAll.Location = New System.Drawing.Point(208, 152)
Me.SelectAll.Name = "SelectAll"
Me.SelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.SelectAll.Size = New System.Drawing.Size(129, 33)
Me.SelectAll.TabIndex = 10
Me.SelectAll.Text = "&Select all knickpoint  files"
Me.SelectAll.UseVisualStyleBackColor = False
'
'OutputLBox
'
Me.OutputLBox.BackColor = System.Drawing.SystemColors.Window
Me.OutputLBox.Cursor = System.Windows.Forms.Cursors.Default
Me.OutputLBox.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.OutputLBox.ForeColor = System.Drawing.SystemColors.WindowText
Me.OutputLBox.ItemHeight = 14
Me.OutputLBox.Location = New System.Drawing.Point(360, 56)
Me.OutputLBox.Name = "OutputLBox"
Me.OutputLBox.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.OutputLBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
Me.OutputLBox.Size = New System.Drawing.Size(153, 116)
Me.OutputLBox.TabIndex = 1
'
'InputLBox
'
Me.InputLBox.BackColor = System.Drawing.SystemColors.Window
Me.InputLBox.Cursor = System.Windows.Forms.Cursors.Default
Me.InputLBox.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.InputLBox.ForeColor = System.Drawing.SystemColors.WindowText
Me.InputLBox.ItemHeight = 14
Me.InputLBox.Location = New System.Drawing.Point(24, 56)
Me.InputLBox.Name = "InputLBox"
Me.InputLBox.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.InputLBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
Me.InputLBox.Size = New System.Drawing.Size(153, 116)
Me.InputLBox.Sorted = True
Me.InputLBox.TabIndex = 0
'
'NewShapefile
'
Me.NewShapefile.AcceptsReturn = True
Me.NewShapefile.BackColor = System.Drawing.SystemColors.Window
Me.NewShapefile.Cursor = System.Windows.Forms.Cursors.IBeam
Me.NewShapefile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.NewShapefile.ForeColor = System.Drawing.SystemColors.WindowText
Me.NewShapefile.Location = New System.Drawing.Point(16, 524)
Me.NewShapefile.MaxLength = 0
Me.NewShapefile.Name = "NewShapefile"
Me.NewShapefile.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.NewShapefile.Size = New System.Drawing.Size(129, 20)
Me.NewShapefile.TabIndex = 6
'
'AppendOrNot
'
Me.AppendOrNot.BackColor = System.Drawing.SystemColors.Control
Me.AppendOrNot.Cursor = System.Windows.Forms.Cursors.Default
Me.AppendOrNot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.AppendOrNot.ForeColor = System.Drawing.SystemColors.ControlText
Me.AppendOrNot.Location = New System.Drawing.Point(24, 178)
Me.AppendOrNot.Name = "AppendOrNot"
Me.AppendOrNot.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.AppendOrNot.Size = New System.Drawing.Size(242, 49)
Me.AppendOrNot.TabIndex = 15
Me.AppendOrNot.Text = "Append to existing or new shapefile?"
Me.AppendOrNot.UseVisualStyleBackColor = False
'
'File1
'
Me.File1.BackColor = System.Drawing.SystemColors.Window
Me.File1.Cursor = System.Windows.Forms.Cursors.Default
Me.File1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
Me.File1.FormattingEnabled = True
Me.File1.Location = New System.Drawing.Point(16, 428)
Me.File1.Name = "File1"
Me.File1.Pattern = "*_knick.shp"
Me.File1.Size = New System.Drawing.Size(129, 74)
Me.File1.TabIndex = 5
'
'BatchKnicks
'
Me.BatchKnicks.BackColor = System.Drawing.SystemColors.Control
Me.BatchKnicks.Cursor = System.Windows.Forms.Cursors.Default
Me.BatchKnicks.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.BatchKnicks.ForeColor = System.Drawing.SystemColors.ControlText
Me.BatchKnicks.Location = New System.Drawing.Point(392, 200)
Me.BatchKnicks.Name = "BatchKnicks"
Me.BatchKnicks.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.BatchKnicks.Size = New System.Drawing.Size(121, 65)
Me.BatchKnicks.TabIndex = 7
Me.BatchKnicks.Text = "&Convert selected knickpoint files to shapefiles"
Me.BatchKnicks.UseVisualStyleBackColor = False
'
'NavigateFrame
'
Me.NavigateFrame.BackColor = System.Drawing.SystemColors.Control
Me.NavigateFrame.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.NavigateFrame.ForeColor = System.Drawing.SystemColors.ControlText
Me.NavigateFrame.Location = New System.Drawing.Point(600, 244)
Me.NavigateFrame.Name = "NavigateFrame"
Me.NavigateFrame.Padding = New System.Windows.Forms.Padding(0)
Me.NavigateFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.NavigateFrame.Size = New System.Drawing.Size(337, 125)
Me.NavigateFrame.TabIndex = 14
Me.NavigateFrame.TabStop = False
Me.NavigateFrame.Text = "Navigate to folder where shapefile is located  "
'
'NewLbl
'
Me.NewLbl.BackColor = System.Drawing.SystemColors.Control
Me.NewLbl.Cursor = System.Windows.Forms.Cursors.Default
Me.NewLbl.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.NewLbl.ForeColor = System.Drawing.SystemColors.ControlText
Me.NewLbl.Location = New System.Drawing.Point(16, 396)
Me.NewLbl.Name = "NewLbl"
Me.NewLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.NewLbl.Size = New System.Drawing.Size(137, 25)
Me.NewLbl.TabIndex = 16
Me.NewLbl.Text = "Select existing shapefile"
'
'Label2
'
Me.Label2.BackColor = System.Drawing.SystemColors.Control
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label2.Location = New System.Drawing.Point(408, 16)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.Size = New System.Drawing.Size(77, 37)
Me.Label2.TabIndex = 13
Me.Label2.Text = "Selected Knickpoints"
'
'Label1
'
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(24, 16)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(129, 17)
Me.Label1.TabIndex = 12
Me.Label1.Text = "Available Knickpoints"
'
'cmdPopWFilesOnly
'
Me.cmdPopWFilesOnly.BackColor = System.Drawing.SystemColors.Control
Me.cmdPopWFilesOnly.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdPopWFilesOnly.Enabled = False
Me.cmdPopWFilesOnly.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdPopWFilesOnly.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdPopWFilesOnly.Location = New System.Drawing.Point(1601, 362)
Me.cmdPopWFilesOnly.Name = "cmdPopWFilesOnly"
Me.cmdPopWFilesOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdPopWFilesOnly.Size = New System.Drawing.Size(58, 33)
Me.cmdPopWFilesOnly.TabIndex = 17
Me.cmdPopWFilesOnly.Text = "Populate list with processed files only"
Me.cmdPopWFilesOnly.UseVisualStyleBackColor = False
Me.cmdPopWFilesOnly.Visible = False
'
'ArcMapFolder
'
Me.ArcMapFolder.AcceptsReturn = True
Me.ArcMapFolder.BackColor = System.Drawing.SystemColors.Window
Me.ArcMapFolder.Cursor = System.Windows.Forms.Cursors.IBeam
Me.ArcMapFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ArcMapFolder.ForeColor = System.Drawing.SystemColors.WindowText
Me.ArcMapFolder.Location = New System.Drawing.Point(1601, 245)
Me.ArcMapFolder.MaxLength = 0
Me.ArcMapFolder.Name = "ArcMapFolder"
Me.ArcMapFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ArcMapFolder.Size = New System.Drawing.Size(58, 20)
Me.ArcMapFolder.TabIndex = 3
Me.ArcMapFolder.Text = "enter path or navigate folders"
'
'ArcMapDirSearch
'
Me.ArcMapDirSearch.BackColor = System.Drawing.SystemColors.Window
Me.ArcMapDirSearch.Cursor = System.Windows.Forms.Cursors.Default
Me.ArcMapDirSearch.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ArcMapDirSearch.ForeColor = System.Drawing.SystemColors.WindowText
Me.ArcMapDirSearch.FormattingEnabled = True
Me.ArcMapDirSearch.IntegralHeight = False
Me.ArcMapDirSearch.Location = New System.Drawing.Point(1601, 282)
Me.ArcMapDirSearch.Name = "ArcMapDirSearch"
Me.ArcMapDirSearch.Size = New System.Drawing.Size(58, 51)
Me.ArcMapDirSearch.TabIndex = 4
'
'Drive1
'
Me.Drive1.BackColor = System.Drawing.SystemColors.Window
Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
Me.Drive1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
Me.Drive1.FormattingEnabled = True
Me.Drive1.Location = New System.Drawing.Point(1601, 208)
Me.Drive1.Name = "Drive1"
Me.Drive1.Size = New System.Drawing.Size(58, 21)
Me.Drive1.TabIndex = 2
'
'SelectKnicksForm
'
Me.AcceptButton = Me.BatchKnicks
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(569, 552)
Me.Controls.Add(Me.RemoveFromListBtn)
Me.Controls.Add(Me.AddToListBtn)
Me.Controls.Add(Me.Picture1)
Me.Controls.Add(Me.cmdPopWFilesOnly)
Me.Controls.Add(Me.ArcMapDirSearch)
Me.Controls.Add(Me.ArcMapFolder)
Me.Controls.Add(Me.Drive1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Location = New System.Drawing.Point(4, 31)
Me.Name = "SelectKnicksForm"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Select Knickpoints to import"
Me.Picture1.ResumeLayout(False)
Me.Picture1.PerformLayout()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblFolderDir As System.Windows.Forms.Label
    Friend WithEvents btnGetOutputFolder As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNewShapefile As System.Windows.Forms.Label
#End Region
End Class
