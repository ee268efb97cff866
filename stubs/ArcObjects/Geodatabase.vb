' Stand-in for ArcObjects' ESRI.ArcGIS.Geodatabase and ESRI.ArcGIS.DataSourcesFile: shapefiles read and
' written for real through NetTopologySuite.IO.Esri.Shapefile. A feature class holds its shapefile in
' memory; each Store writes the whole file again.
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geometry
Imports Nts = NetTopologySuite.Geometries
Imports NetTopologySuite.IO.Esri
Imports NtsShapeType = NetTopologySuite.IO.Esri.ShapeType

Namespace ESRI.ArcGIS.Geodatabase

    Public Enum esriFieldType
        esriFieldTypeInteger = 1
        esriFieldTypeDouble = 3
        esriFieldTypeString = 4
        esriFieldTypeGeometry = 7
    End Enum

    Public Enum esriFeatureType
        esriFTSimpleFeature = 1
    End Enum

    Public Interface IGeometryDefEdit
        Property GeometryType As esriGeometryType
        Property HasM As Boolean
        Property HasZ As Boolean
        Property SpatialReference As ISpatialReference
    End Interface

    Public Class GeometryDef
        Implements IGeometryDefEdit
        Public Property GeometryType As esriGeometryType Implements IGeometryDefEdit.GeometryType
        Public Property HasM As Boolean Implements IGeometryDefEdit.HasM
        Public Property HasZ As Boolean Implements IGeometryDefEdit.HasZ
        Public Property SpatialReference As ISpatialReference Implements IGeometryDefEdit.SpatialReference
    End Class

    Public Interface IField
        ReadOnly Property Name As String
        ReadOnly Property Type As esriFieldType
    End Interface

    Public Interface IFieldEdit
        WriteOnly Property Name As String
        WriteOnly Property AliasName As String
        WriteOnly Property Type As esriFieldType
        WriteOnly Property GeometryDef As IGeometryDefEdit
    End Interface

    Public Class Field
        Implements IField, IFieldEdit
        Public Property Name As String Implements IField.Name, IFieldEdit.Name
        Public Property AliasName As String Implements IFieldEdit.AliasName
        Public Property Type As esriFieldType Implements IField.Type, IFieldEdit.Type
        Public Property GeometryDef As IGeometryDefEdit Implements IFieldEdit.GeometryDef
    End Class

    Public Interface IFields
        ReadOnly Property FieldCount As Integer
        ReadOnly Property Field(ByVal Index As Integer) As IField
    End Interface

    Public Interface IFieldsEdit
        WriteOnly Property FieldCount As Integer
        WriteOnly Property Field(ByVal Index As Integer) As IField
    End Interface

    Public Class Fields
        Implements IFields, IFieldsEdit
        Private ReadOnly Items As New List(Of IField)
        Public Property FieldCount As Integer Implements IFields.FieldCount, IFieldsEdit.FieldCount
            Get
                Return Items.Count
            End Get
            Set(ByVal value As Integer)
                Do While Items.Count < value
                    Items.Add(Nothing)
                Loop
                If Items.Count > value Then Items.RemoveRange(value, Items.Count - value)
            End Set
        End Property
        Public Property Field(ByVal Index As Integer) As IField Implements IFields.Field, IFieldsEdit.Field
            Get
                Return Items(Index)
            End Get
            Set(ByVal value As IField)
                Items(Index) = value
            End Set
        End Property
        Friend Function FindField(ByVal Name As String) As Integer
            Return Items.FindIndex(Function(f) String.Equals(f.Name, Name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Interface IWorkspace
    End Interface

    Public Interface IWorkspaceFactory
        Function OpenFromFile(ByVal fileName As String, ByVal hWnd As Integer) As IWorkspace
    End Interface

    Public Interface IFeatureWorkspace
        Function OpenFeatureClass(ByVal Name As String) As IFeatureClass
        Function CreateFeatureClass(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As UID, ByVal EXTCLSID As UID, ByVal FeatureType As esriFeatureType, ByVal ShapeFieldName As String, ByVal ConfigKeyword As String) As IFeatureClass
    End Interface

    Public Interface IDataset
        ReadOnly Property Name As String
        Function CanCopy() As Boolean
        Function Copy(ByVal copyName As String, ByVal copyWorkspace As IWorkspace) As IDataset
        Sub Delete()
    End Interface

    Public Interface IFeatureClass
        ReadOnly Property AliasName As String
        ReadOnly Property ShapeType As esriGeometryType
        Function FindField(ByVal Name As String) As Integer
        Function CreateFeature() As IFeature
        Function Search(ByVal filter As Object, ByVal Recycling As Boolean) As IFeatureCursor
    End Interface

    Public Interface IFeature
        Property Shape As IGeometry
        Property Value(ByVal Index As Integer) As Object
        Sub Store()
    End Interface

    Public Interface IFeatureCursor
        Function NextFeature() As IFeature
    End Interface

    Public Interface IWorkspaceName
        Property PathName As String
        Property WorkspaceFactoryProgID As String
    End Interface

    Public Class WorkspaceName
        Implements IWorkspaceName
        Public Property PathName As String Implements IWorkspaceName.PathName
        Public Property WorkspaceFactoryProgID As String Implements IWorkspaceName.WorkspaceFactoryProgID
    End Class

    Public Interface IDatasetName
        Property Name As String
        Property WorkspaceName As IWorkspaceName
    End Interface

    Public Interface IFeatureClassName
    End Interface

    ''' <summary>Names a shapefile by its folder and name; Open opens it.</summary>
    Public Class FeatureClassName
        Implements IDatasetName, IFeatureClassName, IName
        Public Property Name As String Implements IDatasetName.Name
        Public Property WorkspaceName As IWorkspaceName Implements IDatasetName.WorkspaceName
        Public Function Open() As Object Implements IName.Open
            Return ShapefileFeatureClass.Open(IO.Path.Combine(Native(WorkspaceName.PathName), Name))
        End Function
    End Class

    ''' <summary>A folder of shapefiles.</summary>
    Friend Class ShapefileWorkspace
        Implements IWorkspace, IFeatureWorkspace
        Friend ReadOnly Folder As String
        Friend Sub New(ByVal folder As String)
            If Not IO.Directory.Exists(Native(folder)) Then Throw New IO.DirectoryNotFoundException("Workspace not found: " & folder)
            Me.Folder = Native(folder)
        End Sub
        Public Function OpenFeatureClass(ByVal Name As String) As IFeatureClass Implements IFeatureWorkspace.OpenFeatureClass
            Return ShapefileFeatureClass.Open(IO.Path.Combine(Folder, Name))
        End Function
        Public Function CreateFeatureClass(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As UID, ByVal EXTCLSID As UID, ByVal FeatureType As esriFeatureType, ByVal ShapeFieldName As String, ByVal ConfigKeyword As String) As IFeatureClass Implements IFeatureWorkspace.CreateFeatureClass
            Dim shapeField As Field = Fields.Field(CType(Fields, Fields).FindField(ShapeFieldName))
            ' Only the geometry type is taken from the shape field's GeometryDef. HasZ, HasM and
            ' SpatialReference are ignored here, so the file gets no projection and no Z or M
            ' values, whereas ArcObjects honours them when it creates a shapefile.
            Dim created As New ShapefileFeatureClass(ShapefileFeatureClass.ShpPath(IO.Path.Combine(Folder, Name)), CType(Fields, Fields), shapeField.GeometryDef.GeometryType)
            created.Save()
            Return created
        End Function
    End Class

    Friend Class ShapefileFeatureClass
        Implements IFeatureClass, IDataset
        Friend ReadOnly Path As String
        Friend ReadOnly Fields As Fields
        Friend ReadOnly Features As New List(Of ShapefileFeature)
        Private ReadOnly GeometryType As esriGeometryType

        Friend Sub New(ByVal path As String, ByVal fields As Fields, ByVal geometryType As esriGeometryType)
            Me.Path = path
            Me.Fields = fields
            Me.GeometryType = geometryType
        End Sub

        ''' <summary>The .shp path of a shapefile named with or without its ".shp".</summary>
        Friend Shared Function ShpPath(ByVal path As String) As String
            path = Native(path)
            If Not path.EndsWith(".shp", StringComparison.OrdinalIgnoreCase) Then path &= ".shp"
            Return path
        End Function

        Friend Shared Function Open(ByVal path As String) As ShapefileFeatureClass
            path = ShpPath(path)
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Shapefile not found: " & path)
            Using reader = Shapefile.OpenRead(path)
                Dim fields As New Fields
                ' Field 0 is the shape and the DBF attributes follow from index 1. ArcObjects puts
                ' the FID object-ID field first in a shapefile's fields, so there Shape sits at 1
                ' and each attribute index is one higher than here.
                fields.FieldCount = reader.Fields.Count + 1
                fields.Field(0) = New Field With {.Name = "Shape", .Type = esriFieldType.esriFieldTypeGeometry}
                For i As Integer = 0 To reader.Fields.Count - 1
                    Dim dbf = reader.Fields(i)
                    ' Any DBF field that is not numeric, dates included, is reported as text here,
                    ' whereas ArcObjects reports a date field as esriFieldTypeDate.
                    Dim type As esriFieldType = esriFieldType.esriFieldTypeString
                    If TypeOf dbf Is Dbf.Fields.DbfNumericInt32Field OrElse TypeOf dbf Is Dbf.Fields.DbfNumericInt64Field Then
                        type = esriFieldType.esriFieldTypeInteger
                    ElseIf TypeOf dbf Is Dbf.Fields.DbfNumericField Then
                        type = esriFieldType.esriFieldTypeDouble
                    End If
                    fields.Field(i + 1) = New Field With {.Name = dbf.Name, .Type = type}
                Next
                ' Every shape type other than Point is reported as a polyline, so a polygon
                ' shapefile reads as polylines, whereas ArcObjects reports the file's own geometry
                ' type.
                Dim opened As New ShapefileFeatureClass(path, fields, If(reader.ShapeType = NtsShapeType.Point, esriGeometryType.esriGeometryPoint, esriGeometryType.esriGeometryPolyline))
                Do While reader.Read()
                    Dim feature As New ShapefileFeature(opened) With {.Shape = FromNts(reader.Geometry)}
                    For i As Integer = 0 To reader.Fields.Count - 1
                        feature.Value(i + 1) = reader.Fields(i).Value
                    Next
                    opened.Features.Add(feature)
                Loop
                Return opened
            End Using
        End Function

        ''' <summary>Writes every feature to the shapefile, replacing what it held.</summary>
        Friend Sub Save()
            Dim options As New Shapefiles.Writers.ShapefileWriterOptions(If(GeometryType = esriGeometryType.esriGeometryPoint, NtsShapeType.Point, NtsShapeType.PolyLine))
            For i As Integer = 1 To Fields.FieldCount - 1
                Select Case Fields.Field(i).Type
                    Case esriFieldType.esriFieldTypeInteger : options.AddNumericInt32Field(Fields.Field(i).Name)
                    Case esriFieldType.esriFieldTypeDouble : options.AddNumericDoubleField(Fields.Field(i).Name)
                    ' Every text field is written 254 characters wide because fields here carry no
                    ' length, whereas ArcObjects uses the length set on the field.
                    Case Else : options.AddCharacterField(Fields.Field(i).Name, 254)
                End Select
            Next
            Using writer = Shapefile.OpenWrite(Path, options)
                For Each feature In Features
                    writer.Geometry = ToNts(feature.Shape)
                    For i As Integer = 1 To Fields.FieldCount - 1
                        writer.Fields(i - 1).Value = feature.Value(i)
                    Next
                    writer.Write()
                Next
            End Using
        End Sub

        Friend Function Extent() As IEnvelope
            Dim bounds As New Nts.Envelope
            For Each feature In Features
                If feature.Shape IsNot Nothing Then bounds.ExpandToInclude(ToNts(feature.Shape).EnvelopeInternal)
            Next
            If bounds.IsNull Then Return Nothing
            Return New Envelope(bounds.MinX, bounds.MinY, bounds.MaxX, bounds.MaxY)
        End Function

        Public ReadOnly Property Name As String Implements IDataset.Name
            Get
                Return IO.Path.GetFileNameWithoutExtension(Path)
            End Get
        End Property
        Public ReadOnly Property AliasName As String Implements IFeatureClass.AliasName
            Get
                Return Name
            End Get
        End Property
        Public ReadOnly Property ShapeType As esriGeometryType Implements IFeatureClass.ShapeType
            Get
                Return GeometryType
            End Get
        End Property
        Public Function FindField(ByVal Name As String) As Integer Implements IFeatureClass.FindField
            Return Fields.FindField(Name)
        End Function
        Public Function CreateFeature() As IFeature Implements IFeatureClass.CreateFeature
            Return New ShapefileFeature(Me)
        End Function
        Public Function Search(ByVal filter As Object, ByVal Recycling As Boolean) As IFeatureCursor Implements IFeatureClass.Search
            ' The filter and the recycling flag are ignored. Every feature comes back, each as its
            ' own object, whereas ArcObjects applies a query filter and, with recycling on, reuses
            ' one feature object across NextFeature calls.
            Return New FeatureCursor(Features.ToArray())
        End Function
        Public Function CanCopy() As Boolean Implements IDataset.CanCopy
            Return True
        End Function
        Public Function Copy(ByVal copyName As String, ByVal copyWorkspace As IWorkspace) As IDataset Implements IDataset.Copy
            Dim target As New ShapefileFeatureClass(ShpPath(IO.Path.Combine(CType(copyWorkspace, ShapefileWorkspace).Folder, copyName)), Fields, GeometryType)
            target.Features.AddRange(Features)
            target.Save()
            Return Open(target.Path)
        End Function
        Public Sub Delete() Implements IDataset.Delete
            For Each part In {".shp", ".shx", ".dbf", ".prj", ".cpg"}
                IO.File.Delete(IO.Path.ChangeExtension(Path, part))
            Next
        End Sub

        Private Shared Function ToNts(ByVal shape As IGeometry) As Nts.Geometry
            Dim factory = Nts.GeometryFactory.Default
            If shape Is Nothing Then Return Nothing
            If TypeOf shape Is IPoint Then Return factory.CreatePoint(New Nts.Coordinate(CType(shape, IPoint).X, CType(shape, IPoint).Y))
            Dim lines As New List(Of Nts.LineString)
            For Each part In CType(shape, PolylineClass).Paths
                Dim coordinates As New List(Of Nts.Coordinate)
                For Each segment In part.Segments
                    If coordinates.Count = 0 Then coordinates.Add(New Nts.Coordinate(segment.FromPoint.X, segment.FromPoint.Y))
                    coordinates.Add(New Nts.Coordinate(segment.ToPoint.X, segment.ToPoint.Y))
                Next
                If coordinates.Count > 1 Then lines.Add(factory.CreateLineString(coordinates.ToArray()))
            Next
            Return factory.CreateMultiLineString(lines.ToArray())
        End Function

        Private Shared Function FromNts(ByVal geometry As Nts.Geometry) As IGeometry
            If geometry Is Nothing OrElse geometry.IsEmpty Then Return Nothing
            If TypeOf geometry Is Nts.Point Then
                Dim point As New Point
                point.PutCoords(geometry.Coordinate.X, geometry.Coordinate.Y)
                Return point
            End If
            Dim polyline As New PolylineClass
            For i As Integer = 0 To geometry.NumGeometries - 1
                Dim part As New PathClass
                Dim coordinates = geometry.GetGeometryN(i).Coordinates
                For j As Integer = 1 To coordinates.Length - 1
                    Dim segment As New Line
                    Dim fromPoint As New Point, toPoint As New Point
                    fromPoint.PutCoords(coordinates(j - 1).X, coordinates(j - 1).Y)
                    toPoint.PutCoords(coordinates(j).X, coordinates(j).Y)
                    segment.PutCoords(fromPoint, toPoint)
                    part.AddSegment(segment)
                Next
                polyline.AddGeometry(part)
            Next
            Return polyline
        End Function
    End Class

    Friend Class ShapefileFeature
        Implements IFeature
        Private ReadOnly Owner As ShapefileFeatureClass
        Private ReadOnly Values As New Dictionary(Of Integer, Object)
        Friend Sub New(ByVal owner As ShapefileFeatureClass)
            Me.Owner = owner
        End Sub
        Public Property Shape As IGeometry Implements IFeature.Shape
        ''' <summary>A value set into a numeric or text field is converted to that field's type.</summary>
        Public Property Value(ByVal Index As Integer) As Object Implements IFeature.Value
            Get
                If Owner.Fields.Field(Index).Type = esriFieldType.esriFieldTypeGeometry Then Return Shape
                Dim stored As Object = Nothing
                Values.TryGetValue(Index, stored)
                Return stored
            End Get
            Set(ByVal value As Object)
                Select Case Owner.Fields.Field(Index).Type
                    Case esriFieldType.esriFieldTypeGeometry : Shape = value
                    Case esriFieldType.esriFieldTypeInteger : Values(Index) = If(value Is Nothing, Nothing, CObj(CInt(value)))
                    Case esriFieldType.esriFieldTypeDouble : Values(Index) = If(value Is Nothing, Nothing, CObj(CDbl(value)))
                    Case Else : Values(Index) = If(value Is Nothing, Nothing, CObj(CStr(value)))
                End Select
            End Set
        End Property
        Public Sub Store() Implements IFeature.Store
            If Not Owner.Features.Contains(Me) Then Owner.Features.Add(Me)
            Owner.Save()
        End Sub
    End Class

    Friend Class FeatureCursor
        Implements IFeatureCursor
        Private ReadOnly Features As IEnumerator(Of ShapefileFeature)
        Friend Sub New(ByVal features As IEnumerable(Of ShapefileFeature))
            Me.Features = features.GetEnumerator()
        End Sub
        Public Function NextFeature() As IFeature Implements IFeatureCursor.NextFeature
            If Features.MoveNext() Then Return Features.Current
            Return Nothing
        End Function
    End Class

    Friend Module Paths
        ''' <summary>The project joins paths with "\"; this machine's file system takes its own separator.</summary>
        Friend Function Native(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Module
End Namespace

Namespace ESRI.ArcGIS.DataSourcesFile
    Public Class ShapefileWorkspaceFactory
        Implements Geodatabase.IWorkspaceFactory
        ''' <summary>The workspace of the shapefiles in a folder.</summary>
        Public Function OpenFromFile(ByVal fileName As String, ByVal hWnd As Integer) As Geodatabase.IWorkspace Implements Geodatabase.IWorkspaceFactory.OpenFromFile
            Return New Geodatabase.ShapefileWorkspace(fileName)
        End Function
    End Class
End Namespace
