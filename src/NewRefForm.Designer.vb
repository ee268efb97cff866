<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewRefForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents ArcMapDirSearch As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents ArcMapFolder As System.Windows.Forms.TextBox
    Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents NewRefConcav As System.Windows.Forms.TextBox
    Public WithEvents NavigateFrame As System.Windows.Forms.GroupBox
    Public WithEvents NewLbl As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.ArcMapDirSearch = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.ArcMapFolder = New System.Windows.Forms.TextBox
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.NewRefConcav = New System.Windows.Forms.TextBox
        Me.NavigateFrame = New System.Windows.Forms.GroupBox
        Me.NewLbl = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Drive1
        '
        Me.Drive1.BackColor = System.Drawing.SystemColors.Window
        Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Drive1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Drive1.FormattingEnabled = True
        Me.Drive1.Location = New System.Drawing.Point(16, 56)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(345, 21)
        Me.Drive1.TabIndex = 6
        '
        'ArcMapDirSearch
        '
        Me.ArcMapDirSearch.BackColor = System.Drawing.SystemColors.Window
        Me.ArcMapDirSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArcMapDirSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArcMapDirSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ArcMapDirSearch.FormattingEnabled = True
        Me.ArcMapDirSearch.IntegralHeight = False
        Me.ArcMapDirSearch.Location = New System.Drawing.Point(16, 112)
        Me.ArcMapDirSearch.Name = "ArcMapDirSearch"
        Me.ArcMapDirSearch.Size = New System.Drawing.Size(345, 51)
        Me.ArcMapDirSearch.TabIndex = 5
        '
        'ArcMapFolder
        '
        Me.ArcMapFolder.AcceptsReturn = True
        Me.ArcMapFolder.BackColor = System.Drawing.SystemColors.Window
        Me.ArcMapFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ArcMapFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArcMapFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ArcMapFolder.Location = New System.Drawing.Point(16, 80)
        Me.ArcMapFolder.MaxLength = 0
        Me.ArcMapFolder.Name = "ArcMapFolder"
        Me.ArcMapFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ArcMapFolder.Size = New System.Drawing.Size(345, 27)
        Me.ArcMapFolder.TabIndex = 4
        Me.ArcMapFolder.Text = "enter path or navigate folders"
        '
        'File1
        '
        Me.File1.BackColor = System.Drawing.SystemColors.Window
        Me.File1.Cursor = System.Windows.Forms.Cursors.Default
        Me.File1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.File1.FormattingEnabled = True
        Me.File1.Location = New System.Drawing.Point(8, 216)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*.shp"
        Me.File1.Size = New System.Drawing.Size(129, 74)
        Me.File1.TabIndex = 3
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(360, 344)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(81, 25)
        Me.Command1.TabIndex = 2
        Me.Command1.Text = "Continue"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'NewRefConcav
        '
        Me.NewRefConcav.AcceptsReturn = True
        Me.NewRefConcav.BackColor = System.Drawing.SystemColors.Window
        Me.NewRefConcav.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NewRefConcav.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewRefConcav.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NewRefConcav.Location = New System.Drawing.Point(104, 344)
        Me.NewRefConcav.MaxLength = 0
        Me.NewRefConcav.Name = "NewRefConcav"
        Me.NewRefConcav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewRefConcav.Size = New System.Drawing.Size(65, 25)
        Me.NewRefConcav.TabIndex = 0
        '
        'NavigateFrame
        '
        Me.NavigateFrame.BackColor = System.Drawing.SystemColors.Control
        Me.NavigateFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigateFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NavigateFrame.Location = New System.Drawing.Point(8, 32)
        Me.NavigateFrame.Name = "NavigateFrame"
        Me.NavigateFrame.Padding = New System.Windows.Forms.Padding(0)
        Me.NavigateFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NavigateFrame.Size = New System.Drawing.Size(361, 145)
        Me.NavigateFrame.TabIndex = 7
        Me.NavigateFrame.TabStop = False
        Me.NavigateFrame.Text = "Navigate to folder where shapefile is located  "
        '
        'NewLbl
        '
        Me.NewLbl.BackColor = System.Drawing.SystemColors.Control
        Me.NewLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewLbl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewLbl.Location = New System.Drawing.Point(8, 184)
        Me.NewLbl.Name = "NewLbl"
        Me.NewLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewLbl.Size = New System.Drawing.Size(121, 25)
        Me.NewLbl.TabIndex = 8
        Me.NewLbl.Text = "Select existing shapefile"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 49)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "New Reference Concavity"
        '
        'NewRefForm
        '
        Me.AcceptButton = Me.Command1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(496, 409)
        Me.Controls.Add(Me.Drive1)
        Me.Controls.Add(Me.ArcMapDirSearch)
        Me.Controls.Add(Me.ArcMapFolder)
        Me.Controls.Add(Me.File1)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.NewRefConcav)
        Me.Controls.Add(Me.NavigateFrame)
        Me.Controls.Add(Me.NewLbl)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "NewRefForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Reference Concavity"
        Me.ResumeLayout(False)

    End Sub
End Class
