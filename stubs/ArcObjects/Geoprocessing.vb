' Stand-in for ArcObjects' geoprocessing (ESRI.ArcGIS.Geoprocessing and Carto's BasicGeoprocessor): the
' Copy_management and Append_management tools and Merge, on shapefiles.
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase

Namespace ESRI.ArcGIS.Geoprocessing
    Public Class GeoProcessor
        ''' <summary>
        ''' Copy_management copies the input shapefile to the output path and, as ArcMap does by default,
        ''' adds the output to the focus map. Append_management appends the input's features to the output.
        ''' </summary>
        Public Function Execute(ByVal Name As String, ByVal ParamValues As IVariantArray, ByVal TrackCancel As ITrackCancel) As Object
            Dim input = ShapefileFeatureClass.Open(ParamValues.Element(0))
            Dim output As String = ParamValues.Element(1)
            Select Case Name
                Case "Copy_management"
                    Dim folder = New ShapefileWorkspace(IO.Path.GetDirectoryName(ShapefileFeatureClass.ShpPath(output)))
                    Dim copied As IFeatureClass = input.Copy(IO.Path.GetFileNameWithoutExtension(ShapefileFeatureClass.ShpPath(output)), folder)
                    Dim layer As New FeatureLayer With {.FeatureClass = copied, .Name = copied.AliasName}
                    CType(Framework.Application.Current.Document, IMxDocument).FocusMap.AddLayer(layer)
                Case "Append_management"
                    Dim target = ShapefileFeatureClass.Open(output)
                    BasicGeoprocessor.AppendFeatures(input, target)
                    target.Save()
                Case Else
                    Throw New ArgumentException("Unknown tool: " & Name)
            End Select
            Return Nothing
        End Function
    End Class
End Namespace

Namespace ESRI.ArcGIS.Carto
    Public Interface IBasicGeoprocessor
        Function Merge(ByVal inputTables As IArray, ByVal outputTable As Object, ByVal outputName As IFeatureClassName) As IFeatureClass
    End Interface

    Public Class BasicGeoprocessor
        Implements IBasicGeoprocessor
        ''' <summary>Merges the features of the array's layers into a new shapefile with the fields of outputTable's layer.</summary>
        Public Function Merge(ByVal inputTables As IArray, ByVal outputTable As Object, ByVal outputName As IFeatureClassName) As IFeatureClass Implements IBasicGeoprocessor.Merge
            Dim schema = CType(CType(outputTable, IFeatureLayer).FeatureClass, ShapefileFeatureClass)
            Dim name = CType(outputName, IDatasetName)
            Dim merged As New ShapefileFeatureClass(ShapefileFeatureClass.ShpPath(IO.Path.Combine(Native(name.WorkspaceName.PathName), name.Name)), schema.Fields, schema.ShapeType)
            For i As Integer = 0 To inputTables.Count - 1
                AppendFeatures(CType(inputTables.Element(i), IFeatureLayer).FeatureClass, merged)
            Next
            merged.Save()
            Return merged
        End Function

        ''' <summary>Adds a copy of each input feature to the target, field by field of the same name.</summary>
        Friend Shared Sub AppendFeatures(ByVal input As ShapefileFeatureClass, ByVal target As ShapefileFeatureClass)
            For Each feature In input.Features
                Dim added = CType(target.CreateFeature(), ShapefileFeature)
                added.Shape = feature.Shape
                For i As Integer = 1 To target.Fields.FieldCount - 1
                    Dim source As Integer = input.FindField(target.Fields.Field(i).Name)
                    If source >= 0 Then added.Value(i) = feature.Value(source)
                Next
                target.Features.Add(added)
            Next
        End Sub
    End Class
End Namespace
