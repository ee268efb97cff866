Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.SystemUI
Imports Profiler1

''' <summary>The toolbar and the tool template, as the stand-in host joins them.</summary>
Public Class ToolbarTests

    <Fact>
    Public Sub TheRegisteredToolbarHasItsSevenCommandsInOrder()
        Dim host As New Host.HostWindow(GetType(clsProfilerToolbar).Assembly, {}, {})

        Assert.Contains("HKEY_CLASSES_ROOT\CLSID\{a5014ea7-9146-40ad-a716-bc6f0f2dce2c}", MxCommandBars.Keys)
        ' Captions are compared exactly, so the padding spaces in some of them matter.
        Assert.Equal({"Set Parameters  ", "Select Points", "Import Streams", "Import Knicks", " New Theta_ref ", " Auto KS Import ", "Help Page"},
                     host.Bar.Controls.Cast(Of Control)().Select(Function(b) b.Text))
    End Sub

    <Fact>
    Public Sub TheToolIsEnabledOnlyWithAHookThatHasAnActiveView()
        Dim host As New Host.HostWindow(GetType(clsProfilerToolbar).Assembly, {"Profiler1.Tool1"}, {})
        Dim toolButton = host.Bar.Controls.Cast(Of Control)().Last()
        Assert.Equal("Select Points", toolButton.Text)
        Assert.True(toolButton.Enabled)

        Dim tool As ICommand = New clsPT2Matlab100
        ' A plain Object as hook offers no active view, so the tool must report itself disabled.
        tool.OnCreate(New Object)
        Assert.False(tool.Enabled)
    End Sub
End Class
