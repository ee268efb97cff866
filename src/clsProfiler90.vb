Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesRaster
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry

''' <summary>
''' The add-in's core: sends a picked point to Matlab, and turns the stream and knickpoint files Matlab
''' writes back into shapefiles and layers of the focus map. Files are read from and written to
''' GlobalVars.theArcMapFolder.
''' </summary>
Public Class clsProfiler90

    ''' <summary>
    ''' Sets theRowFromPoint and theColFromPoint to the point's cell of the DEM named theDEM, 1-based and
    ''' counted from the DEM's top-left corner as Matlab indexes the grid, then asks for the stream's
    ''' name: PickingPtFrm writes "row col X Y name" to theFile and theProjectFile.
    ''' </summary>
    Public Function SendPt2Matlab(ByRef pPt As IPoint) As Boolean
        Try
            Dim pMxDoc As IMxDocument = GlobalVars.theAppReference.Document
            Dim pEnumLayer As IEnumLayer = pMxDoc.FocusMap.Layers(Nothing, True)
            Dim pLayer As ILayer = pEnumLayer.Next
            Do Until pLayer Is Nothing OrElse (TypeOf pLayer Is IRasterLayer AndAlso pLayer.Name = GlobalVars.theDEM)
                pLayer = pEnumLayer.Next
            Loop
            Dim pRasterProps As IRasterProps = CType(pLayer, IRasterLayer).Raster
            GlobalVars.theRowFromPoint = Int((pRasterProps.Extent.YMax - pPt.Y) / pRasterProps.MeanCellSize.Y) + 1
            GlobalVars.theColFromPoint = Int((pPt.X - pRasterProps.Extent.XMin) / pRasterProps.MeanCellSize.X) + 1

            ' "Submit name and close file" closed both files and left theFile Nothing.
            If GlobalVars.theFile Is Nothing Then GlobalVars.formParameterFrm.OpenLocationFiles()
            If GlobalVars.formPickingPtFrm Is Nothing Then GlobalVars.formPickingPtFrm = New PickingPtFrm
            GlobalVars.formPickingPtFrm.ShowDialog()
            SendPt2Matlab = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Underlying code error")
            SendPt2Matlab = False
        End Try
    End Function

    ''' <summary>
    ''' Turns &lt;StreamName&gt;_stream.txt, one "X Y Area ksn" profile point a line, into
    ''' &lt;StreamName&gt;_stream.shp: a polyline feature for each run of equal ksn, starting at the last
    ''' point of the run before it, and adds it to the map.
    ''' </summary>
    Public Function OpenTable(ByVal iTable As Short, ByVal sGeometryType As String) As Boolean
        Try
            Dim fs As Object = CreateObject("Scripting.FileSystemObject")
            Dim StreamFile As Object = fs.opentextfile(GlobalVars.theArcMapFolder & "\" & GlobalVars.StreamName & "_stream.txt", 1)

            Dim pFields As IFieldsEdit = New Fields
            pFields.FieldCount = 9
            AddField(pFields, 0, "Shape", esriFieldType.esriFieldTypeGeometry, esriGeometryType.esriGeometryPolyline)
            AddField(pFields, 1, "Stream", esriFieldType.esriFieldTypeString)
            AddField(pFields, 2, "Min_Area", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 3, "Max_Area", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 4, "Theta_Ref", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 5, "ksn", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 6, "Theta_Ref2", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 7, "ksn_new", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 8, "FigureLink", esriFieldType.esriFieldTypeString)
            Dim pFeatClass As IFeatureClass = CreateShapefile(GlobalVars.StreamName & "_stream", pFields)

            Dim pFeat As IFeature = Nothing
            Dim pPolyline As IGeometryCollection = Nothing
            Dim pPath As ISegmentCollection = Nothing
            Dim pLastPt As IPoint = Nothing
            Dim Area, ksn, lastksn, MinArea, MaxArea As Double
            Do While StreamFile.atendofstream = False
                Dim Asplit() As String = Split(StreamFile.readline, " ")
                Dim pPt As IPoint = New Point
                pPt.PutCoords(Asplit(0), Asplit(1))
                Area = Asplit(2)
                ksn = Asplit(3)
                ' a new reach starts whenever ksn changes
                If pFeat Is Nothing OrElse ksn <> lastksn Then
                    If Not pFeat Is Nothing Then StoreReach(pFeat, pPolyline, MinArea, MaxArea, lastksn)
                    pFeat = pFeatClass.CreateFeature
                    pPolyline = New PolylineClass
                    pPath = New PathClass
                    pPolyline.AddGeometry(pPath)
                    MinArea = Area
                    MaxArea = Area
                End If
                If Not pLastPt Is Nothing Then
                    Dim pLine As ILine = New Line
                    pLine.PutCoords(pLastPt, pPt)
                    pPath.AddSegment(pLine)
                End If
                MinArea = Math.Min(MinArea, Area)
                MaxArea = Math.Max(MaxArea, Area)
                lastksn = ksn
                pLastPt = pPt
            Loop
            StreamFile.Close()
            If Not pFeat Is Nothing Then StoreReach(pFeat, pPolyline, MinArea, MaxArea, lastksn)

            AddLayer(pFeatClass)
            OpenTable = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Underlying code error")
            OpenTable = False
        End Try
    End Function

    ''' <summary>
    ''' Turns &lt;KnickName&gt;_knick.txt, one "X Y Elevation Area" knickpoint a line, into
    ''' &lt;KnickName&gt;_knick.shp, a point feature each, and adds it to the map.
    ''' </summary>
    Public Function AddKnickPts(ByVal KnickName As String) As Boolean
        Try
            Dim fs As Object = CreateObject("Scripting.FileSystemObject")
            Dim KnickFile As Object = fs.opentextfile(GlobalVars.theArcMapFolder & "\" & KnickName & "_knick.txt", 1)

            Dim pFields As IFieldsEdit = New Fields
            pFields.FieldCount = 4
            AddField(pFields, 0, "Shape", esriFieldType.esriFieldTypeGeometry, esriGeometryType.esriGeometryPoint)
            AddField(pFields, 1, "Stream", esriFieldType.esriFieldTypeString)
            AddField(pFields, 2, "Elevation", esriFieldType.esriFieldTypeDouble)
            AddField(pFields, 3, "Area", esriFieldType.esriFieldTypeDouble)
            Dim pFeatClass As IFeatureClass = CreateShapefile(KnickName & "_knick", pFields)

            Do While KnickFile.atendofstream = False
                Dim Asplit() As String = Split(KnickFile.readline, " ")
                Dim pPt As IPoint = New Point
                pPt.PutCoords(Asplit(0), Asplit(1))
                Dim pFeat As IFeature = pFeatClass.CreateFeature
                pFeat.Shape = pPt
                pFeat.Value(1) = KnickName
                pFeat.Value(2) = Asplit(2)
                pFeat.Value(3) = Asplit(3)
                pFeat.Store()
            Loop
            KnickFile.Close()

            AddLayer(pFeatClass)
            AddKnickPts = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Underlying code error")
            AddKnickPts = False
        End Try
    End Function

    ''' <summary>The fields are those OpenTable creates, in its order.</summary>
    Private Sub StoreReach(ByVal pFeat As IFeature, ByVal pPolyline As IGeometry, ByVal MinArea As Double, ByVal MaxArea As Double, ByVal ksn As Double)
        pFeat.Shape = pPolyline
        pFeat.Value(1) = GlobalVars.StreamName
        pFeat.Value(2) = MinArea
        pFeat.Value(3) = MaxArea
        pFeat.Value(4) = GlobalVars.formParameterFrm.ThetaRef.Text
        pFeat.Value(5) = ksn
        pFeat.Value(6) = 0.0
        pFeat.Value(7) = 0.0
        pFeat.Value(8) = GlobalVars.theArcMapFolder & "\" & GlobalVars.StreamName & ".fig"
        pFeat.Store()
    End Sub

    Private Sub AddField(ByVal pFields As IFieldsEdit, ByVal Index As Integer, ByVal Name As String, ByVal FieldType As esriFieldType, Optional ByVal GeometryType As esriGeometryType = esriGeometryType.esriGeometryNull)
        Dim pFieldEdit As IFieldEdit = New Field
        pFieldEdit.Name = Name
        pFieldEdit.Type = FieldType
        If FieldType = esriFieldType.esriFieldTypeGeometry Then
            Dim pGeoDefEdit As IGeometryDefEdit = New GeometryDef
            pGeoDefEdit.GeometryType = GeometryType
            pFieldEdit.GeometryDef = pGeoDefEdit
        End If
        pFields.Field(Index) = pFieldEdit
    End Sub

    ''' <summary>Creates the shapefile in theArcMapFolder, replacing an earlier one of that name.</summary>
    Private Function CreateShapefile(ByVal Name As String, ByVal pFields As IFields) As IFeatureClass
        Dim pFeatWspc As IFeatureWorkspace = New ShapefileWorkspaceFactory().OpenFromFile(GlobalVars.theArcMapFolder, 0)
        If CreateObject("Scripting.FileSystemObject").FileExists(GlobalVars.theArcMapFolder & "\" & Name & ".shp") Then
            CType(pFeatWspc.OpenFeatureClass(Name), IDataset).Delete()
        End If
        CreateShapefile = pFeatWspc.CreateFeatureClass(Name, pFields, Nothing, Nothing, esriFeatureType.esriFTSimpleFeature, "Shape", "")
    End Function

    Private Sub AddLayer(ByVal pFeatClass As IFeatureClass)
        Dim pFeatLayer As IFeatureLayer = New FeatureLayer
        pFeatLayer.FeatureClass = pFeatClass
        pFeatLayer.Name = pFeatClass.AliasName
        Dim pMxDoc As IMxDocument = GlobalVars.theAppReference.Document
        pMxDoc.FocusMap.AddLayer(pFeatLayer)
        pMxDoc.CurrentContentsView.Refresh(Nothing)
    End Sub
End Class
