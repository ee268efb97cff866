Imports System.IO
Imports Profiler1

''' <summary>
''' The commands that act on the streams of location_ij.txt (clsAddlayer90, clsKnickpoints90,
''' clsMutipleknickpts) and the Help Page (clsHelpPage).
''' </summary>
Public Class StreamCommandTests
    Inherits SessionTests

    ''' <summary>
    ''' Runs a command and closes every form it opens at once, so no modal dialog blocks the test,
    ''' and returns what the Dialogs helper recorded.
    ''' </summary>
    Private Function Click(Of T As New)() As List(Of String)
        Using dialogs As New Dialogs(Sub(form) form.Close())
            Session.Command(Of T)().OnClick()
            Return dialogs.Seen
        End Using
    End Function

    ''' <summary>
    ''' Three streams A, B and C are listed, but only A gets a stream file and only A and C get
    ''' knick files. The tests below rely on B having no knick file, and on the parameters pointing
    ''' the commands at the session folder.
    ''' </summary>
    Private Sub WriteStreams()
        Session.SetParameters()
        Session.Write("location_ij.txt", "1 1 500000 4100150 A", "2 2 500030 4100120 B", "3 3 500060 4100090 C")
        Session.Write("A_stream.txt", "500000 4100000 1000 20", "500030 4100000 2000 20", "500060 4100000 3000 35")
        Session.Write("A_knick.txt", "500030 4100000 120.5 2000")
        Session.Write("C_knick.txt", "500060 4100030 130 3000", "500090 4100030 125 3500")
    End Sub

    <Fact>
    Public Sub AddLayerMakesTheFirstStreamsShapefileAndLayer()
        WriteStreams()
        Click(Of clsAddlayer90)()

        ' Three stream rows give two features, and their ksn values are those of the second and
        ' third rows.
        Assert.Equal({20.0, 35.0}, Session.ReadShapefile("A_stream.shp").Select(Function(f) CDbl(f.Attributes("ksn"))))
        Assert.Contains("A_stream", Session.LayerNames())
    End Sub

    <Fact>
    Public Sub KnickpointsMakesTheFirstStreamsKnickShapefileAndLayer()
        WriteStreams()
        Assert.Contains(Click(Of clsKnickpoints90)(), Function(s) s.EndsWith(": finished making nickpoints"))

        ' Only A, the first stream of location_ij.txt, is made into a knick shapefile.
        Assert.Equal({"A"}, Session.ReadShapefile("A_knick.shp").Select(Function(f) CStr(f.Attributes("Stream"))))
        Assert.Contains("A_knick", Session.LayerNames())
    End Sub

    <Fact>
    Public Sub KnickpointsBeforeAnyParametersOpensSetParameters()
        Dim seen = Click(Of clsKnickpoints90)()

        Assert.Equal({"Profile Tool: You need to set the parameters first", "Set Parameters: "}, seen)
    End Sub

    <Fact>
    Public Sub AllKnickpointsSkipsAStreamWithoutKnickFile()
        WriteStreams()
        Click(Of clsMutipleknickpts)()

        ' C's two knick rows give two features, and B is skipped for lack of a file. The layer
        ' list puts the newest layer first, so A's layer went in before C's.
        Assert.Equal(2, Session.ReadShapefile("C_knick.shp").Length)
        Assert.True(File.Exists(Path.Combine(Session.Folder, "A_knick.shp")))
        Assert.False(File.Exists(Path.Combine(Session.Folder, "B_knick.shp")))
        Assert.Equal({"C_knick", "A_knick", "dem"}, Session.LayerNames())
    End Sub

    <Fact>
    Public Sub HelpPageShowsTheHelpForm()
        Assert.Equal({"Version and help information: "}, Click(Of clsHelpPage)())
    End Sub
End Class
