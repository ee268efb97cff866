' Implements a stream-selection dialog that batch-copies or appends chosen stream shapefiles into
' one target shapefile, with helpers for merging them into a feature class added to the running
' ArcMap map. Load and the Check1 handlers fill InputLBox with stream names, taken either from the
' fifth space-separated field of each line of location_ij.txt or from files ending in
' "_stream.txt". The add, remove and select-all buttons move names between InputLBox and
' OutputLBox. BatchStreams_Click reads OutputLBox and drives geoprocessing into lblFolderDir.Text
' plus NewShapefile.Text. Appender runs Merge, which calls MakeArray for the inputs and
' MakeFCName, MakeWSName and Delete for the output name.
Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geoprocessing
Imports ESRI.ArcGIS.ADF
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ESRI.ArcGIS.Controls
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesOleDB
Imports ESRI.ArcGIS.ArcMapUI

Partial Public Class SelectStreamsForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True when Appender starts and back to False by each early exit in Merge, so a merge that
    ''' gets past its checks leaves it True.
    ''' </summary>
    Private ShowStopper As Boolean
    Private Const c_sModuleFileName As String = "C:\DANIELprofiler\SelectStreamsForm.frm"
    Dim m_ParentHWND As Integer

Private Sub AddToListBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddToListBtn.Click
    ' SelectedIndex is -1 only when nothing is selected, so the Else branch runs with at least one
    ' selected row.
    Select Case InputLBox.SelectedIndex
    Case -1
            MsgBox("No Entries were selected", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Warning")
    Case Else
            ' Walks from the last index down so RemoveAt never shifts rows not yet visited; with
            ' rows 1 and 3 of five selected, removing 3 first leaves row 1 in place. Moved names
            ' land in OutputLBox in reverse order.
            For y As Short = InputLBox.Items.Count - 1 To 0 Step -1
                If InputLBox.GetSelected(y) = True Then
                    OutputLBox.Items.Add((VB6.GetItemString(InputLBox, y)))
                    InputLBox.Items.RemoveAt(y)
                End If
            Next y
    End Select

End Sub

''' <summary>
''' The AppendOrNot_CheckedChanged handler also handles every toggle of this box, so both run; that
''' one also shows the folder button and label and repoints File1.
''' </summary>
Private Sub AppendOrNot_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AppendOrNot.CheckStateChanged
    '===================================================================
    'Show the criteria for the append script
    '===================================================================
    If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
        Drive1.Visible = True
        ArcMapFolder.Visible = True
        ArcMapDirSearch.Visible = True
        File1.Visible = True
        NewLbl.Visible = True
        NewShapefile.Visible = True
        ' At 15 twips per pixel (96 DPI), 8805 twips is about 587 pixels, tall enough to show the
        ' append controls; 4845 twips, about 323 pixels, hides them.
        Me.Height = VB6.TwipsToPixelsY(8805)
        lblNewShapefile.Visible = True
    Else
        Drive1.Visible = False
        ArcMapFolder.Visible = False
        ArcMapDirSearch.Visible = False
        File1.Visible = False
        NewLbl.Visible = False
        NewShapefile.Visible = False
        lblNewShapefile.Visible = False
        Me.Height = VB6.TwipsToPixelsY(4845)
    End If
End Sub

Private Sub ArcMapDirSearch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapDirSearch.Change
    ' Keeps the typed folder box in step with the directory list after a pick.
    ArcMapFolder.Text = ArcMapDirSearch.Path
End Sub

Private Sub ArcMapFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapFolder.TextChanged
    Dim fso
    fso = CreateObject("Scripting.FileSystemObject")
    ' Only a folder that exists is pushed into the directory list, so partly typed paths do not
    ' reach ArcMapDirSearch.Path.
    If fso.folderexists(ArcMapFolder.Text) Then
        ArcMapDirSearch.Path = ArcMapFolder.Text
    Else
    End If

End Sub

Private Sub BatchStreams_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BatchStreams.Click
    Dim counter As Short
    Dim NewFCreated As Boolean
    Dim OpenStreamTable As Boolean
    ' Checks run in order: at least one stream picked, then a target name when appending, then the
    ' parameters flag before any geoprocessing.
    If OutputLBox.Items.Count = 0 Then
        MsgBox("Please select streams to load", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Warning")
        Exit Sub
    End If
    If NewShapefile.Text = "" And AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
        MsgBox("Please select an existing shapefile to append to or a new shapefile name", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Warning")
        Exit Sub
    End If

    If formParameterFrm Is Nothing Then
        formParameterFrm = New ParameterFrm
        End If
    ' Adds the extension when missing, case-insensitively, so "Merged" becomes "Merged.shp" while
    ' "merged.SHP" is kept; the existence test and the layer-name match below rely on this.
    If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked And LCase(Strings.Right(NewShapefile.Text, 4)) <> ".shp" Then
        NewShapefile.Text = NewShapefile.Text + ".shp"
    End If
    If QuestionParametersSet = True Then

        ' Starts each run with an empty argument list, because each Execute below must receive
        ' exactly two values: the stream shapefile and the target.
        appendArgs = Nothing
        appendArgs = New ESRI.ArcGIS.esriSystem.VarArray
        Dim gp As GeoProcessor


        Dim p As New clsProfiler90
        counter = 0
        gp = New GeoProcessor

        'determine if this file exists
        If Not My.Computer.FileSystem.FileExists(lblFolderDir.Text + "\" + NewShapefile.Text) Then
            NewFCreated = True
        Else
            NewFCreated = False
        End If

        ' counter indexes OutputLBox in list order and is raised before the append step, so it
        ' reaches Items.Count after the last stream.
        Do Until counter = OutputLBox.Items.Count
            'determine if file is in arcmap

            StreamName = VB6.GetItemString(OutputLBox, counter)

            ' Called for every stream whether or not appending is on; its result is not used in
            ' this loop.
            OpenStreamTable = p.OpenTable(1, "PolyLine")
            counter = counter + 1
            ' Input comes from GlobalVars.ArcmapFolder as name plus "_stream.shp"; output goes to
            ' lblFolderDir.Text.
            If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
                appendArgs.Add(GlobalVars.ArcmapFolder + "\" + StreamName + "_stream.shp")
                appendArgs.Add(lblFolderDir.Text + "\" + NewShapefile.Text)
                ' With no target and streams A, B, C, A is copied to create it and B and C are
                ' appended; with an existing target, all three are appended.
                If NewFCreated = True Then
                    gp.Execute("Copy_management", appendArgs, Nothing)
                    NewFCreated = False
                Else
                    gp.Execute("Append_management", appendArgs, Nothing)
                End If
                ' A fresh GeoProcessor and VarArray per stream keep arguments from one Execute out
                ' of the next.
                gp = Nothing
                gp = New GeoProcessor
                appendArgs = Nothing
                appendArgs = New ESRI.ArcGIS.esriSystem.VarArray
            End If

        Loop

    Else
        ' Without saved parameters the dialog hides and the parameter form opens modally; no file
        ' work has been done at this point.
        MsgBox("You need to set the parameters first", MsgBoxStyle.Exclamation, "Profile Tool")
        Me.Hide()
        formParameterFrm.ShowDialog()
        Exit Sub
    End If
    'Add a new feature class with links
    If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked And NewShapefile.Text <> "" Then

        ' The "esriFramework.AppRef" ProgID returns the running ArcMap application, created once
        ' and cached in theAppReference for later calls.
        If theAppReference Is Nothing Then
            Dim theAOApp As Type = Type.GetTypeFromProgID("esriFramework.AppRef")
            Dim theObject As Object = Activator.CreateInstance(theAOApp)
            theAppReference = CType(theObject, ESRI.ArcGIS.Framework.IApplication)
        End If

        Dim pApp As ESRI.ArcGIS.Framework.IApplication
        pApp = theAppReference

        Dim Doc As IMxDocument = pApp.Document
        Dim MyMap As IMap = Doc.FocusMap
        Dim MyLayers As IEnumLayer
        Dim aLayer As ILayer
        Dim FigureBaseName As String
        Dim tempFeatureLayer As IFeatureLayer
        Dim hotlink As IHotlinkContainer
        ' Passing Nothing as the UID lists every layer, and True makes the enumeration descend
        ' into group layers.
        MyLayers = MyMap.Layers(Nothing, True)
        aLayer = MyLayers.Next


        FigureBaseName = lblFolderDir.Text + "\\" + NewShapefile.Text + ".shp"
        'search for layer
        Do Until aLayer Is Nothing
            If aLayer Is Nothing Then
                FigureBaseName = ""
            Else
                'test to see if layer is present
                FigureBaseName = aLayer.Name + ".shp"
                ' NewShapefile.Text already ends in ".shp" here, so a layer named "Merged" gives
                ' "Merged.shp" and matches target "Merged.shp"; when several layers match, the
                ' last one found is used.
                If FigureBaseName = NewShapefile.Text Then
                    tempFeatureLayer = CType(aLayer, IFeatureLayer)
                End If
            End If
            aLayer = MyLayers.Next
        Loop
        ' The matched layer's FigureLink field is set as a document-type hotlink so each feature
        ' opens its linked file.
        hotlink = CType(tempFeatureLayer, IHotlinkContainer)
        If Not hotlink Is Nothing Then
            hotlink.HotlinkField = "FigureLink"
            hotlink.HotlinkType = esriHyperlinkType.esriHyperlinkTypeDocument
        End If
    End If

    ' Both paths out of a completed batch hide and then close the form.
    Me.Hide()
    Me.Close()
End Sub


''' <summary>
''' Both this handler and Check1_CheckedChanged run on each toggle and each clears InputLBox before
''' filling it, so one list replaces the other.
''' </summary>
Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
    'fill the inputlbox with the correct list
    'if the check is true then use the _stream lines as the
    'default population for the list box.
    'Otherwise use the list box stored International
    ' code is reverse from that in the whoop whoop program
    Dim theFS As Object
    If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
        theFS = CreateObject("Scripting.filesystemobject")
        Dim theFolder As Object
        Dim theFiles As Object
        Dim zippyFile As Object
        Dim numchars As Object
        theFolder = theFS.GetFolder(GlobalVars.ArcmapFolder)
        theFiles = theFolder.Files
        InputLBox.Items.Clear()
        'looks through the files and populates the ListBox
        For Each zippyFile In theFiles
            ' Keeps names ending in "_stream.txt" and drops that 11-character suffix:
            ' "Elk_stream.txt" is 14 characters, so Left(name, 3) gives "Elk".
            If Strings.Right((zippyFile.Name), 11) = "_stream.txt" Then
                ' The file is listed from GlobalVars.ArcmapFolder but tested in the parameter
                ' form's folder, so it shows only when both folders hold it.
                If theFS.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & zippyFile.Name) Then
                    numchars = Len(zippyFile.Name)
                    InputLBox.Items.Add(Strings.Left((zippyFile.Name), (numchars - 11)))
                End If
            End If
        Next
   
    Else
        If formParameterFrm Is Nothing Then
            formParameterFrm = New ParameterFrm
        End If
        theFS = CreateObject("Scripting.filesystemobject")
        'try to open the _stream files
        Dim TargetDir As String
        Dim tso As Object, theLine As String, theArray() As String
        Dim redflag As Boolean
        ' This branch reads location_ij.txt from the parameter form's folder, while
        ' Check1_CheckedChanged reads it from GlobalVars.ArcmapFolder.
        TargetDir = formParameterFrm.ArcMapFolder.Text
        theFS = CreateObject("Scripting.filesystemobject")
        If theFS.fileexists(TargetDir + "\location_ij.txt") Then
            tso = theFS.opentextfile(TargetDir + "\location_ij.txt", 1)
            InputLBox.Items.Clear()
            'adds populates the output list box with the stream names
            Do Until tso.atendofstream
                theLine = tso.readline
                ' Splitting on single spaces makes index 4 the fifth field; "1 2 3 4 Elk" yields
                ' "Elk", which is listed only if Elk_stream.txt exists.
                theArray = Split(theLine, " ")
                If theFS.fileexists(TargetDir + "\" + theArray(4) + "_stream.txt") Then
                    InputLBox.Items.Add(LTrim(theArray(4)))
                Else
                    ' A missing stream file only raises the flag, so every other line is still
                    ' read and one warning is shown at the end.
                    redflag = True
                End If
            Loop
            tso.Close()
            If redflag Then MsgBox("Not all selected records were imported", MsgBoxStyle.Information, "Warning")
        Else
            MsgBox("location_ij.txt file does not exist", MsgBoxStyle.Information, "Please save parameters before proceeding")

        End If
        theFS = Nothing
        tso = Nothing
    End If

End Sub

Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
    ' Choosing a drive points both the directory list and the folder text at that drive's root.
    ArcMapDirSearch.Path = Drive1.Drive
    ArcMapFolder.Text = Drive1.Drive

End Sub

Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged

    Try
        ' Clicking a file in File1 makes that existing shapefile the append target.
        NewShapefile.Text = File1.FileName
    Catch ex As System.Exception
        MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")

    End Try

End Sub

Private Sub SelectStreamsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    'code is reverse from that in the whoop whoop program
    Try

        Dim i As Integer

        Dim ArrayOfFileElements() As String
        Dim tso As Object
        Dim theFS As Object
        Dim theLine As String

        If formParameterFrm Is Nothing Then
            formParameterFrm = New ParameterFrm
        End If

        ' Returns any names left in OutputLBox to InputLBox, so a reopened form starts with
        ' nothing selected for loading.
        For i = (OutputLBox.Items.Count - 1) To 0 Step -1
            InputLBox.Items.Add((VB6.GetItemString(OutputLBox, i)))
            OutputLBox.Items.RemoveAt(i)
        Next
        theFS = CreateObject("Scripting.filesystemobject")
        'ensure that text boxes are not visible
        Drive1.Visible = False
        ArcMapFolder.Visible = False
        ArcMapDirSearch.Visible = False
        File1.Visible = False
        NewLbl.Visible = False
        NewShapefile.Visible = False
        lblFolderDir.Visible = False
        btnGetOutputFolder.Visible = False
        lblNewShapefile.Visible = False
        ' Starts in the short, non-append layout; if the box was checked, unchecking it also runs
        ' the AppendOrNot handlers.
        AppendOrNot.CheckState = CheckState.Unchecked
        Me.Height = VB6.TwipsToPixelsY(4845)

        'transfer parameters from parameterform to this box
        Drive1.Drive = formParameterFrm.Drive1.Drive
        ArcMapFolder.Text = formParameterFrm.ArcMapFolder.Text
        ArcMapDirSearch.Path = formParameterFrm.ArcMapDirSearch.Path
        Dim TargetDir2 As String
        TargetDir2 = formParameterFrm.ArcMapFolder.Text
        Dim countdown As Integer
        Dim redflag2 As Boolean
        ' Empties InputLBox fully so it is rebuilt only from location_ij.txt below.
        For countdown = (InputLBox.Items.Count - 1) To 0 Step -1
            InputLBox.Items.RemoveAt(countdown)
        Next
        ' The output folder defaults to GlobalVars.ArcmapFolder until btnGetOutputFolder picks
        ' another.
        lblFolderDir.Text = GlobalVars.ArcmapFolder
        'slurps in the location_ij.txt file and populates the InputLBox
        'iteratively looks into the directory for _stream.txt files
        'and just checks to see if they all are there.
        redFlag2 = False
        GlobalVars.theFS = CreateObject("Scripting.filesystemobject")
        If GlobalVars.theFS.fileexists(TargetDir2 + "\location_ij.txt") Then
            tso = GlobalVars.theFS.opentextfile(TargetDir2 + "\location_ij.txt", 1)
            Do Until tso.atendofstream
                theLine = tso.readline
                ' A line with fewer than five space-separated fields makes index 4 raise, which
                ' the Catch below shows in the error box and which ends the load.
                ArrayOfFileElements = Split(theLine, " ")
                If GlobalVars.theFS.fileexists(TargetDir2 + "\" + ArrayOfFileElements(4) + "_stream.txt") Then
                    InputLBox.Items.Add(LTrim(ArrayOfFileElements(4)))
                Else
                    redFlag2 = True
                End If
            Loop
            tso.Close()
            If redflag2 Then MsgBox("Not all selected records were imported", MsgBoxStyle.Information, "Warning")
        Else
            MsgBox("<location_ij.txt file does not exist", MsgBoxStyle.Information, "Please save parameters before proceeding")

        End If
    Catch ex As System.Exception
        MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")
    End Try

End Sub

Private Sub RemoveFromListBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RemoveFromListBtn.Click
    Select Case OutputLBox.SelectedIndex
    Case -1
            MsgBox("No Entries were selected", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Warning")
    Case Else
            ' Mirrors AddToListBtn_Click: walks backward so removals do not skip rows, returning
            ' selected names to InputLBox.
            For y As Short = OutputLBox.Items.Count - 1 To 0 Step -1
                If OutputLBox.GetSelected(y) = True Then
                    InputLBox.Items.Add((VB6.GetItemString(OutputLBox, y)))
                    OutputLBox.Items.RemoveAt(y)
                End If
            Next y
    End Select

End Sub


Public Sub Appender()
    'Appends none (one) to the end of a (new) shapefile
    'In order for this to work.
    'stream shapefile
    'also
    'parameterFormFrm needs some values to be stored.
    'code from http://arcscripts.esri.com/details.asp?dbid=12723

    Dim sOutName As String

    ' With NewShapefile empty, sOutName stays Nothing and that is the name Merge hands to
    ' MakeFCName.
    If NewShapefile.Text <> "" Then
        sOutName = NewShapefile.Text
    End If


    ShowStopper = True
    Dim pFC As IFeatureClass
    Dim pFLayer As IFeatureLayer
    ' Inputs come from ArcMapFolder.Text; Merge takes its output folder from lblFolderDir.Text.
    pFC = Me.Merge("esriDataSourcesFile.ShapeFileWorkspaceFactory", ArcMapFolder.Text, _
      "esriDataSourcesFile.ShapeFileWorkspaceFactory", formParameterFrm.ArcMapFolder.Text, sOutName)

    ' Merge returns Nothing after each failed check and has already shown its message, so nothing
    ' is added to the map.
    If pFC Is Nothing Then
        Exit Sub
    End If

    pFLayer = New FeatureLayer
    pFLayer.FeatureClass = pFC
    ' The new layer takes its display name from the merged feature class's alias.
    pFLayer.Name = pFC.AliasName

    If theAppReference Is Nothing Then
        Dim theAOApp As Type = Type.GetTypeFromProgID("esriFramework.AppRef")
        Dim theObject As Object = Activator.CreateInstance(theAOApp)
        theAppReference = CType(theObject, ESRI.ArcGIS.Framework.IApplication)
    End If

    Dim pApp As ESRI.ArcGIS.Framework.IApplication
    pApp = theAppReference

    Dim pdoc As IMxDocument
    pdoc = CType(pApp.Document, IMxDocument)
    pdoc.FocusMap.AddLayer(pFLayer)
    ' Refreshing the contents view makes the added layer appear in the table of contents.
    pdoc.CurrentContentsView.Refresh(Nothing)

End Sub

''' <summary>
''' sOutDir is ByVal: Appender passes formParameterFrm.ArcMapFolder.Text, which keeps its text when
''' Merge replaces sOutDir with lblFolderDir.Text.
''' </summary>
Public Function Merge(ByRef sInWSFProgID As String, ByRef sInDir As String, _
          ByRef sOutWSFProgID As String, ByVal sOutDir As String, ByRef sOutName As String) As IFeatureClass

    'get input rows:
    If Dir(sInDir, Microsoft.VisualBasic.FileAttribute.Directory) = "" Then
        ' Dir with the Directory attribute returns "" when the path does not exist, so each failed
        ' check shows a message, clears ShowStopper and returns Nothing.
        MsgBox("input folder not found")
        Merge = Nothing
        ShowStopper = False
        Exit Function
    End If
    sOutDir = lblFolderDir.Text
    If Dir(sOutDir, Microsoft.VisualBasic.FileAttribute.Directory) = "" Then
        MsgBox("output folder not found")
        Merge = Nothing
        ShowStopper = False
        Exit Function
    End If
    Dim pInRows As IArray
    pInRows = MakeArray(sInWSFProgID, sInDir)
    'get output Fields
    Dim pOutName As IName
    ' MakeArray adds one layer per OutputLBox name, plus the File1 target when appending, so zero
    ' means nothing is to be merged.
    If pInRows.Count = 0 Then
        MsgBox("no shapefiles selected: " & sInDir)
        Merge = Nothing
        ShowStopper = False
        Exit Function
    End If
    ' With bOverwrite True, any existing output of that name is deleted here, after the
    ' empty-input check above, so an empty stream list keeps the old target.
    pOutName = MakeFCName(sOutWSFProgID, sOutDir, sOutName, True)
    Dim pGP As IBasicGeoprocessor
    pGP = New BasicGeoprocessor
    'the second parameter is hardwired
    Merge = pGP.Merge(pInRows, pInRows.Element(0), CType(pOutName, IFeatureClassName))

End Function


''' <summary>
''' Builds the list of feature layers Merge combines. The workspace is always opened with the
''' shapefile factory, whatever sWSFProgID holds.
''' </summary>
Public Function MakeArray(ByRef sWSFProgID As String, ByRef sDir As String) As IArray
    Dim pWSF As IWorkspaceFactory
    Dim pFWS As IFeatureWorkspace
    pWSF = New ShapefileWorkspaceFactory
    pFWS = CType(pWSF.OpenFromFile(sDir, 0), IFeatureWorkspace)

    Dim pWS As IWorkspace
    pWS = pWSF.OpenFromFile(sDir, 0)
    Dim pArray As IArray
    pArray = New ESRI.ArcGIS.esriSystem.Array
    Dim iCounter As Short
    iCounter = 0
    Dim pDS2 As IDataset
    Dim pFeatureLayer As IFeatureLayer

    GlobalVars.theFS = CreateObject("Scripting.filesystemobject")
    Dim pDS1 As IDataset
    Dim counter As Integer
    counter = 1
    If GlobalVars.theFS.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & NewShapefile.Text) And counter = 2 Then
        pDS2 = pFWS.OpenFeatureClass(File1.FileName)
        GlobalVars.theFS = CreateObject("Scripting.filesystemobject")
        If GlobalVars.theFS.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & "copyof" & pDS2.Name & ".shp") Then
            pDS1 = pFWS.OpenFeatureClass("copyof" & pDS2.Name & ".shp")
            If Not pDS1 Is Nothing Then
                pDS1.Delete()
            End If
        End If

        If pDS2.CanCopy() Then
            pDS1 = pDS2.Copy("copyof" + pDS2.Name, pWS)
            If Err.Number <> 0 Then
                MsgBox("Error")
                Debug.Print("Error copying, maybe file copy already exists")
            ElseIf pDS1 Is Nothing Then
                MsgBox("Nothing created")
                Debug.Print("Not Copied?")
            Else
                Debug.Print("Created")
            End If
        End If

        pFeatureLayer = New FeatureLayer
        pFeatureLayer.FeatureClass = pFWS.OpenFeatureClass(File1.FileName)
        pFeatureLayer.Name = pFWS.OpenFeatureClass(File1.FileName).AliasName
        pArray.Add(pFeatureLayer)
        pArray.Add(Me.MakeFLayer(pDS1))
        pDS2 = Nothing
        pDS1 = Nothing
    End If


    ' When appending, the File1 target goes in first, ahead of the streams, and so becomes element
    ' 0 for Merge.
    If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
        pFeatureLayer = New FeatureLayer
        pFeatureLayer.FeatureClass = pFWS.OpenFeatureClass(File1.FileName)
        pFeatureLayer.Name = pFWS.OpenFeatureClass(File1.FileName).AliasName
        pArray.Add(pFeatureLayer)
    End If

    ' Adds each picked stream in list order, opening "name_stream.shp" from sDir; a missing
    ' shapefile makes OpenFeatureClass raise.
    Do Until iCounter = Me.OutputLBox.Items.Count


        pFeatureLayer = New FeatureLayer
        pFeatureLayer.FeatureClass = pFWS.OpenFeatureClass(VB6.GetItemString(OutputLBox, iCounter) & "_stream.shp")
        pFeatureLayer.Name = pFeatureLayer.FeatureClass.AliasName
        pArray.Add(pFeatureLayer)
        pFeatureLayer = Nothing
        iCounter = iCounter + 1
    Loop
    MakeArray = pArray

End Function

''' <summary>
''' Wraps a feature class in a new layer named from its alias; pFC must not be Nothing, since its
''' AliasName is read.
''' </summary>
Public Function MakeFLayer(ByRef pFC As IFeatureClass) As IFeatureLayer

    MakeFLayer = New FeatureLayer
    MakeFLayer.FeatureClass = pFC
    MakeFLayer.Name = pFC.AliasName


End Function

''' <summary>
''' Builds a FeatureClassName for sName inside the workspace that MakeWSName describes; with
''' bOverwrite True, any dataset of that name is deleted first, so the merge writes a new file.
''' </summary>
Public Function MakeFCName(ByRef sWSFProgID As String, ByRef sDir As String, ByRef sName As String, ByRef bOverwrite As Boolean) As IFeatureClassName

    'defines an output fieatureclass name
    'WSFProgID: FeatureWorkspace Factory Progid
    'Dir is directory to look in
    'when this is combined with a table that has unique entries
    'you can get a unique directory of elements not found in Dir
    'Name is the root of the file name
    'BOverwrite determines if the fc is deleted first

    Dim pFClassName As IFeatureClassName
    Dim pDSName As IDatasetName
    pDSName = New FeatureClassName
    pDSName.WorkspaceName = MakeWSName(sWSFProgID, sDir)
    pDSName.Name = sName
    ' Deletion goes through the dataset name, so the existing file is opened by Delete and not
    ' held by this name object.
    If bOverwrite Then Delete(pDSName)
    pFClassName = CType(pDSName, IFeatureClassName)
    MakeFCName = pFClassName

End Function

Public Sub Delete(ByRef pName As IName)
    Dim pDS1 As IDataset
    Try

        ' When no dataset has that name, Open raises; the error is shown and MakeFCName still
        ' returns the name, so the merge goes on.
        pDS1 = CType(pName.Open, IDataset)
        pDS1.Delete()
    Catch ex As System.Exception
        MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")

    End Try

End Sub

''' <summary>
''' Returns only a name object with path and factory ProgID set; no workspace is opened until
''' something opens the name.
''' </summary>
Public Function MakeWSName(ByRef sProgID As String, ByRef sPath As String) As IWorkspaceName
    MakeWSName = New WorkspaceName
    MakeWSName.PathName = sPath
    MakeWSName.WorkspaceFactoryProgID = sProgID

End Function

Private Sub SelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectAll.Click

    ' Moves every input name regardless of selection, going backward so RemoveAt leaves unvisited
    ' rows in place; A, B, C are added to OutputLBox as C, B, A.
    For y As Short = InputLBox.Items.Count - 1 To 0 Step -1

        OutputLBox.Items.Add((VB6.GetItemString(InputLBox, y)))
        InputLBox.Items.RemoveAt(y)

    Next y


End Sub

Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint

End Sub

Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
    'fill the inputlbox with the correct list
    'if the check is true then use the _stream lines
    'as the defauld population for the list box
    ' code is reverese from that in the whoop whoop program
    Try
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            Dim theFS As Object
            theFS = CreateObject("Scripting.filesystemobject")
            Dim theFolder As Object
            Dim theFiles As Object
            Dim zippyFile As Object
            Dim numchars As Object
            theFolder = theFS.GetFolder(GlobalVars.ArcmapFolder)
            theFiles = theFolder.Files
            InputLBox.Items.Clear()
            For Each zippyFile In theFiles
                ' Same suffix rule as Check1_CheckStateChanged: the 11-character "_stream.txt" is
                ' trimmed from each matching file name.
                If Strings.Right((zippyFile.Name), 11) = "_stream.txt" Then
                    If theFS.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & zippyFile.Name) Then
                        numchars = Len(zippyFile.Name)
                        InputLBox.Items.Add(Strings.Left((zippyFile.Name), (numchars - 11)))
                    End If
                End If
            Next

        Else
            If formParameterFrm Is Nothing Then
                formParameterFrm = New ParameterFrm
            End If
            Dim theFS As Object
            theFS = CreateObject("Scripting.filesystemobject")
            Dim TargetDir As String
            ' Here location_ij.txt is read from GlobalVars.ArcmapFolder, and stream files are
            ' checked in that same folder.
            TargetDir = GlobalVars.ArcmapFolder
            Dim tso As Object, theLine As String, theArray() As String
            Dim redflag As Boolean
            theFS = CreateObject("Scripting.filesystemobject")
            If theFS.fileexists(TargetDir + "\location_ij.txt") Then
                tso = theFS.opentextfile(TargetDir + "\location_ij.txt", 1)
                InputLBox.Items.Clear()
                Do Until tso.atendofstream
                    theLine = tso.readline
                    ' As in Load, the fifth space-separated field names the stream; a short line
                    ' raises, and the Catch shows the error.
                    theArray = Split(theLine, " ")
                    If theFS.fileexists(TargetDir + "\" + theArray(4) + "_stream.txt") Then
                        InputLBox.Items.Add(LTrim(theArray(4)))
                    Else
                        redflag = True
                    End If
                Loop
                tso.Close()
                If redflag Then MsgBox("Not all selected records were imported", MsgBoxStyle.Information, "Warning")
            Else
                MsgBox("location_ij.txt file does not exist", MsgBoxStyle.Information, "Please save parameters before proceeding")

            End If
            theFS = Nothing
            tso = Nothing
        End If
    Catch ex As System.Exception
        MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")
    End Try


End Sub

Private Sub AppendOrNot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendOrNot.CheckedChanged

    '==================================================
    ' thius code should slightly replace the oriinal
    ' and depends on the thebatchstreams_click()
    ' to save everythig
    '===================================================
    If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
        Drive1.Visible = True
        ArcMapFolder.Visible = True
        ArcMapDirSearch.Visible = True
        File1.Visible = True
        NewLbl.Visible = True
        NewShapefile.Visible = True
        lblNewShapefile.Visible = True
        Me.Height = VB6.TwipsToPixelsY(8805)
        ' Unlike AppendOrNot_CheckStateChanged, this also shows the output-folder button and its
        ' label, which Load hides.
        btnGetOutputFolder.Visible = True
        lblFolderDir.Visible = True
    Else
        Drive1.Visible = False
        ArcMapFolder.Visible = False
        ArcMapDirSearch.Visible = False
        File1.Visible = False
        NewLbl.Visible = False
        lblNewShapefile.Visible = False
        NewShapefile.Visible = False
        btnGetOutputFolder.Visible = False
        lblFolderDir.Visible = False
        Me.Height = VB6.TwipsToPixelsY(4845)
    End If
    ' Runs on every toggle, so File1 always lists the current output folder's files for choosing
    ' an append target.
    File1.Path = lblFolderDir.Text
End Sub

Private Sub btnGetOutputFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetOutputFolder.Click
    ' Get output folder where shapefiles are stored
    Dim oPath As FolderBrowserDialog
    Dim oResult As DialogResult
    oPath = New FolderBrowserDialog
    oPath.Description = "Select the Folder"
    oPath.ShowNewFolderButton = False
    oResult = oPath.ShowDialog

    ' The folder changes only on OK; Cancel keeps the previous lblFolderDir.Text.
    If oResult = Windows.Forms.DialogResult.OK Then
        lblFolderDir.Text = oPath.SelectedPath
    End If


    '========================================================
    'code replaces browser with single listbox
    'continued with bug fixing
    '========================================================
    Dim fso As Object
    Try
        fso = CreateObject("Scripting.FileSystemObject")
        ' File1 lists the folder picked above even when ArcMapFolder.Text is not an existing
        ' folder.
        File1.Path = lblFolderDir.Text
        ' The directory list follows ArcMapFolder.Text only when that folder exists; otherwise the
        ' handler returns after File1 is updated.
        If fso.folderexists(ArcMapFolder.Text) Then
            ArcMapDirSearch.Path = ArcMapFolder.Text
        Else
            Exit Sub
        End If
    Catch ex As System.Exception
        MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")
    End Try

End Sub

Private Sub lblFolderDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFolderDir.Click

End Sub

Private Sub InputLBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputLBox.SelectedIndexChanged

End Sub

Private Sub ArcMapDirSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArcMapDirSearch.SelectedIndexChanged

End Sub
End Class
