' Stand-in for ArcMap, the host program: it loads the add-in's assembly, runs its COM registration as an
' installer would, builds each toolbar registered as a command bar and each command added by ProgId, and
' shows the map's layers and a blank map window whose clicks reach the active tool.
'   Host.exe <add-in assembly> [--add <ProgId>]... [<layer .shp or .asc>]...
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.ADF.BaseClasses
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.SystemUI

Module Program
    <STAThread()> Sub Main(ByVal args As String())
        Dim added As New List(Of String), layerFiles As New List(Of String)
        For i As Integer = 1 To args.Length - 1
            If args(i) = "--add" Then
                i += 1
                added.Add(args(i))
            Else
                layerFiles.Add(args(i))
            End If
        Next
        ' The add-in's own dependencies are found beside it, as the add-in's registered code base gives them.
        Dim addInFolder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(args(0)))
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, Function(s, e)
                                                                Dim file = IO.Path.Combine(addInFolder, New AssemblyName(e.Name).Name & ".dll")
                                                                Return If(IO.File.Exists(file), Assembly.LoadFrom(file), Nothing)
                                                            End Function
        Application.Run(New HostWindow(Assembly.LoadFrom(args(0)), added, layerFiles))
    End Sub
End Module

Public Class HostWindow
    Inherits Form
    Private ReadOnly App As New ESRI.ArcGIS.Framework.Application
    Private ReadOnly AddIn As Assembly
    Public ReadOnly Bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Public ReadOnly LayerList As New ListBox With {.Dock = DockStyle.Left, .Width = 200}
    Public ReadOnly MapWindow As New Panel With {.Dock = DockStyle.Fill, .BackColor = Drawing.Color.White}
    Private ActiveTool As ITool

    Public Sub New(ByVal addIn As Assembly, ByVal progIds As IEnumerable(Of String), ByVal layerFiles As IEnumerable(Of String))
        Me.AddIn = addIn
        Text = "Host: " & addIn.GetName().Name
        Size = New Drawing.Size(900, 600)
        Controls.AddRange({MapWindow, LayerList, Bar})
        App.hWnd = Handle.ToInt32()
        Dim doc = CType(App.Document, IMxDocument)
        AddHandler CType(doc.FocusMap, Map).Changed, AddressOf ListLayers
        AddHandler CType(doc.CurrentContentsView, ContentsView).Refreshed, AddressOf ListLayers
        AddHandler MapWindow.Resize, Sub() CType(doc.ActiveView.ScreenDisplay.DisplayTransformation, DisplayTransformation).DeviceFrame = MapWindow.ClientSize
        AddHandler MapWindow.MouseDown, Sub(s, e) If ActiveTool IsNot Nothing Then ActiveTool.OnMouseDown(MouseButton(e), ShiftState(), e.X, e.Y)
        AddHandler MapWindow.MouseUp, Sub(s, e)
                                          If ActiveTool IsNot Nothing Then ActiveTool.OnMouseUp(MouseButton(e), ShiftState(), e.X, e.Y)
                                          Enabled = True
                                      End Sub

        ' As an installer would, run the add-in's COM registration functions.
        For Each type In addIn.GetTypes()
            For Each method In type.GetMethods(BindingFlags.Public Or BindingFlags.Static)
                If method.IsDefined(GetType(ComRegisterFunctionAttribute), False) Then method.Invoke(Nothing, {type})
            Next
        Next
        ' Each class registered as a command bar is a toolbar: a button for each of its items, in order.
        For Each key In MxCommandBars.Keys
            Dim clsid As New Guid(key.Substring(key.LastIndexOf("{"c)))
            Dim toolbar = CType(Activator.CreateInstance(addIn.GetTypes().First(Function(t) t.GUID = clsid)), BaseToolbar)
            For Each progId In toolbar.Items
                AddCommand(progId)
            Next
        Next
        For Each progId In progIds
            AddCommand(progId)
        Next

        For Each file In layerFiles
            Dim layer As ILayer
            If file.EndsWith(".asc", StringComparison.OrdinalIgnoreCase) Then
                layer = New RasterLayer
                CType(layer, RasterLayer).CreateFromFilePath(file)
            Else
                Dim workspace = CType(New ShapefileWorkspaceFactory().OpenFromFile(IO.Path.GetDirectoryName(IO.Path.GetFullPath(file)), 0), IFeatureWorkspace)
                Dim featureClass = workspace.OpenFeatureClass(IO.Path.GetFileName(file))
                layer = New FeatureLayer With {.FeatureClass = featureClass, .Name = featureClass.AliasName}
            End If
            doc.FocusMap.AddLayer(layer)
        Next
    End Sub

    ''' <summary>Creates the command whose ProgId (or, without one, full name) is progId, ignoring case as COM does.</summary>
    Private Sub AddCommand(ByVal progId As String)
        Dim commandType = AddIn.GetTypes().First(Function(t) String.Equals(If(t.GetCustomAttribute(Of ProgIdAttribute)()?.Value, t.FullName), progId, StringComparison.OrdinalIgnoreCase))
        Dim command = CType(Activator.CreateInstance(commandType), ICommand)
        command.OnCreate(App)
        Dim button As New Button With {.Text = command.Caption, .AutoSize = True, .Enabled = command.Enabled}
        AddHandler button.Click, Sub()
                                     If TypeOf command Is ITool Then ActiveTool = CType(command, ITool)
                                     command.OnClick()
                                     ' Mono leaves this window disabled when a modal dialog ends by hiding, as the add-in's do
                                     Enabled = True
                                 End Sub
        Bar.Controls.Add(button)
    End Sub

    Private Sub ListLayers(ByVal sender As Object, ByVal e As EventArgs)
        LayerList.Items.Clear()
        Dim layers = CType(App.Document, IMxDocument).FocusMap.Layers(Nothing, True)
        Dim layer = layers.Next()
        Do Until layer Is Nothing
            LayerList.Items.Add(layer.Name)
            layer = layers.Next()
        Loop
    End Sub

    ''' <summary>ArcObjects' button codes: 1 left, 2 right, 4 middle.</summary>
    Private Shared Function MouseButton(ByVal e As MouseEventArgs) As Integer
        Return If(e.Button = MouseButtons.Right, 2, If(e.Button = MouseButtons.Middle, 4, 1))
    End Function

    ''' <summary>ArcObjects' shift codes: 1 Shift, 2 Ctrl, 4 Alt.</summary>
    Private Shared Function ShiftState() As Integer
        Return If((ModifierKeys And Keys.Shift) <> 0, 1, 0) Or If((ModifierKeys And Keys.Control) <> 0, 2, 0) Or If((ModifierKeys And Keys.Alt) <> 0, 4, 0)
    End Function
End Class
