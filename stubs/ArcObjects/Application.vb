' Stand-in for ArcMap's application objects (ESRI.ArcGIS.Framework, ArcMapUI, Carto, Display): the
' application, its document and focus map keep their layers in memory; the display transformation turns
' the map window's pixels into map units over the layers' extent.
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry

Namespace ESRI.ArcGIS.Framework

    Public Interface IDocument
    End Interface

    Public Interface IApplication
        ReadOnly Property Document As IDocument
        ReadOnly Property hWnd As Integer
    End Interface

    ''' <summary>The running application, with one document. The host creates it.</summary>
    Public Class Application
        Implements IApplication
        ''' <summary>The application last created: the one this process runs.</summary>
        Public Shared Property Current As Application
        Public Sub New()
            Current = Me
        End Sub
        Public ReadOnly Property Document As IDocument = New MxDocument Implements IApplication.Document
        Public Property hWnd As Integer Implements IApplication.hWnd
    End Class

    Public Enum esriProgressAnimationTypes
        esriProgressSpiral = 0
    End Enum

    Public Interface IProgressDialog2
        WriteOnly Property Description As String
        WriteOnly Property Title As String
        WriteOnly Property Animation As esriProgressAnimationTypes
        Sub HideDialog()
    End Interface

    Public Interface IProgressDialogFactory
        Function Create(ByVal trackCancel As ITrackCancel, ByVal hWnd As Integer) As IStepProgressor
    End Interface

    Public Class ProgressDialogFactory
        Implements IProgressDialogFactory
        ''' <summary>Shows a small progress window; its Cancel button cancels the tracker.</summary>
        Public Function Create(ByVal trackCancel As ITrackCancel, ByVal hWnd As Integer) As IStepProgressor Implements IProgressDialogFactory.Create
            ' The hWnd argument is ignored, so the window opens without an owner, where ArcMap
            ' parents the dialog to that window; a tracker of any class other than this stub's
            ' CancelTracker fails the cast.
            Dim dialog As New ProgressDialog(CType(trackCancel, CancelTracker))
            dialog.Show()
            Return dialog
        End Function
    End Class

    Friend Class ProgressDialog
        Inherits Form
        Implements IStepProgressor, IProgressDialog2
        Private ReadOnly Message As New Label With {.Dock = DockStyle.Fill}
        Private ReadOnly Bar As New ProgressBar With {.Dock = DockStyle.Top, .Step = 1}
        Friend Sub New(ByVal tracker As CancelTracker)
            Dim cancel As New Button With {.Text = "Cancel", .Dock = DockStyle.Bottom}
            AddHandler cancel.Click, Sub() tracker.Cancel()
            Controls.Add(Message)
            Controls.Add(Bar)
            Controls.Add(cancel)
            Size = New Drawing.Size(300, 120)
        End Sub
        Public Property MinRange As Integer Implements IStepProgressor.MinRange
            Get
                Return Bar.Minimum
            End Get
            Set(ByVal value As Integer)
                Bar.Minimum = value
            End Set
        End Property
        Public Property MaxRange As Integer Implements IStepProgressor.MaxRange
            Get
                Return Bar.Maximum
            End Get
            Set(ByVal value As Integer)
                Bar.Maximum = value
            End Set
        End Property
        ''' <summary>Advances the bar by one.</summary>
        Public Sub [Step]() Implements IStepProgressor.Step
            Bar.PerformStep()
        End Sub
        Public WriteOnly Property Description As String Implements IProgressDialog2.Description
            Set(ByVal value As String)
                Message.Text = value
            End Set
        End Property
        Public WriteOnly Property Title As String Implements IProgressDialog2.Title
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
        ''' <summary>
        ''' The chosen animation is ignored and nothing animates, unlike ArcMap, which plays it in
        ''' the dialog.
        ''' </summary>
        Public WriteOnly Property Animation As esriProgressAnimationTypes Implements IProgressDialog2.Animation
            Set(ByVal value As esriProgressAnimationTypes)
            End Set
        End Property
        Public Sub HideDialog() Implements IProgressDialog2.HideDialog
            Close()
        End Sub
    End Class
End Namespace

Namespace ESRI.ArcGIS.ArcMapUI

    Public Interface IMxDocument
        ReadOnly Property FocusMap As IMap
        ReadOnly Property ActiveView As IActiveView
        ReadOnly Property CurrentContentsView As IContentsView
    End Interface

    Public Class MxDocument
        Implements Framework.IDocument, IMxDocument
        Private ReadOnly Map As New Map
        Public ReadOnly Property FocusMap As IMap Implements IMxDocument.FocusMap
            Get
                Return Map
            End Get
        End Property
        Public ReadOnly Property ActiveView As IActiveView Implements IMxDocument.ActiveView
            Get
                Return Map
            End Get
        End Property
        Public ReadOnly Property CurrentContentsView As IContentsView = New ContentsView Implements IMxDocument.CurrentContentsView
    End Class
