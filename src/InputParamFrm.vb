' Lets the user pick a folder and a saved parameter text file, then reads that file line by line
' into the fields of the parameter form, creating that form if needed. The directory control's
' path drives the file list. The UseOldNames check box switches the list between all .txt files
' and only *_parameters.txt files. On load, folder, path and drive are copied from the parameter
' form; after a successful import they are copied back and this form closes.
Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesOleDB
Imports ESRI.ArcGIS.Geoprocessing

Public Class InputParamFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the folder text box and the file list in step with the chosen directory, and reapplies
    ''' the pattern so the list refreshes under the current naming mode.
    ''' </summary>
    Private Sub ArcMapDirSearch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapDirSearch.Change
        ArcMapFolder.Text = ArcMapDirSearch.Path
        ImportParametersFileList.Path = ArcMapFolder.Text
        If UseOldNames.CheckState = System.Windows.Forms.CheckState.Checked Then
            ImportParametersFileList.Pattern = "*.txt"
            ImportParametersFileList.Refresh()
        Else
            ImportParametersFileList.Pattern = "*_parameters.txt"
            ImportParametersFileList.Refresh()
        End If
    End Sub

    Private Sub ArcMapFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapFolder.TextChanged

    End Sub

    ''' <summary>
    ''' Reads ten lines in a fixed order: cell size, reference theta, three check flags, smoothing
    ''' window, sampling interval, auto k_sn window, search distance and minimum accumulation. Only
    ''' the text before the first tab on each line is used. Reading past the end, or a non-numeric
    ''' theta or flag, raises an error that jumps to importerror.
    ''' </summary>
    Private Sub FileImporter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileImporter.Click
        On Error GoTo importerror

        Dim a_io, ARC As Object, buffer As String
        Dim b_io() As String, b2 As String

        'reads in parameter file

        a_io = CreateObject("Scripting.FileSystemObject")
        ' Mode 1 opens the file for reading only.
        ARC = a_io.opentextfile(ImportParametersFileList.Path & "\" & ImportParametersFileList.FileName, 1)

        If formParameterFrm Is Nothing Then formParameterFrm = New ParameterFrm
        ' The project name is the file name minus its suffix. For example, "site_parameters.txt"
        ' (19 characters) minus 15 gives "site", and an old-style "site.txt" minus 4 also gives
        ' "site".
        If Microsoft.VisualBasic.Right(ImportParametersFileList.FileName, 15) = "_parameters.txt" Then
            formParameterFrm.ProjectName.Text = Microsoft.VisualBasic.Left(ImportParametersFileList.FileName, Len(ImportParametersFileList.FileName) - 15)
        Else
            formParameterFrm.ProjectName.Text = Microsoft.VisualBasic.Left(ImportParametersFileList.FileName, Len(ImportParametersFileList.FileName) - 4)
        End If

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.Cellsize.Text = b2

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        ' The stored value is sign-flipped on import, so a line of 30 shows as -30.
        formParameterFrm.ThetaRef.Text = CDbl(b2) * -1

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        ' Flags are read as numbers and used directly as check states, so 0 clears the box and 1
        ' checks it.
        formParameterFrm.RemoveSpikes.CheckState = CShort(b2)

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.StepRemover.CheckState = CShort(b2)


        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.SmoothProfile.CheckState = CShort(b2)

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.SmoothingWindow.Text = b2

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.SamplingInterval.Text = b2

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.auto_k_sn_window.Text = b2

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.SearchDistance.Text = b2

        buffer = ARC.readline
        b_io = Split(buffer, vbTab, -1, CompareMethod.Text)
        b2 = b_io(0)
        formParameterFrm.MinimumAccumulation.Text = b2

        ARC.Close()

        ' Hands the current location back to the parameter form before this form closes.
        formParameterFrm.ArcMapFolder.Text = ArcMapFolder.Text
        formParameterFrm.ArcMapDirSearch.Path = ArcMapDirSearch.Path
        formParameterFrm.Drive1.Drive = Drive1.Drive

        Me.Hide()
        Me.Close()
        Exit Sub
' On failure the message is shown and the reader is closed if it was opened. This form stays open
' so another file can be picked.
importerror:
        MsgBox(Err.Description, MsgBoxStyle.Information, "Importing Parameter File")
        If Not ARC Is Nothing Then ARC.Close()

    End Sub
	
	Private Sub InputParamFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ArcMapFolder.Text = formParameterFrm.ArcMapFolder.Text
        ArcMapDirSearch.Path = formParameterFrm.ArcMapDirSearch.Path
        Drive1.Drive = formParameterFrm.Drive1.Drive
        ' The box starts unchecked, so the list starts on the *_parameters.txt pattern.
        UseOldNames.CheckState = System.Windows.Forms.CheckState.Unchecked
        If UseOldNames.CheckState = System.Windows.Forms.CheckState.Checked Then
            ImportParametersFileList.Pattern = "*.txt"
            ImportParametersFileList.Refresh()
        Else
            ImportParametersFileList.Pattern = "*_parameters.txt"
            ImportParametersFileList.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Toggling the box switches between listing every .txt file and only the *_parameters.txt
    ''' ones.
    ''' </summary>
    Private Sub UseOldNames_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UseOldNames.CheckStateChanged
        If UseOldNames.CheckState = System.Windows.Forms.CheckState.Checked Then
            ImportParametersFileList.Pattern = "*.txt"
            ImportParametersFileList.Refresh()
        Else
            ImportParametersFileList.Pattern = "*_parameters.txt"
            ImportParametersFileList.Refresh()
        End If
    End Sub
End Class
