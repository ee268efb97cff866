Imports System.IO
Imports NetTopologySuite.Features
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.IO.Esri
Imports Profiler1

''' <summary>
''' Auto KS Import (clsAddBatchKSstream, BatchKSForm) and the conversions to a new reference concavity
''' (clsNewReferenceConcavity2 and clsNewReferenceConcavity, NewRefForm).
''' </summary>
Public Class ConversionTests
    Inherits SessionTests

    ''' <summary>Opens a form by its command, types a folder into it, picks a file, fills a box and clicks.</summary>
    Private Function Run(Of T As New)(ByVal folder As String, ByVal file As String, ByVal box As String, ByVal text As String, ByVal button As String) As List(Of String)
        ' Only a form with a File1 list is filled in; any other window is left alone, so Dialogs
        ' records it and closes it after its timeout.
        Using dialogs As New Dialogs(Sub(form)
                                         Dim controls = form.Controls.Find("File1", True)
                                         If controls.Length = 0 Then Return
                                         ' Controls.Find searches nested containers too, and
                                         ' indexing (0) assumes each named control exists on the
                                         ' form that has File1.
                                         form.Controls.Find("ArcMapFolder", True)(0).Text = folder
                                         CType(controls(0), ListBox).SelectedItem = file
                                         form.Controls.Find(box, True)(0).Text = text
                                         CType(form.Controls.Find(button, True)(0), Button).PerformClick()
                                         form.Close()
                                     End Sub)
            ' Seen is returned inside the Using because disposing Dialogs stops its timer, so
            ' windows opened after this point would not be recorded.
            Session.Command(Of T)().OnClick()
            Return dialogs.Seen
        End Using
    End Function

    ''' <summary>Stream index 0 is a stream like any other: its first reach starts at its first point.</summary>
    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub AutoKSImportMakesAReachForEachKsnRun(ByVal stream As Integer)
        ' The saved parameters supply the per-reach constants asserted below: Theta_ref 0.45
        ' (stored as -0.45), RemoveSpikes 1, SmoothingWindow 250 and SamplingInterval 12.
        Session.SetParameters()
        Dim matlab = Path.Combine(Session.Folder, "matlab")
        Directory.CreateDirectory(matlab)
        ' Each row is stream, easting, northing, area and ksn, so the four points form two runs of
        ' equal ksn, 20 then 35, which should give two reaches.
        File.WriteAllLines(Path.Combine(matlab, "river_ks_data.txt"), {"500000 4100000 1000 20", "500030 4100000 2000 20", "500060 4100000 3000 35", "500090 4100000 4000 35"}.Select(Function(l) stream & " " & l))
        Dim seen = Run(Of clsAddBatchKSstream)(matlab, "river_ks_data.txt", "txtxNewShapefileName", "ksn", "BatchKS")

        ' Entries are "title: prompt", so StartsWith tests the window title; the joined list
        ' becomes the failure message and shows every window seen.
        Assert.False(seen.Any(Function(s) s.StartsWith("Underlying code error")), String.Join(vbLf, seen))
        Dim reaches = NetTopologySuite.IO.Esri.Shapefile.ReadAllFeatures(Path.Combine(matlab, "ksn.shp"))
        Dim fields = {"Stream", "Easting", "Min_Area", "Max_Area", "Theta_Ref", "ksn", "Theta_Ref2", "ksn_new", "RMSpike", "SmoothWind", "ContIntv"}
        ' In the first reach, Easting and Min_Area take the values of its last point (500030, area
        ' 2000) and Max_Area takes its first point's area, 1000.
        Assert.Equal({stream, 500030, 2000, 1000, -0.45, 20, 0, 0, 1, 250, 12}, fields.Select(Function(f) CDbl(reaches(0).Attributes(f))))
        Assert.Equal({stream, 500090, 4000, 3000, -0.45, 35, 0, 0, 1, 250, 12}, fields.Select(Function(f) CDbl(reaches(1).Attributes(f))))
        Assert.Equal({500000.0, 500030}, reaches(0).Geometry.Coordinates.Select(Function(c) c.X))
        ' The second reach begins at 500030, where the first ended, rather than at its own first
        ' point 500060.
        Assert.Equal({500030.0, 500060, 500060, 500090}, reaches(1).Geometry.Coordinates.Select(Function(c) c.X))
        Assert.Contains("ksn", Session.LayerNames())
    End Sub

    <Fact>
    Public Sub AutoKSImportWithoutAShapefileNameWritesNothing()
        Session.Write("river_ks_data.txt", "1 500000 4100000 1000 20")
        ' The name box is left empty, which should stop the import with a message box before any
        ' shapefile is written.
        Dim seen = Run(Of clsAddBatchKSstream)(Session.Folder, "river_ks_data.txt", "txtxNewShapefileName", "", "BatchKS")

        Assert.Contains(seen, Function(s) s.EndsWith(": Please enter a new shapefile name"))
        Assert.Empty(Directory.GetFiles(Session.Folder, "*.shp"))
    End Sub

    ''' <summary>A reach of ksn 20 at Theta_ref 0.45 whose areas have the geometric mean 1e7.</summary>
    Private Sub WriteReach(ByVal name As String, ByVal shape As Geometry)
        ' The geometric mean of 1e6 and 1e8 is 1e7, whose log10 of 7 makes the expected ksn_new
        ' easy to compute.
        Dim attributes As New AttributesTable From {{"Min_Area", 1000000.0}, {"Max_Area", 100000000.0}, {"Theta_Ref", 0.45}, {"ksn", 20.0}, {"Theta_Ref2", 0.0}, {"ksn_new", 0.0}}
        NetTopologySuite.IO.Esri.Shapefile.WriteAllFeatures({New Feature(shape, attributes)}, Path.Combine(Session.Folder, name))
    End Sub

    Private Function Line() As Geometry
        Return New LineString({New Coordinate(0, 0), New Coordinate(1, 1)})
    End Function

    <Fact>
    Public Sub NewThetaRefRewritesKsnNewAndThetaRef2OfAStreamShapefile()
        WriteReach("A_stream.shp", Line())
        Run(Of clsNewReferenceConcavity2)(Session.Folder, "A_stream.shp", "NewRefConcav", "0.5", "Command1")

        Dim reach = Session.ReadShapefile("A_stream.shp").Single()
        ' ksn_new is ksn times the mean area raised to the change in concavity: 20 × (1e7)^(0.5 −
        ' 0.45) = 20 × 10^0.35.
        Assert.Equal(20 * 10 ^ 0.35, CDbl(reach.Attributes("ksn_new")), 6)
        Assert.Equal(0.5, CDbl(reach.Attributes("Theta_Ref2")), 6)
    End Sub

    <Fact>
    Public Sub NewThetaRefRefusesAShapefileWithoutStreamInItsName()
        WriteReach("A_reaches.shp", Line())
        Dim seen = Run(Of clsNewReferenceConcavity2)(Session.Folder, "A_reaches.shp", "NewRefConcav", "0.5", "Command1")

        ' This exact entry joins the warning's title and its prompt with ": ".
        Assert.Contains("Warning - shapefile name must include 'stream': Please pick a stream shapefile", seen)
        ' The refusal leaves the file untouched, so ksn_new keeps the 0 WriteReach gave it.
        Assert.Equal(0.0, CDbl(Session.ReadShapefile("A_reaches.shp").Single().Attributes("ksn_new")))
    End Sub

    <Fact>
    Public Sub NewReferenceConcavityConvertsAnyPolylineShapefile()
        WriteReach("A_reaches.shp", Line())
        Run(Of clsNewReferenceConcavity)(Session.Folder, "A_reaches.shp", "NewRefConcav", "0.4", "Command1")

        ' Lowering the concavity to 0.4 flips the sign: 20 × (1e7)^(0.4 − 0.45) = 20 × 10^-0.35;
        ' this command accepts the name without "stream".
        Assert.Equal(20 * 10 ^ -0.35, CDbl(Session.ReadShapefile("A_reaches.shp").Single().Attributes("ksn_new")), 6)
    End Sub

    <Fact>
    Public Sub NewReferenceConcavityRefusesAPointShapefile()
        WriteReach("A_points.shp", New Point(0, 0))
        Dim seen = Run(Of clsNewReferenceConcavity)(Session.Folder, "A_points.shp", "NewRefConcav", "0.4", "Command1")

        Assert.Contains(seen, Function(s) s.EndsWith(": Select a single polyline layer or polyline shapefile"))
        ' Only geometry type is checked here, and a point shapefile leaves ksn_new at its written
        ' 0.
        Assert.Equal(0.0, CDbl(Session.ReadShapefile("A_points.shp").Single().Attributes("ksn_new")))
    End Sub
End Class
