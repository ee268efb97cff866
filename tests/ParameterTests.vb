Imports System.IO
Imports Profiler1

''' <summary>Set Parameters (clsParameters90, ParameterFrm) and the import of a parameter file (InputParamFrm).</summary>
Public Class ParameterTests
    Inherits SessionTests

    <Fact>
    Public Sub SavingWritesTheParameterFileAndSetsTheGlobals()
        Session.SetParameters()

        ' Each line is a value, a tab and a name; the last three parameters are saved with empty
        ' values.
        Assert.Equal({"30" & vbTab & "Cellsize", "0.45" & vbTab & "Theta_ref", "1" & vbTab & "RemoveSpikes",
                      "0" & vbTab & "StepRemover", "0" & vbTab & "SmoothProfile", "250" & vbTab & "SmoothingWindow",
                      "12" & vbTab & "SamplingInterval", vbTab & "auto_k_sn_window", vbTab & "SearchDistance",
                      vbTab & "MinimumAccumulation"}, File.ReadAllLines(Path.Combine(Session.Folder, "proj_parameters.txt")))
        Assert.True(GlobalVars.QuestionParametersSet)
        Assert.Equal(Session.Folder, GlobalVars.theArcMapFolder)
        Assert.Equal(Session.Folder, GlobalVars.ArcmapFolder)
        Assert.Equal("30", GlobalVars.theCellsize)
        Assert.Equal("dem", GlobalVars.theDEM)
        Assert.True(File.Exists(Path.Combine(Session.Folder, "location_ij.txt")))
        Assert.True(File.Exists(Path.Combine(Session.Folder, "proj_location_ij.txt")))
    End Sub

    <Fact>
    Public Sub ImportingASavedFileFillsTheDialog()
        ' All ten lines are given, in the order the saved file above uses.
        Session.Write("old_parameters.txt", "10" & vbTab & "Cellsize", "0.5" & vbTab & "Theta_ref", "1" & vbTab & "RemoveSpikes",
                      "1" & vbTab & "StepRemover", "0" & vbTab & "SmoothProfile", "300" & vbTab & "SmoothingWindow",
                      "6" & vbTab & "SamplingInterval", "500" & vbTab & "auto_k_sn_window", "20" & vbTab & "SearchDistance",
                      "1000" & vbTab & "MinimumAccumulation")
        Dim dialog = Import("old_parameters.txt")

        ' The project name is the file name up to "_parameters.txt", here "old".
        Assert.Equal("old", dialog.ProjectName.Text)
        Assert.Equal("10", dialog.Cellsize.Text)
        ' The file stores 0.5, but the dialog shows the concavity negated.
        Assert.Equal("-0.5", dialog.ThetaRef.Text)
        ' The values 1, 1 and 0 of RemoveSpikes, StepRemover and SmoothProfile become the check
        ' states.
        Assert.Equal({CheckState.Checked, CheckState.Checked, CheckState.Unchecked}, {dialog.RemoveSpikes.CheckState, dialog.StepRemover.CheckState, dialog.SmoothProfile.CheckState})
        Assert.Equal({"300", "6", "500", "20", "1000"}, {dialog.SmoothingWindow.Text, dialog.SamplingInterval.Text, dialog.auto_k_sn_window.Text, dialog.SearchDistance.Text, dialog.MinimumAccumulation.Text})
        ' The folder typed by the handler is expected to survive the import unchanged.
        Assert.Equal(Session.Folder, dialog.ArcMapFolder.Text)
    End Sub

    <Fact>
    Public Sub ImportingAShortFileShowsItsMessageAndFillsNothingMore()
        Session.Write("short_parameters.txt", "10" & vbTab & "Cellsize", "0.5" & vbTab & "Theta_ref")
        Dim seen As New List(Of String)
        Dim dialog = Import("short_parameters.txt", seen)

        ' A file of only two lines makes the import show a message box titled "Importing Parameter
        ' File:".
        Assert.Contains(seen, Function(s) s.StartsWith("Importing Parameter File:"))
        Assert.Equal("-0.5", dialog.ThetaRef.Text)
        ' The lines that are present are still applied, as ThetaRef shows, but fields past the end
        ' of the file stay empty.
        Assert.Equal("", dialog.SmoothingWindow.Text)
    End Sub

    ''' <summary>Opens Set Parameters, imports the file through its import button, and closes the dialog.</summary>
    Private Function Import(ByVal name As String, Optional ByVal seen As List(Of String) = Nothing) As ParameterFrm
        ' The handler is called once per new window: first ParameterFrm, whose import button opens
        ' InputParamFrm, which a later tick hands back here.
        Dim handler = Sub(form As Form)
                          If TypeOf form Is ParameterFrm Then
                              CType(form, ParameterFrm).ArcMapFolder.Text = Session.Folder
                              CType(form, ParameterFrm).ImportParameters.PerformClick()
                          ElseIf TypeOf form Is InputParamFrm Then
                              Dim importer = CType(form, InputParamFrm)
                              importer.ImportParametersFileList.SelectedItem = name
                              ' the import, and its message if it fails, then both dialogs are closed
                              importer.FileImporter.PerformClick()
                              importer.Close()
                              ' The parameter form is closed through the global that also gives
                              ' the return value, so the caller reads a closed form whose controls
                              ' still hold the imported values.
                              GlobalVars.formParameterFrm.Close()
                          End If
                      End Sub
        Using dialogs As New Dialogs(handler)
            Session.Command(Of clsParameters90)().OnClick()
            If seen IsNot Nothing Then seen.AddRange(dialogs.Seen)
        End Using
        Return GlobalVars.formParameterFrm
    End Function
End Class
