' Turns a space-separated text file of stream points into a polyline shapefile and adds it to the
' focus map of the running ArcMap session. The drive, folder and file controls pick the input
' file; the folder is also where the shapefile is written. BatchKS_Click calls BatchKSconverter,
' which deletes any old shapefile of the chosen name and calls makeAutoKSshape, which uses
' createWorkspaceFeatureClass to build the class in GlobalFeatClass. It then reads the file twice:
' once to count lines for the progress bar, and once to build features. The module-level
' pGeomColl, pSegColl, pLine, pPolyline and pFeat carry the feature under construction from one
' loop pass to the next.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Controls
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.Geoprocessing
Imports ESRI.ArcGIS.DataSourcesOleDB
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.SystemUI

Partial Public Class BatchKSForm
    Inherits System.Windows.Forms.Form
    'Create objects.
    Dim pGeomColl As IGeometryCollection 'to add segments
    Dim pSegColl As ISegmentCollection 'to add lines(paths)
    Dim pLine As ILine 'new line segment
    Dim pPolyline As IPolyline  'to display, store lines
    ''' <summary>
    ''' Feature being filled. It is created each time the ksn value changes and written with Store
    ''' at the next change or after the last line.
    ''' </summary>
    Dim pFeat As IFeature 'Feature object
    ''' <summary>
    ''' Set by makeAutoKSshape and then read by BatchKSconverter for field lookup, feature creation
    ''' and the map layer.
    ''' </summary>
    Public GlobalFeatClass As IFeatureClass 'My new feature class
    Public featClass As IFeatureClass
    Private ShowStopper As Boolean
    Private Const c_sModuleFileName As String = "C:\DANIELprofiler\BatchKSForm.frm"
    Private m_ParentHWND As Integer

    Private Sub ArcMapDirSearch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapDirSearch.Change
        Try
            ' Keeps the folder text box in step with the directory control; the text box's
            ' TextChanged handler then refreshes the file list.
            ArcMapFolder.Text = ArcMapDirSearch.Path
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub ArcMapFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapFolder.TextChanged
        Dim fso As Object
        Try
            fso = CreateObject("Scripting.FileSystemObject")
            ' Only an existing folder is pushed to the file list and directory control, so partial
            ' paths typed by hand are ignored until they are complete.
            If fso.folderexists(ArcMapFolder.Text) Then
                File1.Path = ArcMapFolder.Text
                File1.Refresh()
                ArcMapDirSearch.Path = ArcMapFolder.Text
            Else
                Exit Sub
            End If
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub BatchKS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BatchKS.Click
        Try
            ' The shapefile name is required because it becomes the file name on disk. The form
            ' closes after the conversion even if the conversion reported an error, because
            ' BatchKSconverter catches its own exceptions.
            If txtxNewShapefileName.Text <> "" Then
                BatchKSconverter()
                Me.Hide()
                Me.Close()
                Exit Sub
            Else
                MsgBox("Please enter a new shapefile name")
                Exit Sub
            End If
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
        ' Switching drive points both the directory control and the text box at the drive root.
        ArcMapDirSearch.Path = Drive1.Drive
        ArcMapFolder.Text = Drive1.Drive
    End Sub

    Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged

    End Sub

    Private Sub BatchKSForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' Creates the parameter form on demand so its location controls, and later its
            ' parameter fields, can be read here and in BatchKSconverter.
            If GlobalVars.formParameterFrm Is Nothing Then GlobalVars.formParameterFrm = New ParameterFrm
            Drive1.Drive = GlobalVars.formParameterFrm.Drive1.Drive
            ArcMapFolder.Text = GlobalVars.formParameterFrm.ArcMapFolder.Text
            ArcMapDirSearch.Path = GlobalVars.formParameterFrm.ArcMapDirSearch.Path
            File1.Path = ArcMapDirSearch.Path
            File1.Refresh()
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Public Sub BatchKSconverter()
        'Applications
        Dim theAppReference As IApplication
        Dim theDoc As IDataset
        Dim theMxDoc As IMxDocument
        Dim theFeatLayer As IFeatureLayer
        Dim TheMap As IMap
        Dim pProDlgFact As IProgressDialogFactory
        Dim pProDlg As IProgressDialog2
        Dim pStepProgressor As ESRI.ArcGIS.esriSystem.IStepProgressor
        Dim pTrackCancel As ESRI.ArcGIS.esriSystem.ITrackCancel
        Dim iTot As Integer
        Dim appRefType As System.Type
        Dim appRefObj As Object

        Dim fs As Object
        Dim FileNum1 As Object
        Dim FileNum As Object ' the opened data file
        Dim filename As Object
        Dim PathName As Object
        Dim line As String
        Dim line_cnt As Integer
        Dim linecounter As Integer

        Dim Asplit() As String
        Dim present_idx As Integer
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim kT As Double
        Dim Z1 As Double
        Dim lastx As Double
        Dim lasty As Double
        Dim lastz As Double
        Dim lastksn As Double
        Dim last_idx As Integer
        Dim lastGroupIdx As Integer
        Dim MinArea As Object
        Dim contStream As Object
        Dim cont As Boolean
        Dim polyline As Boolean

        'shapefile field indices
        Dim ShapeIdx As Integer
        Dim Stream As Integer
        Dim x_easting As Integer
        Dim y_northing As Integer
        Dim Min_Area As Integer
        Dim Max_Area As Integer
        Dim Theta_Ref As Integer
        Dim ksn As Integer
        Dim Theta_Ref2 As Integer
        Dim ksn_new As Object
        Dim RMSpike As Integer
        Dim SmoothWind As Integer
        Dim ContIntv As Integer

        Try
            MsgBox("This may take some time." & vbCrLf & "Watch the progress bar window " & vbCrLf & "to estimate time to completion.", MsgBoxStyle.Exclamation, "Warning - this process is slow")

            ' The ArcMap application reference is created once from the AppRef ProgID and cached
            ' in GlobalVars, so later runs reuse it.
            If GlobalVars.theAppReference Is Nothing Then
                appRefType = Type.GetTypeFromProgID("esriFramework.AppRef")
                appRefObj = Activator.CreateInstance(appRefType)
                GlobalVars.theAppReference = CType(appRefObj, IApplication)
            End If
            theAppReference = GlobalVars.theAppReference

            theMxDoc = theAppReference.Document
            TheMap = theMxDoc.FocusMap

            pTrackCancel = New ESRI.ArcGIS.Display.CancelTracker
            pProDlgFact = New ProgressDialogFactory
            ' The application's window handle is passed as the parent window of the progress
            ' dialog.
            iTot = theAppReference.hWnd
            pStepProgressor = pProDlgFact.Create(pTrackCancel, iTot)

            'read the auto KS data file
            ' No stream has index -1, so the first line's segment from (lastx, lasty) is not added.
            lastGroupIdx = -1
            lastksn = -99999
            lastx = 0
            lasty = 0
            linecounter = 0
            polyline = False
            contStream = True

            'first get the number of lines in file
            fs = CreateObject("Scripting.FileSystemObject")

            FileNum1 = fs.opentextfile(ArcMapFolder.Text & "\" & File1.FileName, 1)
            ' Counting starts at 1, so the total is one more than the number of lines. For
            ' example, a 3-line file gives 4. It is used only as the progress bar maximum and in
            ' the dialog text.
            line_cnt = 1

            Do While FileNum1.atendofstream = False
                line = FileNum1.readline
                line_cnt = line_cnt + 1
            Loop
            FileNum1.Close()

            ' Reopened for the second pass because the counting pass left the first reader at the
            ' end of the stream.
            FileNum = fs.opentextfile(ArcMapFolder.Text & "\" & File1.FileName, 1)

            'ELIMINATES SHAPE FILE IF IT EXISTS'
            PathName = ArcMapFolder.Text
            ' Removes the .shp, .shx, .dbf and .prj files of the chosen name so the feature class
            ' can be created again under that name.
            If fs.FileExists(PathName & "\" & txtxNewShapefileName.Text & ".shp") Then
                filename = txtxNewShapefileName.Text & ".shp"
                fs.deletefile(PathName & "\" & filename)
            End If
            If fs.FileExists(PathName & "\" & txtxNewShapefileName.Text & ".shx") Then
                filename = txtxNewShapefileName.Text & ".shx"
                fs.deletefile(PathName & "\" & filename)
            End If

            If fs.FileExists(PathName & "\" & txtxNewShapefileName.Text & ".dbf") Then
                filename = txtxNewShapefileName.Text & ".dbf"
                fs.deletefile(PathName & "\" & filename)
            End If
            If fs.FileExists(PathName & "\" & txtxNewShapefileName.Text & ".prj") Then
                filename = txtxNewShapefileName.Text & ".prj"
                fs.deletefile(PathName & "\" & filename)
            End If

            ' Make new shapefile
            makeAutoKSshape(TheMap)
            featClass = GlobalFeatClass

            'set shapefile fields
            ShapeIdx = GlobalFeatClass.FindField("Shape")
            Stream = GlobalFeatClass.FindField("Stream")
            x_easting = GlobalFeatClass.FindField("Easting")
            y_northing = GlobalFeatClass.FindField("Northing")
            Min_Area = GlobalFeatClass.FindField("Min_Area")
            Max_Area = GlobalFeatClass.FindField("Max_Area")
            Theta_Ref = GlobalFeatClass.FindField("Theta_Ref")
            ksn = GlobalFeatClass.FindField("ksn")
            Theta_Ref2 = GlobalFeatClass.FindField("Theta_Ref2")
            ksn_new = GlobalFeatClass.FindField("ksn_new")
            RMSpike = GlobalFeatClass.FindField("RMSpike")
            SmoothWind = GlobalFeatClass.FindField("SmoothWind")
            ContIntv = GlobalFeatClass.FindField("ContIntv")
            pStepProgressor.MinRange = 0
            pStepProgressor.MaxRange = line_cnt

            pProDlg = pStepProgressor
            pProDlg.Description = "Processing" & Str(line_cnt) & " STREAMS."
            pProDlg.Title = "Processing ..."
            pProDlg.Animation = esriProgressAnimationTypes.esriProgressSpiral
            'read in data line by line
            cont = True
            Do While FileNum.atendofstream = False
                line = FileNum.readline
                linecounter = linecounter + 1
                ' Each line must hold at least five values separated by single spaces: stream
                ' index, X, Y, Z and the ksn value. Option Strict Off lets the strings convert to
                ' numbers implicitly.
                Asplit = Split(line, " ")
                present_idx = CInt(Asplit(0))
                X = Asplit(1)
                Y = Asplit(2)
                Z = Asplit(3)
                kT = Asplit(4)
                ' The segment runs from the previous line's point to this one. On the first line
                ' it starts at (0,0), but that segment is never added because of the stream index
                ' check below.
                pLine = CreateLn(CreatePt(lastx, lasty), CreatePt(X, Y))
                ' a new feature starts whenever ksn changes
                If kT <> lastksn Then
                    ' On the first line, polyline is still False, so nothing is flushed; only Z1
                    ' and MinArea are seeded with that line's Z.
                    If polyline = True Then
                        'Assign shape field of feature to a polyline
                        pFeat.Shape = pPolyline

                        'Set attributes with desired values
                        pFeat.Value(Stream) = last_idx
                        ' Easting, Northing and Min_Area come from the previous line, which is the
                        ' last point of the run being closed. Stream is that line's index.
                        pFeat.Value(x_easting) = lastx
                        pFeat.Value(y_northing) = lasty
                        pFeat.Value(Min_Area) = lastz
                        ' Z1 holds the first line's Z for the first feature only, then is reset to
                        ' the sentinel. Later features take Max_Area from MinArea, which is the Z
                        ' of the line that opened their run.
                        If Z1 <> -9999.9 Then
                            pFeat.Value(Max_Area) = Z1
                            Z1 = -9999.9
                        Else
                            pFeat.Value(Max_Area) = MinArea
                        End If

                        ' Parameter values are copied as text from the parameter form and
                        ' converted to the field types when stored.
                        pFeat.Value(Theta_Ref) = GlobalVars.formParameterFrm.ThetaRef.Text
                        pFeat.Value(ksn) = lastksn
                        pFeat.Value(Theta_Ref2) = 0.0
                        pFeat.Value(ksn_new) = 0.0
                        pFeat.Value(RMSpike) = GlobalVars.formParameterFrm.RemoveSpikes.CheckState
                        pFeat.Value(SmoothWind) = GlobalVars.formParameterFrm.SmoothingWindow.Text
                        pFeat.Value(ContIntv) = GlobalVars.formParameterFrm.SamplingInterval.Text
                        pFeat.Store()

                        ' Trace: for lines "1 10 20 500 3.2", "1 11 21 490 3.2" and "1 12 22 480
                        ' 4.0", the third line stores Stream 1, Easting 11, Northing 21, Min_Area
                        ' 490, Max_Area 500 and ksn 3.2. MinArea then becomes 480 for the next
                        ' feature.
                        MinArea = Z
                    Else
                        polyline = True
                        Z1 = Z
                        MinArea = Z
                    End If
                    'NOTE "NEW FEATURE NEEDS TO BE CREATED TO LOAD SECOND SHAPEFILE PIECE
                    pFeat = GlobalFeatClass.CreateFeature
                    If lastksn = kT Then
                        contStream = False
                    End If

                    'Create new path
                    pSegColl = New PathClass

                    'Create new polyline
                    pGeomColl = New PolylineClass
                End If
                'Add segment to path
                pSegColl = New PathClass
                pSegColl.AddSegment(CType(pLine, ISegment))

                'Add path to polyline
                If lastGroupIdx = present_idx Then
                    pGeomColl.AddGeometry(CType(pSegColl, IGeometry))
                End If
                lastksn = kT
                lastz = Z
                last_idx = present_idx
                lastGroupIdx = present_idx

                'Set to add to shapefile
                pPolyline = pGeomColl

                ' save the coordinates for the next time through the loop
                lastx = X
                lasty = Y

                pStepProgressor.Step()
                cont = pTrackCancel.Continue
                ' Cancelling leaves the Sub at once: the Finally block closes the file and hides
                ' the dialog. Features already stored stay in the shapefile, but no layer is added
                ' to the map.
                If cont = False Then Exit Sub

            Loop
            pTrackCancel = Nothing
            pStepProgressor = Nothing
            ' The dialog is hidden here and pStepProgressor was cleared above, so the Finally
            ' block does not hide it again.
            pProDlg.HideDialog()
            pProDlg = Nothing
            ' Write together the final segment
            'Assign shape field of feature to a polyline
            pFeat.Shape = pPolyline

            'Set attributes with desired values
            pFeat.Value(Stream) = last_idx
            pFeat.Value(x_easting) = lastx
            pFeat.Value(y_northing) = lasty
            pFeat.Value(Min_Area) = lastz
            pFeat.Value(Max_Area) = MinArea

            pFeat.Value(Theta_Ref) = GlobalVars.formParameterFrm.ThetaRef.Text
            pFeat.Value(ksn) = lastksn
            pFeat.Value(Theta_Ref2) = 0.0
            pFeat.Value(ksn_new) = 0.0
            pFeat.Value(RMSpike) = GlobalVars.formParameterFrm.RemoveSpikes.CheckState
            pFeat.Value(SmoothWind) = GlobalVars.formParameterFrm.SmoothingWindow.Text
            pFeat.Value(ContIntv) = GlobalVars.formParameterFrm.SamplingInterval.Text
            pFeat.Store()

            pFeat = Nothing
            ' Add finished shapefile to ArcMap map
            theFeatLayer = New FeatureLayer
            'AssignLayer the new Feature Class
            theFeatLayer.FeatureClass = GlobalFeatClass
            ' Read through IDataset so the layer can take the feature class's dataset name.
            theDoc = GlobalFeatClass

            'Give the new layer the name of the new Feature Class
            theFeatLayer.Name = theDoc.Name

            'Add the layer to the Map
            TheMap.AddLayer(theFeatLayer)

            theMxDoc.ActiveView.Refresh()

            GC.Collect()
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        Finally
            ' Runs on every exit path, including the cancel exit and exceptions, so the data file
            ' is always closed.
            If Not FileNum Is Nothing Then FileNum.Close()
            ' The normal path hides the dialog itself and clears pStepProgressor.
            If Not pStepProgressor Is Nothing Then CType(pStepProgressor, IProgressDialog2).HideDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Defines 13 fields and creates the shapefile in the selected folder under the name in the
    ''' text box: a polyline Shape field without M or Z values, in the map's spatial reference,
    ''' followed by integer and double attribute fields. The result is stored in GlobalFeatClass. If
    ''' any step throws, an error message is shown and GlobalFeatClass keeps its earlier value.
    ''' </summary>
    Public Sub makeAutoKSshape(ByRef pMap As IMap)
        Dim pFldsEdit As IFieldsEdit
        Dim pFields As IFields
        Dim pFieldEdit As IFieldEdit
        Dim pField As IField
        Dim pGeoDefEdit As IGeometryDefEdit
        Dim pWspcFact As IWorkspaceFactory
        Dim pFeatWspc As IFeatureWorkspace
        Dim pCLSID As UID
        Dim pCLSEXT As UID
        Dim pFeatClass As IFeatureClass

        Try
            ' Instantiate the fields collection. The first field must be the
            ' Shape field which will hold the geometry for each feature.
            pFields = New Fields
            pFldsEdit = pFields
            ' The count must match the 13 slots, 0 to 12, filled below.
            pFldsEdit.FieldCount = 13

            ' Create a geometry definition for the shapefile.
            pGeoDefEdit = New GeometryDef
            With pGeoDefEdit
                .GeometryType = esriGeometryType.esriGeometryPolyline
                .HasM = False
                .HasZ = False
                ' Using the map's spatial reference makes the new features line up with the map
                ' they are added to.
                .SpatialReference = pMap.SpatialReference
            End With

            ' Create a field object with the geometry definition assigned to
            ' the Shape field.
            pFieldEdit = New Field
            With pFieldEdit
                .Name = "Shape"
                .AliasName = "Geometry"
                .Type = esriFieldType.esriFieldTypeGeometry
                .GeometryDef = pGeoDefEdit
            End With

            ' Assign the Shape field to the field collection.
            pFldsEdit.Field(0) = pFieldEdit
            pFieldEdit = Nothing

            ' The attribute fields are defined as integers or doubles.
            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Stream"
                .Type = esriFieldType.esriFieldTypeInteger
            End With
            pFldsEdit.Field(1) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Easting"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(2) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Northing"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(3) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Min_Area"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(4) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Max_Area"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(5) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Theta_Ref"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(6) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "ksn"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(7) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "Theta_Ref2"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(8) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "ksn_new"
                .Type = esriFieldType.esriFieldTypeDouble
            End With
            pFldsEdit.Field(9) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "RMSpike"
                .Type = esriFieldType.esriFieldTypeInteger
            End With
            pFldsEdit.Field(10) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "SmoothWind"
                .Type = esriFieldType.esriFieldTypeInteger
            End With
            pFldsEdit.Field(11) = pFieldEdit
            pFieldEdit = Nothing

            pField = New Field
            pFieldEdit = pField
            With pFieldEdit
                .Name = "ContIntv"
                .Type = esriFieldType.esriFieldTypeInteger
            End With
            pFldsEdit.Field(12) = pFieldEdit

            ' Open the folder on disk holding the shapefiles.
            pWspcFact = New ShapefileWorkspaceFactory
            ' Opens the selected folder as a shapefile workspace, so the feature class name
            ' becomes the .shp file name there.
            pFeatWspc = pWspcFact.OpenFromFile(ArcMapFolder.Text, 0)

            ' Assign the class identifier (CLSID) for the new feature class.
            pCLSEXT = Nothing
            pCLSID = New UID
            pCLSID.Value = "esriGeoDatabase.FEATURE"

            pFieldEdit = Nothing
            pField = Nothing
            ' pCLSEXT is Nothing, so no class extension is attached.
            pFeatClass = createWorkspaceFeatureClass(pFeatWspc, txtxNewShapefileName.Text, esriFeatureType.esriFTSimpleFeature, esriGeometryType.esriGeometryPolyline, pFields, pCLSID, pCLSEXT)
            GlobalFeatClass = pFeatClass
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    ' ---------------------------------------------
    ' Creates a new workspace FeatureClass. This
    ' method assumes the feature workspace does
    ' not exist in the destination workspace.
    ' ---------------------------------------------
    Function createWorkspaceFeatureClass(ByRef featWorkspace As IFeatureWorkspace, ByRef Name_Renamed As String, ByRef featType As esriFeatureType, Optional ByRef geomType As esriGeometryType = Nothing, Optional ByRef pfields As IFields = Nothing, Optional ByRef pCLSID As UID = Nothing, Optional ByRef pCLSEXT As UID = Nothing, Optional ByRef ConfigWord As String = "") As IFeatureClass
        Dim shapeField As String
        Dim j As Short
        Try
            ' Nothing is returned when the workspace is missing, the name is empty, or the
            ' creation call throws.
            createWorkspaceFeatureClass = Nothing
            If featWorkspace Is Nothing Then Exit Function
            If Name_Renamed = "" Then Exit Function
            ' Sets the UID object passed in by the caller, so the caller's UID is changed as well.
            pCLSID.Value = "esriGeoDatabase.Feature"

            If geomType = esriGeometryType.esriGeometryLine Then
                geomType = esriGeometryType.esriGeometryPolyline
            End If

            geomType = esriGeometryType.esriGeometryPolyline

            pCLSEXT = Nothing

            'Verify the presence of SHAPE field
            For j = 0 To pfields.FieldCount - 1
                If pfields.Field(j).Type = esriFieldType.esriFieldTypeGeometry Then
                    shapeField = pfields.Field(j).Name
                End If
            Next j

            ' Creates a simple feature class with an empty configuration keyword.
            createWorkspaceFeatureClass = featWorkspace.CreateFeatureClass(Name_Renamed, pfields, pCLSID, pCLSEXT, esriFeatureType.esriFTSimpleFeature, shapeField, "")
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            createWorkspaceFeatureClass = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a 2D point for CreateLn. On error it shows a message and returns Nothing.
    ''' </summary>
    Function CreatePt(ByVal dX As Double, ByVal dY As Double) As ESRI.ArcGIS.Geometry.IPoint
        Try
            CreatePt = New ESRI.ArcGIS.Geometry.Point
            CreatePt.PutCoords(dX, dY)
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            CreatePt = Nothing
        End Try
    End Function

    ' ---------------------------------------------
    ' Creates a new path segment object.
    ' ---------------------------------------------
    Function CreateLn(ByRef pPointFrom As ESRI.ArcGIS.Geometry.IPoint, ByRef pPointTo As ESRI.ArcGIS.Geometry.IPoint) As ILine
        Try
            ' Builds the line segment that BatchKSconverter adds as one path of a feature. On
            ' error it shows a message and returns Nothing.
            CreateLn = New ESRI.ArcGIS.Geometry.Line
            CreateLn.PutCoords(pPointFrom, pPointTo)
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            CreateLn = Nothing
        End Try
    End Function

    Private Sub Picture1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint

    End Sub

    Private Sub ArcMapDirSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArcMapDirSearch.SelectedIndexChanged
        ' Choosing a folder in the directory control updates both the text box and the file list.
        ArcMapFolder.Text = ArcMapDirSearch.Path
        File1.Path = ArcMapDirSearch.Path
        File1.Refresh()
    End Sub
End Class
