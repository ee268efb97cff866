Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto

''' <summary>
''' The Set Parameters dialog. Every job takes its folder and parameters from here. Saving writes
''' &lt;folder&gt;\&lt;project&gt;_parameters.txt in the order InputParamFrm reads it back, sets the
''' globals and opens the location files that PickingPtFrm writes picked points to.
''' </summary>
Public Class ParameterFrm

    Private Sub ArcMapDirSearch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapDirSearch.Change
        ArcMapFolder.Text = ArcMapDirSearch.Path
    End Sub

    Private Sub ArcMapFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapFolder.TextChanged
        Try
            Dim fs As Object = CreateObject("Scripting.FileSystemObject")
            If fs.folderexists(ArcMapFolder.Text) Then
                ArcMapDirSearch.Path = ArcMapFolder.Text
            End If
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
        Try
            ArcMapDirSearch.Path = Drive1.Drive
            ArcMapFolder.Text = Drive1.Drive
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    ''' <summary>
    ''' Each time the dialog shows, the DEM list is filled with the focus map's raster layers, keeping
    ''' the DEM chosen before.
    ''' </summary>
    Private Sub ParameterFrm_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Or GlobalVars.theAppReference Is Nothing Then Exit Sub
        Dim pMxDoc As IMxDocument = GlobalVars.theAppReference.Document
        Dim pEnumLayer As IEnumLayer = pMxDoc.FocusMap.Layers(Nothing, True)
        Dim pLayer As ILayer = pEnumLayer.Next
        DEMList.Items.Clear()
        Do Until pLayer Is Nothing
            If TypeOf pLayer Is IRasterLayer Then DEMList.Items.Add(pLayer.Name)
            pLayer = pEnumLayer.Next
        Loop
        DEMList.Text = GlobalVars.theDEM
        If DEMList.SelectedIndex = -1 And DEMList.Items.Count > 0 Then DEMList.SelectedIndex = 0
    End Sub

    Private Sub ImportParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImportParameters.Click
        If GlobalVars.formInputParamFrm Is Nothing Then GlobalVars.formInputParamFrm = New InputParamFrm
        GlobalVars.formInputParamFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each line is value, tab, name. Theta_ref is stored with its sign flipped, so -0.45 on the form
    ''' is 0.45 in the file; check boxes are stored as 0 or 1.
    ''' </summary>
    Private Sub SaveParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveParameters.Click
        Try
            Dim fs As Object = CreateObject("Scripting.FileSystemObject")
            Dim ParamFile As Object = fs.opentextfile(ArcMapFolder.Text & "\" & ProjectName.Text & "_parameters.txt", 2, True)
            ParamFile.WriteLine(Cellsize.Text & vbTab & "Cellsize")
            ParamFile.WriteLine(CDbl(ThetaRef.Text) * -1 & vbTab & "Theta_ref")
            ParamFile.WriteLine(RemoveSpikes.CheckState & vbTab & "RemoveSpikes")
            ParamFile.WriteLine(StepRemover.CheckState & vbTab & "StepRemover")
            ParamFile.WriteLine(SmoothProfile.CheckState & vbTab & "SmoothProfile")
            ParamFile.WriteLine(SmoothingWindow.Text & vbTab & "SmoothingWindow")
            ParamFile.WriteLine(SamplingInterval.Text & vbTab & "SamplingInterval")
            ParamFile.WriteLine(auto_k_sn_window.Text & vbTab & "auto_k_sn_window")
            ParamFile.WriteLine(SearchDistance.Text & vbTab & "SearchDistance")
            ParamFile.WriteLine(MinimumAccumulation.Text & vbTab & "MinimumAccumulation")
            ParamFile.Close()

            GlobalVars.theArcMapFolder = ArcMapFolder.Text
            GlobalVars.ArcmapFolder = ArcMapFolder.Text
            GlobalVars.theCellsize = Cellsize.Text
            GlobalVars.theDEM = DEMList.Text
            OpenLocationFiles()
            GlobalVars.QuestionParametersSet = True
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens location_ij.txt and &lt;project&gt;_location_ij.txt in the saved folder for appending,
    ''' creating them where missing.
    ''' </summary>
    Public Sub OpenLocationFiles()
        Dim fs As Object = CreateObject("Scripting.FileSystemObject")
        GlobalVars.theFile = fs.opentextfile(GlobalVars.theArcMapFolder & "\location_ij.txt", 8, True)
        GlobalVars.theProjectFile = fs.opentextfile(GlobalVars.theArcMapFolder & "\" & ProjectName.Text & "_location_ij.txt", 8, True)
    End Sub
End Class
