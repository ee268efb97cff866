<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectStreamsForm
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
	Public WithEvents SelectAll As System.Windows.Forms.Button
	Public WithEvents OutputLBox As System.Windows.Forms.ListBox
	Public WithEvents InputLBox As System.Windows.Forms.ListBox
	Public WithEvents NewShapefile As System.Windows.Forms.TextBox
	Public WithEvents AppendOrNot As System.Windows.Forms.CheckBox
	Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents BatchStreams As System.Windows.Forms.Button
	Public WithEvents NewLbl As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Picture1 As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RemoveFromListBtn = New System.Windows.Forms.Button()
        Me.AddToListBtn = New System.Windows.Forms.Button()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.lblNewShapefile = New System.Windows.Forms.Label()
        Me.lblFolderDir = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.NewShapefile = New System.Windows.Forms.TextBox()
        Me.SelectAll = New System.Windows.Forms.Button()
        Me.OutputLBox = New System.Windows.Forms.ListBox()
        Me.InputLBox = New System.Windows.Forms.ListBox()
        Me.AppendOrNot = New System.Windows.Forms.CheckBox()
        Me.BatchStreams = New System.Windows.Forms.Button()
        Me.NewLbl = New System.Windows.Forms.Label()
        Me.btnGetOutputFolder = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ArcMapDirSearch = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox()
        Me.ArcMapFolder = New System.Windows.Forms.TextBox()
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RemoveFromListBtn
        '
        Me.RemoveFromListBtn.BackColor = System.Drawing.SystemColors.Control
        Me.RemoveFromListBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.RemoveFromListBtn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.AddToListBtn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.Picture1.Controls.Add(Me.lblFolderDir)
        Me.Picture1.Controls.Add(Me.Check1)
        Me.Picture1.Controls.Add(Me.File1)
        Me.Picture1.Controls.Add(Me.NewShapefile)
        Me.Picture1.Controls.Add(Me.SelectAll)
        Me.Picture1.Controls.Add(Me.OutputLBox)
        Me.Picture1.Controls.Add(Me.InputLBox)
        Me.Picture1.Controls.Add(Me.AppendOrNot)
        Me.Picture1.Controls.Add(Me.BatchStreams)
        Me.Picture1.Controls.Add(Me.NewLbl)
        Me.Picture1.Controls.Add(Me.btnGetOutputFolder)
        Me.Picture1.Controls.Add(Me.Label2)
        Me.Picture1.Controls.Add(Me.Label1)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(562, 556)
        Me.Picture1.TabIndex = 11
        Me.Picture1.TabStop = True
        '
        'lblNewShapefile
        '
        Me.lblNewShapefile.Location = New System.Drawing.Point(24, 445)
        Me.lblNewShapefile.Name = "lblNewShapefile"
        Me.lblNewShapefile.Size = New System.Drawing.Size(489, 19)
        Me.lblNewShapefile.TabIndex = 23
        Me.lblNewShapefile.Text = "Select existing shapefile above or enter new shapefile name below (" & Chr(34) & ".shp" & Chr(34) & " is added automatically)"
        '
        'lblFolderDir
        '
        Me.lblFolderDir.AutoSize = True
        Me.lblFolderDir.Location = New System.Drawing.Point(21, 352)
        Me.lblFolderDir.Name = "lblFolderDir"
        Me.lblFolderDir.Size = New System.Drawing.Size(19, 14)
        Me.lblFolderDir.TabIndex = 22
        Me.lblFolderDir.Text = "c:\"
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(184, 4)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(170, 60)
        Me.Check1.TabIndex = 17
        Me.Check1.Text = "Populate list using only processesed files (default list is populated by location" & _
            "_ij.txt file)"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'File1
        '
        Me.File1.BackColor = System.Drawing.SystemColors.Window
        Me.File1.Cursor = System.Windows.Forms.Cursors.Default
        Me.File1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.File1.FormattingEnabled = True
        Me.File1.Location = New System.Drawing.Point(24, 378)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*_stream.shp"
        Me.File1.Size = New System.Drawing.Size(129, 60)
        Me.File1.TabIndex = 5
        '
        'NewShapefile
        '
        Me.NewShapefile.AcceptsReturn = True
        Me.NewShapefile.BackColor = System.Drawing.SystemColors.Window
        Me.NewShapefile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NewShapefile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewShapefile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NewShapefile.Location = New System.Drawing.Point(24, 467)
        Me.NewShapefile.MaxLength = 0
        Me.NewShapefile.Name = "NewShapefile"
        Me.NewShapefile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewShapefile.Size = New System.Drawing.Size(129, 20)
        Me.NewShapefile.TabIndex = 6
        '
        'SelectAll
        '
        Me.SelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.SelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectAll.Location = New System.Drawing.Point(208, 152)
        Me.SelectAll.Name = "SelectAll"
        Me.SelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelectAll.Size = New System.Drawing.Size(129, 33)
        Me.SelectAll.TabIndex = 10
        Me.SelectAll.Text = "&Select all streams"
        Me.SelectAll.UseVisualStyleBackColor = False
        '
        'OutputLBox
        '
        Me.OutputLBox.BackColor = System.Drawing.SystemColors.Window
        Me.OutputLBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.OutputLBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutputLBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OutputLBox.ItemHeight = 14
        Me.OutputLBox.Location = New System.Drawing.Point(360, 48)
        Me.OutputLBox.Name = "OutputLBox"
        Me.OutputLBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OutputLBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.OutputLBox.Size = New System.Drawing.Size(153, 130)
        Me.OutputLBox.TabIndex = 1
        '
        'InputLBox
        '
        Me.InputLBox.BackColor = System.Drawing.SystemColors.Window
        Me.InputLBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.InputLBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputLBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InputLBox.ItemHeight = 14
        Me.InputLBox.Location = New System.Drawing.Point(24, 48)
        Me.InputLBox.Name = "InputLBox"
        Me.InputLBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InputLBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.InputLBox.Size = New System.Drawing.Size(153, 130)
        Me.InputLBox.Sorted = True
        Me.InputLBox.TabIndex = 0
        '
        'AppendOrNot
        '
        Me.AppendOrNot.BackColor = System.Drawing.SystemColors.Control
        Me.AppendOrNot.Cursor = System.Windows.Forms.Cursors.Default
        Me.AppendOrNot.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppendOrNot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AppendOrNot.Location = New System.Drawing.Point(24, 184)
        Me.AppendOrNot.Name = "AppendOrNot"
        Me.AppendOrNot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AppendOrNot.Size = New System.Drawing.Size(226, 49)
        Me.AppendOrNot.TabIndex = 15
        Me.AppendOrNot.Text = "Append to existing or new shapefile?"
        Me.AppendOrNot.UseVisualStyleBackColor = False
        '
        'BatchStreams
        '
        Me.BatchStreams.BackColor = System.Drawing.SystemColors.Control
        Me.BatchStreams.Cursor = System.Windows.Forms.Cursors.Default
        Me.BatchStreams.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BatchStreams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BatchStreams.Location = New System.Drawing.Point(392, 200)
        Me.BatchStreams.Name = "BatchStreams"
        Me.BatchStreams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BatchStreams.Size = New System.Drawing.Size(121, 65)
        Me.BatchStreams.TabIndex = 7
        Me.BatchStreams.Text = "&Convert selected streams to shapefiles"
        Me.BatchStreams.UseVisualStyleBackColor = False
        '
        'NewLbl
        '
        Me.NewLbl.BackColor = System.Drawing.SystemColors.Control
        Me.NewLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewLbl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewLbl.Location = New System.Drawing.Point(24, 259)
        Me.NewLbl.Name = "NewLbl"
        Me.NewLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewLbl.Size = New System.Drawing.Size(294, 25)
        Me.NewLbl.TabIndex = 16
        Me.NewLbl.Text = "Select existing shapefile or enter name of new shapefile"
        '
        'btnGetOutputFolder
        '
        Me.btnGetOutputFolder.Location = New System.Drawing.Point(24, 288)
        Me.btnGetOutputFolder.Name = "btnGetOutputFolder"
        Me.btnGetOutputFolder.Size = New System.Drawing.Size(136, 52)
        Me.btnGetOutputFolder.TabIndex = 21
        Me.btnGetOutputFolder.Text = "Folder where shapefile is stored"
        Me.btnGetOutputFolder.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(424, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Selected Streams"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Available Streams"
        '
        'ArcMapDirSearch
        '
        Me.ArcMapDirSearch.BackColor = System.Drawing.SystemColors.Window
        Me.ArcMapDirSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArcMapDirSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArcMapDirSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ArcMapDirSearch.FormattingEnabled = True
        Me.ArcMapDirSearch.IntegralHeight = False
        Me.ArcMapDirSearch.Location = New System.Drawing.Point(1571, 125)
        Me.ArcMapDirSearch.Name = "ArcMapDirSearch"
        Me.ArcMapDirSearch.Size = New System.Drawing.Size(59, 51)
        Me.ArcMapDirSearch.TabIndex = 4
        '
        'ArcMapFolder
        '
        Me.ArcMapFolder.AcceptsReturn = True
        Me.ArcMapFolder.BackColor = System.Drawing.SystemColors.Window
        Me.ArcMapFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ArcMapFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArcMapFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ArcMapFolder.Location = New System.Drawing.Point(1571, 46)
        Me.ArcMapFolder.MaxLength = 0
        Me.ArcMapFolder.Name = "ArcMapFolder"
        Me.ArcMapFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ArcMapFolder.Size = New System.Drawing.Size(59, 20)
        Me.ArcMapFolder.TabIndex = 3
        Me.ArcMapFolder.Text = "enter path or navigate folders"
        '
        'Drive1
        '
        Me.Drive1.BackColor = System.Drawing.SystemColors.Window
        Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Drive1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Drive1.FormattingEnabled = True
        Me.Drive1.Location = New System.Drawing.Point(1571, 72)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(59, 21)
        Me.Drive1.TabIndex = 2
        '
        'SelectStreamsForm
        '
        Me.AcceptButton = Me.BatchStreams
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(561, 552)
        Me.Controls.Add(Me.Drive1)
        Me.Controls.Add(Me.RemoveFromListBtn)
        Me.Controls.Add(Me.ArcMapFolder)
        Me.Controls.Add(Me.AddToListBtn)
        Me.Controls.Add(Me.ArcMapDirSearch)
        Me.Controls.Add(Me.Picture1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 31)
        Me.Name = "SelectStreamsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Select streams to import"
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFolderDir As System.Windows.Forms.Label
    Friend WithEvents btnGetOutputFolder As System.Windows.Forms.Button
    Public WithEvents ArcMapDirSearch As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents ArcMapFolder As System.Windows.Forms.TextBox
    Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents lblNewShapefile As System.Windows.Forms.Label
#End Region
End Class
