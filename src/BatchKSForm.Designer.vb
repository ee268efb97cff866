<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class BatchKSForm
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
    Public WithEvents txtxNewShapefileName As System.Windows.Forms.TextBox
    Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents BatchKS As System.Windows.Forms.Button
    Public WithEvents ArcMapFolder As System.Windows.Forms.TextBox
    Public WithEvents ArcMapDirSearch As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents NavigateFrame As System.Windows.Forms.GroupBox
    Public WithEvents label1 As System.Windows.Forms.Label
    Public WithEvents NewLbl As System.Windows.Forms.Label
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.txtxNewShapefileName = New System.Windows.Forms.TextBox
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.BatchKS = New System.Windows.Forms.Button
        Me.ArcMapFolder = New System.Windows.Forms.TextBox
        Me.ArcMapDirSearch = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.NavigateFrame = New System.Windows.Forms.GroupBox
        Me.label1 = New System.Windows.Forms.Label
        Me.NewLbl = New System.Windows.Forms.Label
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.txtxNewShapefileName)
        Me.Picture1.Controls.Add(Me.File1)
        Me.Picture1.Controls.Add(Me.BatchKS)
        Me.Picture1.Controls.Add(Me.ArcMapFolder)
        Me.Picture1.Controls.Add(Me.ArcMapDirSearch)
        Me.Picture1.Controls.Add(Me.Drive1)
        Me.Picture1.Controls.Add(Me.NavigateFrame)
        Me.Picture1.Controls.Add(Me.label1)
        Me.Picture1.Controls.Add(Me.NewLbl)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(585, 585)
        Me.Picture1.TabIndex = 5
        Me.Picture1.TabStop = True
        '
        'txtxNewShapefileName
        '
        Me.txtxNewShapefileName.AcceptsReturn = True
        Me.txtxNewShapefileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtxNewShapefileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtxNewShapefileName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtxNewShapefileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtxNewShapefileName.Location = New System.Drawing.Point(208, 192)
        Me.txtxNewShapefileName.MaxLength = 0
        Me.txtxNewShapefileName.Name = "txtxNewShapefileName"
        Me.txtxNewShapefileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtxNewShapefileName.Size = New System.Drawing.Size(153, 20)
        Me.txtxNewShapefileName.TabIndex = 9
        '
        'File1
        '
        Me.File1.BackColor = System.Drawing.SystemColors.Window
        Me.File1.Cursor = System.Windows.Forms.Cursors.Default
        Me.File1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.File1.FormattingEnabled = True
        Me.File1.Location = New System.Drawing.Point(8, 200)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*ks_data.txt"
        Me.File1.Size = New System.Drawing.Size(129, 74)
        Me.File1.TabIndex = 3
        '
        'BatchKS
        '
        Me.BatchKS.BackColor = System.Drawing.SystemColors.Control
        Me.BatchKS.Cursor = System.Windows.Forms.Cursors.Default
        Me.BatchKS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BatchKS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BatchKS.Location = New System.Drawing.Point(208, 232)
        Me.BatchKS.Name = "BatchKS"
        Me.BatchKS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BatchKS.Size = New System.Drawing.Size(161, 49)
        Me.BatchKS.TabIndex = 4
        Me.BatchKS.Text = "&Create a shapefile for selected Auto KS data file"
        Me.BatchKS.UseVisualStyleBackColor = False
        '
        'ArcMapFolder
        '
        Me.ArcMapFolder.AcceptsReturn = True
        Me.ArcMapFolder.BackColor = System.Drawing.SystemColors.Window
        Me.ArcMapFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ArcMapFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArcMapFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ArcMapFolder.Location = New System.Drawing.Point(16, 64)
        Me.ArcMapFolder.MaxLength = 0
        Me.ArcMapFolder.Name = "ArcMapFolder"
        Me.ArcMapFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ArcMapFolder.Size = New System.Drawing.Size(345, 20)
        Me.ArcMapFolder.TabIndex = 1
        Me.ArcMapFolder.Text = "enter path or navigate folders"
        '
        'ArcMapDirSearch
        '
        Me.ArcMapDirSearch.BackColor = System.Drawing.SystemColors.Window
        Me.ArcMapDirSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArcMapDirSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArcMapDirSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ArcMapDirSearch.FormattingEnabled = True
        Me.ArcMapDirSearch.IntegralHeight = False
        Me.ArcMapDirSearch.Location = New System.Drawing.Point(16, 96)
        Me.ArcMapDirSearch.Name = "ArcMapDirSearch"
        Me.ArcMapDirSearch.Size = New System.Drawing.Size(345, 51)
        Me.ArcMapDirSearch.TabIndex = 2
        '
        'Drive1
        '
        Me.Drive1.BackColor = System.Drawing.SystemColors.Window
        Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Drive1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Drive1.FormattingEnabled = True
        Me.Drive1.Location = New System.Drawing.Point(16, 40)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(345, 21)
        Me.Drive1.TabIndex = 0
        '
        'NavigateFrame
        '
        Me.NavigateFrame.BackColor = System.Drawing.SystemColors.Control
        Me.NavigateFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigateFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NavigateFrame.Location = New System.Drawing.Point(8, 24)
        Me.NavigateFrame.Name = "NavigateFrame"
        Me.NavigateFrame.Padding = New System.Windows.Forms.Padding(0)
        Me.NavigateFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NavigateFrame.Size = New System.Drawing.Size(361, 137)
        Me.NavigateFrame.TabIndex = 6
        Me.NavigateFrame.TabStop = False
        Me.NavigateFrame.Text = "Navigate to folder where Matlab output file is located  "
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.SystemColors.Control
        Me.label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label1.Location = New System.Drawing.Point(208, 176)
        Me.label1.Name = "label1"
        Me.label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label1.Size = New System.Drawing.Size(129, 17)
        Me.label1.TabIndex = 8
        Me.label1.Text = "New Shapefile Name"
        '
        'NewLbl
        '
        Me.NewLbl.BackColor = System.Drawing.SystemColors.Control
        Me.NewLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewLbl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewLbl.Location = New System.Drawing.Point(8, 168)
        Me.NewLbl.Name = "NewLbl"
        Me.NewLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewLbl.Size = New System.Drawing.Size(121, 25)
        Me.NewLbl.TabIndex = 7
        Me.NewLbl.Text = "Select Batch KS file produced by Matlab"
        '
        'BatchKSForm
        '
        Me.AcceptButton = Me.BatchKS
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(389, 318)
        Me.Controls.Add(Me.Picture1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 31)
        Me.Name = "BatchKSForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Select Batch KS file to import"
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
