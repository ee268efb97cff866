Imports System.IO
Imports ESRI.ArcGIS.Carto
Imports Profiler1

''' <summary>
''' Import Streams (clsBatchStreams, SelectStreamsForm) and Import Knicks (clsBatchKnicks2 and clsBatchKnicks,
''' SelectKnicksForm): the streams of location_ij.txt that Matlab wrote files for become shapefiles and layers.
''' </summary>
Public Class ImportTests
    Inherits SessionTests

    Public Sub New()
        Session.SetParameters()
        ' Stream C is listed but gets no _stream or _knick file, so only A and B are expected to
        ' be converted.
        Session.Write("location_ij.txt", "1 1 500000 4100150 A", "2 2 500030 4100120 B", "3 3 500060 4100090 C")
        For Each name In {"A", "B"}
            ' Rows are easting, northing, area and ksn, giving two ksn runs (20, then 35) and so
            ' two reaches per stream; knick rows are easting, northing, elevation and area.
            Session.Write(name & "_stream.txt", "500000 4100000 1000 20", "500030 4100000 2000 20", "500060 4100000 3000 35", "500090 4100000 4000 35")
            Session.Write(name & "_knick.txt", "500030 4100000 120.5 2000", "500060 4100030 130 3000")
        Next
    End Sub

    ''' <summary>Selects every listed stream, ticks Append with a new shapefile's name if one is given, and converts.</summary>
    Private Function Convert(Of T As New)(ByVal appendTo As String, Optional ByVal selectAll As Boolean = True) As List(Of String)
        Using dialogs As New Dialogs(Sub(form)
                                         ' Controls indexed by name give Nothing when absent, so
                                         ' windows without a Picture1 container are left to
                                         ' Dialogs.
                                         Dim picture = form.Controls("Picture1")
                                         If picture Is Nothing Then Return
                                         ' An empty appendTo leaves Append unticked, so each
                                         ' stream gets its own shapefile named after it.
                                         If appendTo <> "" Then
                                             CType(picture.Controls("AppendOrNot"), CheckBox).Checked = True
                                             picture.Controls("NewShapefile").Text = appendTo
                                         End If
                                         If selectAll Then CType(picture.Controls("SelectAll"), Button).PerformClick()
                                         ' The convert button's name depends on the form:
                                         ' BatchStreams on SelectStreamsForm, BatchKnicks on any
                                         ' other.
                                         CType(picture.Controls(If(TypeOf form Is SelectStreamsForm, "BatchStreams", "BatchKnicks")), Button).PerformClick()
                                         form.Close()
                                     End Sub)
            Session.Command(Of T)().OnClick()
            Return dialogs.Seen
        End Using
    End Function

    <Fact>
    Public Sub ImportStreamsMakesAShapefileAndLayerForEachChosenStream()
        Convert(Of clsBatchStreams)("")

        For Each name In {"A", "B"}
            Dim reaches = Session.ReadShapefile(name & "_stream.shp")
            Assert.Equal(2, reaches.Length)
            ' FigureLink's backslashes are turned into "/" so the expected path, built with
            ' Path.Combine, matches on either separator.
            Assert.Equal({name, 1000.0, 2000.0, -0.45, 20.0, 0.0, 0.0, Path.Combine(Session.Folder, name) & ".fig"},
                         {"Stream", "Min_Area", "Max_Area", "Theta_Ref", "ksn", "Theta_Ref2", "ksn_new", "FigureLink"}.Select(Function(f) reaches(0).Attributes(f)).Select(Function(v) CObj(If(TypeOf v Is String, CStr(v).Replace("\", "/"), v))))
            ' The second reach covers the last two points: areas 3000 and 4000, ksn 35.
            Assert.Equal({3000.0, 4000.0, 35.0}, {"Min_Area", "Max_Area", "ksn"}.Select(Function(f) CDbl(reaches(1).Attributes(f))))
            ' the second reach starts where the first ended
            Assert.Equal({500030.0, 500060.0, 500090.0}, reaches(1).Geometry.Coordinates.Select(Function(c) c.X))
        Next
        Assert.Contains("A_stream", Session.LayerNames())
        Assert.Contains("B_stream", Session.LayerNames())
    End Sub

    <Fact>
    Public Sub ImportStreamsWithAppendMergesThemIntoOneShapefileHotlinkedOnItsFigures()
        Convert(Of clsBatchStreams)("merged")

        ' Select all moves the streams to the output list from the last, so B comes first
        Dim merged = Session.ReadShapefile("merged.shp")
        Assert.Equal({"B", "B", "A", "A"}, merged.Select(Function(f) CStr(f.Attributes("Stream"))))
        ' Layers(Nothing, True) walks every layer, descending into group layers, and the loop
        ' stops at the first one named merged.
        Dim layers = Session.Map.Layers(Nothing, True)
        Dim layer = layers.Next()
        Do Until layer.Name = "merged"
            layer = layers.Next()
        Loop
        ' The merged layer's hotlink field is what lets a click on a reach open its figure.
        Assert.Equal("FigureLink", CType(layer, IHotlinkContainer).HotlinkField)
    End Sub

    <Fact>
    Public Sub ImportKnicksMakesAShapefileAndLayerForEachChosenStream()
        Convert(Of clsBatchKnicks2)("")

        For Each name In {"A", "B"}
            Dim knicks = Session.ReadShapefile(name & "_knick.shp")
            Assert.Equal({500030.0, 500060.0}, knicks.Select(Function(k) k.Geometry.Coordinate.X))
            ' The first knick takes its third and fourth columns, 120.5 and 2000, as Elevation and
            ' Area.
            Assert.Equal({name, 120.5, 2000.0}, {"Stream", "Elevation", "Area"}.Select(Function(f) knicks(0).Attributes(f)))
            Assert.Contains(name & "_knick", Session.LayerNames())
        Next
    End Sub

    <Fact>
    Public Sub ImportKnicksWithAppendMergesThemIntoOneShapefile()
        Convert(Of clsBatchKnicks2)("knicks")

        ' As with streams, Select all moves B to the output list before A.
        Assert.Equal({"B", "B", "A", "A"}, Session.ReadShapefile("knicks.shp").Select(Function(f) CStr(f.Attributes("Stream"))))
        Assert.Contains("knicks", Session.LayerNames())
    End Sub

    <Fact>
    Public Sub ConvertingWithNoStreamChosenWarns()
        Assert.Contains("Warning: Please select streams to load", Convert(Of clsBatchStreams)("", selectAll:=False))
        ' The older clsBatchKnicks command is checked here too, for the same warning when nothing
        ' is selected.
        Assert.Contains("Warning: Please select streams to load", Convert(Of clsBatchKnicks)("", selectAll:=False))
        Assert.Empty(Directory.GetFiles(Session.Folder, "*.shp"))
    End Sub
End Class
