Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class InputParamFrm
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
	Public WithEvents UseOldNames As System.Windows.Forms.CheckBox
	Public WithEvents FileImporter As System.Windows.Forms.Button
	Public WithEvents ImportParametersFileList As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents ArcMapFolder As System.Windows.Forms.TextBox
	Public WithEvents ArcMapDirSearch As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(InputParamFrm))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.UseOldNames = New System.Windows.Forms.CheckBox
		Me.FileImporter = New System.Windows.Forms.Button
		Me.ImportParametersFileList = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
		Me.ArcMapFolder = New System.Windows.Forms.TextBox
		Me.ArcMapDirSearch = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
		Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.Text = "Import Existing Parameter File"
		Me.ClientSize = New System.Drawing.Size(392, 333)
		Me.Location = New System.Drawing.Point(4, 31)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "InputParamFrm"
		Me.UseOldNames.Text = "Allow pre V4.2 filenames?"
		Me.UseOldNames.Size = New System.Drawing.Size(105, 37)
		Me.UseOldNames.Location = New System.Drawing.Point(264, 192)
		Me.UseOldNames.TabIndex = 7
		Me.UseOldNames.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UseOldNames.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.UseOldNames.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.UseOldNames.BackColor = System.Drawing.SystemColors.Control
		Me.UseOldNames.CausesValidation = True
		Me.UseOldNames.Enabled = True
		Me.UseOldNames.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UseOldNames.Cursor = System.Windows.Forms.Cursors.Default
		Me.UseOldNames.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UseOldNames.Appearance = System.Windows.Forms.Appearance.Normal
		Me.UseOldNames.TabStop = True
		Me.UseOldNames.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.UseOldNames.Visible = True
		Me.UseOldNames.Name = "UseOldNames"
		Me.FileImporter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.FileImporter.Text = "&Import selected file"
		Me.AcceptButton = Me.FileImporter
		Me.FileImporter.Size = New System.Drawing.Size(113, 41)
		Me.FileImporter.Location = New System.Drawing.Point(264, 256)
		Me.FileImporter.TabIndex = 4
		Me.FileImporter.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FileImporter.BackColor = System.Drawing.SystemColors.Control
		Me.FileImporter.CausesValidation = True
		Me.FileImporter.Enabled = True
		Me.FileImporter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FileImporter.Cursor = System.Windows.Forms.Cursors.Default
		Me.FileImporter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FileImporter.TabStop = True
		Me.FileImporter.Name = "FileImporter"
		Me.ImportParametersFileList.Size = New System.Drawing.Size(225, 110)
		Me.ImportParametersFileList.Location = New System.Drawing.Point(16, 192)
		Me.ImportParametersFileList.Pattern = "*_parameter.txt"
		Me.ImportParametersFileList.TabIndex = 3
		Me.ImportParametersFileList.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ImportParametersFileList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.ImportParametersFileList.Archive = True
		Me.ImportParametersFileList.BackColor = System.Drawing.SystemColors.Window
		Me.ImportParametersFileList.CausesValidation = True
		Me.ImportParametersFileList.Enabled = True
		Me.ImportParametersFileList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ImportParametersFileList.Hidden = False
		Me.ImportParametersFileList.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImportParametersFileList.SelectionMode = System.Windows.Forms.SelectionMode.One
		Me.ImportParametersFileList.Normal = True
		Me.ImportParametersFileList.ReadOnly = True
		Me.ImportParametersFileList.System = False
		Me.ImportParametersFileList.TabStop = True
		Me.ImportParametersFileList.TopIndex = 0
		Me.ImportParametersFileList.Visible = True
		Me.ImportParametersFileList.Name = "ImportParametersFileList"
		Me.ArcMapFolder.AutoSize = False
		Me.ArcMapFolder.Size = New System.Drawing.Size(345, 27)
		Me.ArcMapFolder.Location = New System.Drawing.Point(16, 56)
		Me.ArcMapFolder.TabIndex = 1
		Me.ArcMapFolder.Text = "enter path or navigate folders"
		Me.ArcMapFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ArcMapFolder.AcceptsReturn = True
		Me.ArcMapFolder.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ArcMapFolder.BackColor = System.Drawing.SystemColors.Window
		Me.ArcMapFolder.CausesValidation = True
		Me.ArcMapFolder.Enabled = True
		Me.ArcMapFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ArcMapFolder.HideSelection = True
		Me.ArcMapFolder.ReadOnly = False
		Me.ArcMapFolder.MaxLength = 0
		Me.ArcMapFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ArcMapFolder.MultiLine = False
		Me.ArcMapFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ArcMapFolder.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.ArcMapFolder.TabStop = True
		Me.ArcMapFolder.Visible = True
		Me.ArcMapFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.ArcMapFolder.Name = "ArcMapFolder"
		Me.ArcMapDirSearch.Size = New System.Drawing.Size(345, 51)
		Me.ArcMapDirSearch.Location = New System.Drawing.Point(16, 88)
		Me.ArcMapDirSearch.TabIndex = 2
		Me.ArcMapDirSearch.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ArcMapDirSearch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.ArcMapDirSearch.BackColor = System.Drawing.SystemColors.Window
		Me.ArcMapDirSearch.CausesValidation = True
		Me.ArcMapDirSearch.Enabled = True
		Me.ArcMapDirSearch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ArcMapDirSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.ArcMapDirSearch.TabStop = True
		Me.ArcMapDirSearch.Visible = True
		Me.ArcMapDirSearch.Name = "ArcMapDirSearch"
		Me.Drive1.Size = New System.Drawing.Size(345, 21)
		Me.Drive1.Location = New System.Drawing.Point(16, 32)
		Me.Drive1.TabIndex = 0
		Me.Drive1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Drive1.BackColor = System.Drawing.SystemColors.Window
		Me.Drive1.CausesValidation = True
		Me.Drive1.Enabled = True
		Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Drive1.TabStop = True
		Me.Drive1.Visible = True
		Me.Drive1.Name = "Drive1"
		Me.Frame1.Text = "Navigate to folder where file is located  "
		Me.Frame1.Size = New System.Drawing.Size(361, 137)
		Me.Frame1.Location = New System.Drawing.Point(8, 16)
		Me.Frame1.TabIndex = 5
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Enabled = True
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Visible = True
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.Name = "Frame1"
		Me.Label1.Text = "Select File"
		Me.Label1.Size = New System.Drawing.Size(73, 17)
		Me.Label1.Location = New System.Drawing.Point(16, 168)
		Me.Label1.TabIndex = 6
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Controls.Add(UseOldNames)
		Me.Controls.Add(FileImporter)
		Me.Controls.Add(ImportParametersFileList)
		Me.Controls.Add(ArcMapFolder)
		Me.Controls.Add(ArcMapDirSearch)
		Me.Controls.Add(Drive1)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(Label1)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