End Namespace

Namespace ESRI.ArcGIS.Carto

    Public Interface ILayer
        Property Name As String
    End Interface

    Public Interface IEnumLayer
        Function [Next]() As ILayer
    End Interface

    Public Interface IContentsView
        Sub Refresh(ByVal Item As Object)
    End Interface

    ''' <summary>The table of contents: Refresh tells the host to list the map's layers again.</summary>
    Public Class ContentsView
        Implements IContentsView
        Public Event Refreshed As EventHandler
        Public Sub Refresh(ByVal Item As Object) Implements IContentsView.Refresh
            RaiseEvent Refreshed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Interface IActiveView
        ReadOnly Property ScreenDisplay As IScreenDisplay
        Sub Refresh()
    End Interface

    Public Interface IMap
        Property SpatialReference As ISpatialReference
        Sub AddLayer(ByVal Layer As ILayer)
        Function Layers(ByVal uid As UID, ByVal recursive As Boolean) As IEnumLayer
    End Interface

    Public Class Map
        Implements IMap, IActiveView
        Private ReadOnly MapLayers As New List(Of ILayer)
        ''' <summary>Raised when a layer is added or the view is refreshed.</summary>
        Public Event Changed As EventHandler
        Public Property SpatialReference As ISpatialReference Implements IMap.SpatialReference
        Public ReadOnly Property ScreenDisplay As IScreenDisplay = New ScreenDisplay Implements IActiveView.ScreenDisplay

        ''' <summary>Adds the layer on top and shows the extent of all layers.</summary>
        Public Sub AddLayer(ByVal Layer As ILayer) Implements IMap.AddLayer
            ' Each add re-fits VisibleBounds to the union of every raster and shapefile layer's
            ' extent, so the view jumps to the full extent; ArcMap leaves the current extent alone
            ' once the map has one.
            MapLayers.Insert(0, Layer)
            Dim bounds As Envelope = Nothing
            For Each item In MapLayers
                Dim extent As IEnvelope = Nothing
                If TypeOf item Is RasterLayer Then extent = CType(item, RasterLayer).Props.Extent
                If TypeOf item Is FeatureLayerClass AndAlso CType(item, FeatureLayerClass).FeatureClass IsNot Nothing Then extent = CType(CType(item, FeatureLayerClass).FeatureClass, ShapefileFeatureClass).Extent()
                If extent IsNot Nothing Then bounds = If(bounds Is Nothing, New Envelope(extent.XMin, extent.YMin, extent.XMax, extent.YMax), bounds.Union(extent))
            Next
            CType(ScreenDisplay.DisplayTransformation, DisplayTransformation).VisibleBounds = bounds
            Refresh()
        End Sub

        ''' <summary>
        ''' Both arguments are ignored and every layer comes back, top first; ArcMap lists only
        ''' layers of the uid's type unless uid is Nothing, and enters group layers only when
        ''' recursive is True.
        ''' </summary>
        Public Function Layers(ByVal uid As UID, ByVal recursive As Boolean) As IEnumLayer Implements IMap.Layers
            Return New LayerEnumerator(MapLayers.ToArray())
        End Function

        Public Sub Refresh() Implements IActiveView.Refresh
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private Class LayerEnumerator
            Implements IEnumLayer
            Private ReadOnly Items As IEnumerator(Of ILayer)
            Public Sub New(ByVal items As IEnumerable(Of ILayer))
                Me.Items = items.GetEnumerator()
            End Sub
            Public Function [Next]() As ILayer Implements IEnumLayer.Next
                If Items.MoveNext() Then Return Items.Current
                Return Nothing
            End Function
        End Class
    End Class

    Public Enum esriHyperlinkType
        esriHyperlinkTypeDocument = 0
    End Enum

    Public Interface IHotlinkContainer
        Property HotlinkField As String
        Property HotlinkType As esriHyperlinkType
    End Interface

    Public Interface IFeatureLayer
        Inherits ILayer
        Property FeatureClass As IFeatureClass
    End Interface

    Public Class FeatureLayerClass
        Implements IFeatureLayer, IHotlinkContainer
        Public Property Name As String Implements ILayer.Name
        Public Property FeatureClass As IFeatureClass Implements IFeatureLayer.FeatureClass
        Public Property HotlinkField As String Implements IHotlinkContainer.HotlinkField
        Public Property HotlinkType As esriHyperlinkType Implements IHotlinkContainer.HotlinkType
    End Class

    Public Class FeatureLayer
        Inherits FeatureLayerClass
    End Class

    Public Interface IRasterLayer
        Inherits ILayer
        ReadOnly Property Raster As IRaster
        Sub CreateFromFilePath(ByVal sPath As String)
    End Interface

    ''' <summary>A DEM in an ESRI ASCII grid; only its header is read, for the extent and cell size.</summary>
    Public Class RasterLayer
        Implements IRasterLayer
        Friend Props As RasterProps
        Public Property Name As String Implements ILayer.Name
        Public ReadOnly Property Raster As IRaster Implements IRasterLayer.Raster
            Get
                Return Props
            End Get
        End Property
        ''' <summary>
        ''' Only the first six lines of an ESRI ASCII grid are read, for the extent and cell size,
        ''' where ArcMap opens many raster formats; a header without cellsize, ncols, nrows or the
        ''' lower-left keys throws here.
        ''' </summary>
        Public Sub CreateFromFilePath(ByVal sPath As String) Implements IRasterLayer.CreateFromFilePath
            Dim header As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
            For Each line In IO.File.ReadLines(Native(sPath)).Take(6)
                Dim words = line.Split({" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
                If words.Length = 2 AndAlso Not IsNumeric(words(0)) Then header(words(0)) = Double.Parse(words(1), Globalization.CultureInfo.InvariantCulture)
            Next
            Dim cellsize As Double = header("cellsize")
            Dim xMin As Double = If(header.ContainsKey("xllcorner"), header("xllcorner"), header("xllcenter") - cellsize / 2)
            Dim yMin As Double = If(header.ContainsKey("yllcorner"), header("yllcorner"), header("yllcenter") - cellsize / 2)
            Props = New RasterProps(New Envelope(xMin, yMin, xMin + header("ncols") * cellsize, yMin + header("nrows") * cellsize), cellsize)
            Name = IO.Path.GetFileNameWithoutExtension(Native(sPath))
        End Sub
    End Class

    Friend Class RasterProps
        Implements IRaster, DataSourcesRaster.IRasterProps
        Friend Sub New(ByVal extent As IEnvelope, ByVal cellsize As Double)
            Me.Extent = extent
            MeanCellSize = New Point With {.X = cellsize, .Y = cellsize}
        End Sub
        Public ReadOnly Property Extent As IEnvelope Implements DataSourcesRaster.IRasterProps.Extent
        Public ReadOnly Property MeanCellSize As IPoint Implements DataSourcesRaster.IRasterProps.MeanCellSize
    End Class
End Namespace

Namespace ESRI.ArcGIS.DataSourcesRaster
    Public Interface IRasterProps
        ReadOnly Property Extent As IEnvelope
        ReadOnly Property MeanCellSize As IPoint
    End Interface
End Namespace

Namespace ESRI.ArcGIS.Geodatabase
    Public Interface IRaster
    End Interface
End Namespace

Namespace ESRI.ArcGIS.Display

    Public Interface IDisplayTransformation
        Function ToMapPoint(ByVal X As Integer, ByVal Y As Integer) As IPoint
    End Interface

    Public Interface IScreenDisplay
        ReadOnly Property DisplayTransformation As IDisplayTransformation
    End Interface

    Public Class ScreenDisplay
        Implements IScreenDisplay
        Public ReadOnly Property DisplayTransformation As IDisplayTransformation = New DisplayTransformation Implements IScreenDisplay.DisplayTransformation
    End Class

    ''' <summary>Maps the window's pixels (DeviceFrame) onto the map units of VisibleBounds.</summary>
    Public Class DisplayTransformation
        Implements IDisplayTransformation
        Public Property DeviceFrame As Drawing.Size
        Public Property VisibleBounds As IEnvelope
        ''' <summary>
        ''' The bounds are stretched straight over the frame, so the x and y scales differ when
        ''' their aspects do, where ArcMap keeps a single scale; with bounds 0..100 by 0..50 and a
        ''' 200 by 100 frame, pixel (50, 20) gives X 25 and Y 40. Before any layer is added,
        ''' VisibleBounds is Nothing and this throws.
        ''' </summary>
        Public Function ToMapPoint(ByVal X As Integer, ByVal Y As Integer) As IPoint Implements IDisplayTransformation.ToMapPoint
            Dim mapPoint As New Point
            mapPoint.PutCoords(VisibleBounds.XMin + X * (VisibleBounds.XMax - VisibleBounds.XMin) / DeviceFrame.Width,
                               VisibleBounds.YMax - Y * (VisibleBounds.YMax - VisibleBounds.YMin) / DeviceFrame.Height)
            Return mapPoint
        End Function
    End Class

    ''' <summary>Continue lets the window's events run, and is False once Cancel was called.</summary>
    Public Class CancelTracker
        Implements ITrackCancel
        Private Cancelled As Boolean
        Public Sub Cancel()
            Cancelled = True
        End Sub
        Public Function [Continue]() As Boolean Implements ITrackCancel.Continue
            System.Windows.Forms.Application.DoEvents()
            Return Not Cancelled
        End Function
    End Class
End Namespace
