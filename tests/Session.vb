Imports System.IO
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.SystemUI
Imports Profiler1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the host gives the add-in at its start: a new application with the sample DEM in its map, a new
''' working folder, and the add-in's globals as they are when it is first loaded.
''' </summary>
Public Class Session
    Implements IDisposable
    Public ReadOnly App As New ESRI.ArcGIS.Framework.Application
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "profiler-" & Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Folder)
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
        For Each field In GetType(GlobalVars).GetFields()
            field.SetValue(Nothing, If(field.FieldType.IsValueType, Activator.CreateInstance(field.FieldType), Nothing))
        Next
        Dim dem As New RasterLayer
        dem.CreateFromFilePath(Path.Combine(AppContext.BaseDirectory, "dem.asc"))
        Map.AddLayer(dem)
    End Sub

    Public ReadOnly Property Map As Map
        Get
            Return CType(App.Document, IMxDocument).FocusMap
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If GlobalVars.theFile IsNot Nothing Then GlobalVars.theFile.Close()
        If GlobalVars.theProjectFile IsNot Nothing Then GlobalVars.theProjectFile.Close()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Creates a command as the host does, from its class, handing it the application.</summary>
    Public Function Command(Of T As New)() As ICommand
        Dim created = CType(New T, ICommand)
        created.OnCreate(App)
        Return created
    End Function

    Public Function LayerNames() As List(Of String)
        Dim names As New List(Of String)
        Dim layers = Map.Layers(Nothing, True)
        Dim layer = layers.Next()
        Do Until layer Is Nothing
            names.Add(layer.Name)
            layer = layers.Next()
        Loop
        Return names
    End Function

    Public Function Write(ByVal name As String, ParamArray lines As String()) As String
        File.WriteAllLines(Path.Combine(Folder, name), lines)
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>A shapefile of the working folder, read through the package, outside the stand-in.</summary>
    Public Function ReadShapefile(ByVal name As String) As NetTopologySuite.Features.Feature()
        Return NetTopologySuite.IO.Esri.Shapefile.ReadAllFeatures(Path.Combine(Folder, name))
    End Function

    ''' <summary>Runs Set Parameters as a user does: fills the dialog of the toolbar's first button and saves.</summary>
    Public Sub SetParameters()
        Using New Dialogs(Sub(form)
                              Dim parameters = TryCast(form, ParameterFrm)
                              If parameters Is Nothing Then Return
                              parameters.ArcMapFolder.Text = Folder
                              parameters.ProjectName.Text = "proj"
                              parameters.Cellsize.Text = "30"
                              parameters.SmoothingWindow.Text = "250"
                              parameters.SamplingInterval.Text = "12"
                              parameters.RemoveSpikes.Checked = True
                              parameters.SaveParameters.PerformClick()
                          End Sub)
            Command(Of clsParameters90)().OnClick()
        End Using
    End Sub
End Class

''' <summary>A test class with a session of its own for each test.</summary>
Public MustInherit Class SessionTests
    Implements IDisposable
    Protected ReadOnly Session As New Session
    Public Sub Dispose() Implements IDisposable.Dispose
        Session.Dispose()
    End Sub
End Class
