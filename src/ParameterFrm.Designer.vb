<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParameterFrm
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
    Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents ArcMapFolder As System.Windows.Forms.TextBox
    Public WithEvents ArcMapDirSearch As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents NavigateFrame As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents ProjectName As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents DEMList As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Cellsize As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents ThetaRef As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents SmoothingWindow As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents SamplingInterval As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents auto_k_sn_window As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents SearchDistance As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents MinimumAccumulation As System.Windows.Forms.TextBox
    Public WithEvents RemoveSpikes As System.Windows.Forms.CheckBox
    Public WithEvents StepRemover As System.Windows.Forms.CheckBox
    Public WithEvents SmoothProfile As System.Windows.Forms.CheckBox
    Public WithEvents ImportParameters As System.Windows.Forms.Button
    Public WithEvents SaveParameters As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.ArcMapFolder = New System.Windows.Forms.TextBox
        Me.ArcMapDirSearch = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.NavigateFrame = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProjectName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DEMList = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Cellsize = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ThetaRef = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SmoothingWindow = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.SamplingInterval = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.auto_k_sn_window = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.SearchDistance = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.MinimumAccumulation = New System.Windows.Forms.TextBox
        Me.RemoveSpikes = New System.Windows.Forms.CheckBox
        Me.StepRemover = New System.Windows.Forms.CheckBox
        Me.SmoothProfile = New System.Windows.Forms.CheckBox
        Me.ImportParameters = New System.Windows.Forms.Button
        Me.SaveParameters = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Drive1
        '
        Me.Drive1.Location = New System.Drawing.Point(16, 32)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(345, 21)
        Me.Drive1.TabIndex = 0
        '
        'ArcMapFolder
        '
        Me.ArcMapFolder.Location = New System.Drawing.Point(16, 56)
        Me.ArcMapFolder.Name = "ArcMapFolder"
        Me.ArcMapFolder.Size = New System.Drawing.Size(345, 27)
        Me.ArcMapFolder.TabIndex = 1
        Me.ArcMapFolder.Text = "enter path or navigate folders"
        '
        'ArcMapDirSearch
        '
        Me.ArcMapDirSearch.IntegralHeight = False
        Me.ArcMapDirSearch.Location = New System.Drawing.Point(16, 88)
        Me.ArcMapDirSearch.Name = "ArcMapDirSearch"
        Me.ArcMapDirSearch.Size = New System.Drawing.Size(345, 51)
        Me.ArcMapDirSearch.TabIndex = 2
        '
        'NavigateFrame
        '
        Me.NavigateFrame.Location = New System.Drawing.Point(8, 16)
        Me.NavigateFrame.Name = "NavigateFrame"
        Me.NavigateFrame.Size = New System.Drawing.Size(361, 137)
        Me.NavigateFrame.TabIndex = 3
        Me.NavigateFrame.TabStop = False
        Me.NavigateFrame.Text = "Navigate to the folder Matlab reads and writes  "
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 171)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Project name"
        '
        'ProjectName
        '
        Me.ProjectName.Location = New System.Drawing.Point(176, 168)
        Me.ProjectName.Name = "ProjectName"
        Me.ProjectName.Size = New System.Drawing.Size(185, 21)
        Me.ProjectName.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 199)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "DEM"
        '
        'DEMList
        '
        Me.DEMList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DEMList.Location = New System.Drawing.Point(176, 196)
        Me.DEMList.Name = "DEMList"
        Me.DEMList.Size = New System.Drawing.Size(185, 21)
        Me.DEMList.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 227)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Cell size"
        '
        'Cellsize
        '
        Me.Cellsize.Location = New System.Drawing.Point(176, 224)
        Me.Cellsize.Name = "Cellsize"
        Me.Cellsize.Size = New System.Drawing.Size(185, 21)
        Me.Cellsize.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Reference concavity (Theta_ref)"
        '
        'ThetaRef
        '
        Me.ThetaRef.Location = New System.Drawing.Point(176, 252)
        Me.ThetaRef.Name = "ThetaRef"
        Me.ThetaRef.Size = New System.Drawing.Size(185, 21)
        Me.ThetaRef.TabIndex = 11
        Me.ThetaRef.Text = "-0.45"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 283)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Smoothing window"
        '
        'SmoothingWindow
        '
        Me.SmoothingWindow.Location = New System.Drawing.Point(176, 280)
        Me.SmoothingWindow.Name = "SmoothingWindow"
        Me.SmoothingWindow.Size = New System.Drawing.Size(185, 21)
        Me.SmoothingWindow.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 17)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Sampling interval"
        '
        'SamplingInterval
        '
        Me.SamplingInterval.Location = New System.Drawing.Point(176, 308)
        Me.SamplingInterval.Name = "SamplingInterval"
        Me.SamplingInterval.Size = New System.Drawing.Size(185, 21)
        Me.SamplingInterval.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 339)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Auto ksn window"
        '
        'auto_k_sn_window
        '
        Me.auto_k_sn_window.Location = New System.Drawing.Point(176, 336)
        Me.auto_k_sn_window.Name = "auto_k_sn_window"
        Me.auto_k_sn_window.Size = New System.Drawing.Size(185, 21)
        Me.auto_k_sn_window.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 367)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 17)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Search distance"
        '
        'SearchDistance
        '
        Me.SearchDistance.Location = New System.Drawing.Point(176, 364)
        Me.SearchDistance.Name = "SearchDistance"
        Me.SearchDistance.Size = New System.Drawing.Size(185, 21)
        Me.SearchDistance.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 395)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 17)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Minimum accumulation"
        '
        'MinimumAccumulation
        '
        Me.MinimumAccumulation.Location = New System.Drawing.Point(176, 392)
        Me.MinimumAccumulation.Name = "MinimumAccumulation"
        Me.MinimumAccumulation.Size = New System.Drawing.Size(185, 21)
        Me.MinimumAccumulation.TabIndex = 21
        '
        'RemoveSpikes
        '
        Me.RemoveSpikes.Location = New System.Drawing.Point(16, 420)
        Me.RemoveSpikes.Name = "RemoveSpikes"
        Me.RemoveSpikes.Size = New System.Drawing.Size(113, 21)
        Me.RemoveSpikes.TabIndex = 22
        Me.RemoveSpikes.Text = "Remove spikes"
        '
        'StepRemover
        '
        Me.StepRemover.Location = New System.Drawing.Point(136, 420)
        Me.StepRemover.Name = "StepRemover"
        Me.StepRemover.Size = New System.Drawing.Size(113, 21)
        Me.StepRemover.TabIndex = 23
        Me.StepRemover.Text = "Remove steps"
        '
        'SmoothProfile
        '
        Me.SmoothProfile.Location = New System.Drawing.Point(256, 420)
        Me.SmoothProfile.Name = "SmoothProfile"
        Me.SmoothProfile.Size = New System.Drawing.Size(113, 21)
        Me.SmoothProfile.TabIndex = 24
        Me.SmoothProfile.Text = "Smooth profile"
        '
        'ImportParameters
        '
        Me.ImportParameters.Location = New System.Drawing.Point(16, 456)
        Me.ImportParameters.Name = "ImportParameters"
        Me.ImportParameters.Size = New System.Drawing.Size(113, 33)
        Me.ImportParameters.TabIndex = 25
        Me.ImportParameters.Text = "&Import parameter file"
        '
        'SaveParameters
        '
        Me.SaveParameters.Location = New System.Drawing.Point(248, 456)
        Me.SaveParameters.Name = "SaveParameters"
        Me.SaveParameters.Size = New System.Drawing.Size(113, 33)
        Me.SaveParameters.TabIndex = 26
        Me.SaveParameters.Text = "&Save parameters"
        '
        'ParameterFrm
        '
        Me.AcceptButton = Me.SaveParameters
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 504)
        Me.Controls.Add(Me.Drive1)
        Me.Controls.Add(Me.ArcMapFolder)
        Me.Controls.Add(Me.ArcMapDirSearch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProjectName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DEMList)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cellsize)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ThetaRef)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SmoothingWindow)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SamplingInterval)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.auto_k_sn_window)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.SearchDistance)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.MinimumAccumulation)
        Me.Controls.Add(Me.RemoveSpikes)
        Me.Controls.Add(Me.StepRemover)
        Me.Controls.Add(Me.SmoothProfile)
        Me.Controls.Add(Me.ImportParameters)
        Me.Controls.Add(Me.SaveParameters)
        Me.Controls.Add(Me.NavigateFrame)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ParameterFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Parameters"
        Me.ResumeLayout(False)

    End Sub
End Class
