Imports System.IO
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.SystemUI
Imports Profiler1

''' <summary>
''' Select Points: a click of clsPT2Matlab90 on the map sends the point through clsProfiler90.SendPt2Matlab
''' to PickingPtFrm. The map window is 180 x 150 pixels over the sample DEM (6 x 5 cells of 30 m from
''' 500000, 4100000), so a pixel is a metre.
''' </summary>
Public Class SelectPointsTests
    Inherits SessionTests

    Public Sub New()
        CType(Session.Map.ScreenDisplay.DisplayTransformation, DisplayTransformation).DeviceFrame = New Drawing.Size(180, 150)
    End Sub

    ''' <summary>Clicks the tool at a pixel and answers the name dialog with one of its buttons.</summary>
    Private Function Pick(ByVal X As Integer, ByVal Y As Integer, ByVal name As String, Optional ByVal closeFile As Boolean = False) As List(Of String)
        Dim tool = Session.Command(Of clsPT2Matlab90)()
        Using dialogs As New Dialogs(Sub(form)
                                         Dim picking = TryCast(form, PickingPtFrm)
                                         If picking Is Nothing Then
                                             form.Close()
                                             Return
                                         End If
                                         picking.NameOfSegment.Text = name
                                         ' a name is submitted and the dialog hides; without one, it is closed after the warning
                                         Call If(closeFile, picking.savePTquit, picking.savePT).PerformClick()
                                         picking.Close()
                                     End Sub)
            tool.OnClick()
            CType(tool, ITool).OnMouseUp(1, 0, X, Y)
            Return dialogs.Seen
        End Using
    End Function

    <Fact>
    Public Sub AClickWritesTheCellThePointAndTheNameToBothFiles()
        Session.SetParameters()
        Pick(45, 75, "creek")

        Dim expected = {"3 2 500045 4100075 creek"}
        Assert.Equal(expected, File.ReadAllLines(Path.Combine(Session.Folder, "location_ij.txt")))
        Assert.Equal(expected, File.ReadAllLines(Path.Combine(Session.Folder, "proj_location_ij.txt")))
    End Sub

    <Fact>
    Public Sub AfterTheFilesAreClosedTheNextPointIsAppended()
        Session.SetParameters()
        Pick(0, 0, "first", closeFile:=True)
        Assert.Null(GlobalVars.theFile)
        Pick(179, 149, "second")

        Assert.Equal({"1 1 500000 4100150 first", "5 6 500179 4100001 second"}, File.ReadAllLines(Path.Combine(Session.Folder, "location_ij.txt")))
    End Sub

    <Fact>
    Public Sub WithoutTheChosenDEMInTheMapNoFileIsSaidToBeReady()
        Session.SetParameters()
        Session.Map.Layers(Nothing, True).Next().Name = "renamed"
        Dim seen = Pick(45, 75, "creek")

        Assert.Contains(seen, Function(s) s.StartsWith("Underlying code error"))
        Assert.DoesNotContain("Profile Tool: A file is ready for Matlab to read", seen)
    End Sub

    <Fact>
    Public Sub AnEmptyNameWritesNothing()
        Session.SetParameters()
        Dim seen = Pick(45, 75, "")

        Assert.Contains("Warning, no name entered: Please enter a stream name", seen)
        Assert.Empty(File.ReadAllLines(Path.Combine(Session.Folder, "location_ij.txt")))
    End Sub

    <Fact>
    Public Sub WithoutParametersTheToolOpensSetParameters()
        Dim seen = Pick(45, 75, "creek")

        Assert.Contains("Profile tool: You need to set the parameters first", seen)
        Assert.Contains(seen, Function(s) s.StartsWith("Set Parameters"))
        Assert.False(File.Exists(Path.Combine(Session.Folder, "location_ij.txt")))
    End Sub
End Class
