' Stand-in for ArcObjects' ESRI.ArcGIS.Geometry: points, lines, paths and polylines kept in memory.
Namespace ESRI.ArcGIS.Geometry

    Public Enum esriGeometryType
        esriGeometryNull = 0
        esriGeometryPoint = 1
        esriGeometryPolyline = 3
        esriGeometryLine = 13
    End Enum

    Public Interface IGeometry
    End Interface

    Public Interface ISpatialReference
    End Interface

    Public Interface IPoint
        Inherits IGeometry
        Property X As Double
        Property Y As Double
        Sub PutCoords(ByVal X As Double, ByVal Y As Double)
    End Interface

    Public Class Point
        Implements IPoint
        Public Property X As Double Implements IPoint.X
        Public Property Y As Double Implements IPoint.Y
        Public Sub PutCoords(ByVal X As Double, ByVal Y As Double) Implements IPoint.PutCoords
            Me.X = X
            Me.Y = Y
        End Sub
    End Class

    Public Interface IEnvelope
        ReadOnly Property XMin As Double
        ReadOnly Property YMin As Double
        ReadOnly Property XMax As Double
        ReadOnly Property YMax As Double
    End Interface

    Public Class Envelope
        Implements IEnvelope
        Public Sub New(ByVal xMin As Double, ByVal yMin As Double, ByVal xMax As Double, ByVal yMax As Double)
            Me.XMin = xMin : Me.YMin = yMin : Me.XMax = xMax : Me.YMax = yMax
        End Sub
        Public ReadOnly Property XMin As Double Implements IEnvelope.XMin
        Public ReadOnly Property YMin As Double Implements IEnvelope.YMin
        Public ReadOnly Property XMax As Double Implements IEnvelope.XMax
        Public ReadOnly Property YMax As Double Implements IEnvelope.YMax
        ''' <summary>
        ''' This returns a new envelope and leaves this one unchanged, whereas ArcObjects'
        ''' IEnvelope.Union enlarges the envelope in place and returns nothing.
        ''' </summary>
        Public Function Union(ByVal other As IEnvelope) As Envelope
            If other Is Nothing Then Return Me
            Return New Envelope(Math.Min(XMin, other.XMin), Math.Min(YMin, other.YMin), Math.Max(XMax, other.XMax), Math.Max(YMax, other.YMax))
        End Function
    End Class

    Public Interface ISegment
        Inherits IGeometry
        ReadOnly Property FromPoint As IPoint
        ReadOnly Property ToPoint As IPoint
    End Interface

    Public Interface ILine
        Inherits ISegment
        Sub PutCoords(ByVal From As IPoint, ByVal [To] As IPoint)
    End Interface

    Public Class Line
        Implements ILine
        Public ReadOnly Property FromPoint As IPoint Implements ISegment.FromPoint
        Public ReadOnly Property ToPoint As IPoint Implements ISegment.ToPoint
        Public Sub PutCoords(ByVal From As IPoint, ByVal [To] As IPoint) Implements ILine.PutCoords
            _FromPoint = From
            _ToPoint = [To]
        End Sub
    End Class

    Public Interface ISegmentCollection
        Sub AddSegment(ByVal inSegment As ISegment)
    End Interface

    ''' <summary>A connected run of segments: one part of a polyline.</summary>
    Public Class PathClass
        Implements ISegmentCollection, IGeometry
        Public ReadOnly Segments As New List(Of ISegment)
        Public Sub AddSegment(ByVal inSegment As ISegment) Implements ISegmentCollection.AddSegment
            Segments.Add(inSegment)
        End Sub
    End Class

    Public Interface IGeometryCollection
        Sub AddGeometry(ByVal inGeometry As IGeometry)
    End Interface

    Public Interface IPolyline
        Inherits IGeometry
    End Interface

    ''' <summary>Each path added becomes one part of the polyline.</summary>
    Public Class PolylineClass
        Implements IPolyline, IGeometryCollection
        Public ReadOnly Paths As New List(Of PathClass)
        Public Sub AddGeometry(ByVal inGeometry As IGeometry) Implements IGeometryCollection.AddGeometry
            Paths.Add(CType(inGeometry, PathClass))
        End Sub
    End Class

    Public Class Polyline
        Inherits PolylineClass
    End Class
End Namespace
