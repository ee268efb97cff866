' Lets the user build a list of stream names that have _knick.txt files, run AddKnickPts on each
' chosen name, and optionally combine the resulting _knick.shp shapefiles into one shapefile.
' Names are filled into InputLBox from the fifth field of location_ij.txt or from the _knick.txt
' files in the working folder, then moved into OutputLBox with the list buttons. BatchKnicks needs
' the parameters from ParameterFrm to be set first; when AppendOrNot is checked, it copies the
' first shapefile into the target and appends each later one with geoprocessing tools. Checking
' AppendOrNot enlarges the form and shows drive, folder, file and output-folder controls, whose
' change handlers keep one another in step. Appender takes a separate path through Merge,
' MakeArray, MakeFCName and MakeWSName, building a merged feature class with BasicGeoprocessor and
' adding it to the ArcMap focus map.
Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Geoprocessing
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Public Class SelectKnicksForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' ShowStopper is set True when Appender starts and when it fails with an exception. Merge sets
    ''' it False when the input folder, output folder or input array check fails.
    ''' </summary>
    Dim ShowStopper As Boolean

#Const DebugCode = -1
#If DebugCode Then
    Const c_sModuleFileName As String = "C:\DANIELprofiler\SelectKnicksForm.frm"
#End If
    Dim m_ParentHWND As Integer
    ''' <summary>
    ''' Moves every selected entry from InputLBox to OutputLBox. A SelectedIndex of -1 means nothing
    ''' is selected, so the method warns and returns without changing either list.
    ''' </summary>
    Private Sub AddToListBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddToListBtn.Click
        Try
            Dim i As Short
            If InputLBox.SelectedIndex = -1 Then
                MsgBox("No Entries were select", MsgBoxStyle.Information, "Warning")
                Exit Sub
            End If
            ' Walking from the last index down keeps the indices still to be visited valid after
            ' RemoveAt shifts later items up. Example: with A, B, C, D and B and D selected, D
            ' moves at index 3 and then B at index 1, so OutputLBox gains D before B. Moved
            ' entries arrive in reverse of their list order.
            For i = InputLBox.Items.Count - 1 To 0 Step -1
                If InputLBox.GetSelected(i) = True Then
                    OutputLBox.Items.Add(VB6.GetItemString(InputLBox, i))
                    InputLBox.Items.RemoveAt(i)
                End If
            Next
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    Private Sub AppendOrNot_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AppendOrNot.CheckStateChanged

    End Sub
    ''' <summary>
    ''' Copies the directory list's path into the folder text box. That text change runs
    ''' ArcMapFolder_TextChanged, which sets the path back, so the two controls stay in step.
    ''' </summary>
    Private Sub ArcMapDirSearch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapDirSearch.Change
        Try
            ArcMapFolder.Text = ArcMapDirSearch.Path
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Only a folder that exists is pushed into ArcMapDirSearch. A partly typed path leaves the
    ''' lists as they are and also skips refreshing File1.
    ''' </summary>
    Private Sub ArcMapFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapFolder.TextChanged
        Try
            Dim filesyst As Object = CreateObject("Scripting.FileSystemObject")
            If filesyst.folderexists(ArcMapFolder.Text) = True Then
                ArcMapDirSearch.Path = ArcMapFolder.Text
            Else
                Exit Sub
            End If
            ' File1 lists the output folder held in lblFolderDir, not the folder typed here.
            File1.Path = lblFolderDir.Text
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Runs AddKnickPts for every name in OutputLBox. When AppendOrNot is checked, it also gathers
    ''' each name's _knick.shp from GlobalVars.ArcmapFolder into one shapefile in the lblFolderDir
    ''' folder. An exception stops the batch at that point and is shown; names already handled are
    ''' not undone.
    ''' </summary>
    Private Sub BatchKnicks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BatchKnicks.Click
        Try
            Dim i As Short
            Dim KnickName As String
            If OutputLBox.Items.Count = 0 Then
                MsgBox("Please select streams to load", MsgBoxStyle.Information, "Warning")
                Exit Sub
            End If
            ' An empty target name is refused only when appending, because the name is used only
            ' in that case.
            If NewShapefile.Text = "" And AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
                MsgBox("Please select an existing shapefile to append to or a new shapefile name", MsgBoxStyle.Information, "Warning")
                Exit Sub
            End If
            ' When no parameter form exists yet, one is created and shown modally. Execution waits
            ' here until the user closes it, and only then is QuestionParametersSet tested.
            If formParameterFrm Is Nothing Then
                formParameterFrm = New ParameterFrm
                formParameterFrm.ShowDialog()
            End If

            ' The extension test ignores case, so "merged" becomes "merged.shp" while "Out.SHP" is
            ' kept as typed. This runs before the existence check below, so that check sees the
            ' full file name.
            If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked And (LCase(Strings.Right(NewShapefile.Text, 4)) <> ".shp") Then
                NewShapefile.Text = NewShapefile.Text & ".shp"
            End If
            ' Without parameters, the form hides itself, shows the parameter dialog modally and
            ' returns, so the user must press the batch button again afterwards.
            If QuestionParametersSet Then
                appendArgs = Nothing
                appendArgs = New VarArray
                Dim theProf As New clsProfiler90
                Dim gp As Geoprocessor = New Geoprocessor
                Dim NewFCreated As Boolean
                If (My.Computer.FileSystem.FileExists(lblFolderDir.Text & "\" & NewShapefile.Text) = False) Then
                    NewFCreated = True
                Else
                    NewFCreated = False
                End If
                i = 0
                ' The count is read again on each pass. i is advanced before the append step, but
                ' KnickName already holds the current entry.
                Do While i <> OutputLBox.Items.Count()
                    KnickName = VB6.GetItemString(OutputLBox, i)
                    Dim RetVal As Boolean = theProf.AddKnickPts(KnickName)
                    i = i + 1
                    If (AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked) Then
                        ' The first argument is the per-stream shapefile and the second is the
                        ' combined target. Both Copy_management and Append_management take their
                        ' input first, then the output or target.
                        appendArgs.Add(GlobalVars.ArcmapFolder & "\" & KnickName & "_knick.shp")
                        appendArgs.Add(lblFolderDir.Text & "\" & NewShapefile.Text)
                        ' Only the first file creates the target, by copying. NewFCreated is
                        ' then cleared so every later file is appended to it. The target's
                        ' existence is checked once, before the loop, so an existing target is
                        ' only ever appended to.
                        If NewFCreated Then
                            gp.Execute("Copy_management", appendArgs, Nothing)
                            NewFCreated = False
                        Else
                            gp.Execute("Append_management", appendArgs, Nothing)
                        End If
                        ' A new Geoprocessor and a new VarArray are made after each tool run
                        ' because VarArray.Add only adds. Reusing the array would pass the earlier
                        ' two paths plus the new two to the next tool.
                        gp = Nothing
                        gp = New Geoprocessor
                        appendArgs = Nothing
                        appendArgs = New VarArray

                    End If
                Loop
            Else
                MsgBox("You need to set the parameters first", MsgBoxStyle.Exclamation, "Profile Tool")
                Me.Hide()
                formParameterFrm.ShowDialog()
                Exit Sub
            End If

            If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked And NewShapefile.Text <> "" Then
            End If
            ' The form is hidden and closed only after every name has been processed without an
            ' exception.
            Me.Hide()
            Me.Close()
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds InputLBox when Check1 changes. When checked, it lists every _knick.txt file in
    ''' GlobalVars.ArcmapFolder that also exists under the parameter form's folder. When unchecked,
    ''' it reads the names from location_ij.txt in the parameter form's folder.
    ''' Check1_CheckedChanged holds the same code for the same control.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
        ' tso is declared outside Try so the Catch block can close the text stream if reading
        ' fails midway.
        Dim tso As Object
        Try
            Dim Len1 As Object
            Dim objFile As Object
            Dim collFiles As Object
            Dim fs As Object
            Dim InitialFolder As String
            Dim myFolder As Object
            Dim theArray() As String
            Dim theLine As String
            Dim redflag As Boolean
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then 'list all files
                fs = CreateObject("Scripting.filesystemobject")
                myFolder = fs.GetFolder(GlobalVars.ArcmapFolder)
                collFiles = myFolder.Files()
                InputLBox.Items.Clear()
                For Each objFile In collFiles
                    ' The suffix "_knick.txt" is 10 characters, so Left(name, Len - 10) keeps only
                    ' the stream name: "reach12_knick.txt" has 17 characters and yields "reach12".
                    ' The comparison is case-sensitive under the default binary compare.
                    If Strings.Right((objFile.Name), 10) = "_knick.txt" Then
                        If fs.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & objFile.Name) Then
                            Len1 = Len(objFile.Name)
                            InputLBox.Items.Add(Strings.Left(objFile.Name, Len1 - 10))
                        End If
                    End If
                Next
            Else
                If formParameterFrm Is Nothing Then formParameterFrm = New ParameterFrm
                fs = CreateObject("Scripting.filesystemobject")
                InitialFolder = formParameterFrm.ArcMapFolder.Text
                fs = CreateObject("Scripting.filesystemobject")
                If fs.FileExists(InitialFolder & "\" & "location_ij.txt") Then
                    ' Mode 1 opens the file for reading only.
                    tso = fs.opentextfile(InitialFolder & "\" & "location_ij.txt", 1)
                    InputLBox.Items.Clear()
                    Do While tso.atendofstream <> True
                        theLine = tso.readline
                        ' Each line is split on single spaces, and the fifth field (index 4) is
                        ' taken as the stream name, so "a b c d reach12" gives "reach12". A line
                        ' with fewer than five fields makes theArray(4) throw, which lands in the
                        ' Catch, where the stream is closed and the error is shown.
                        theArray = Split(theLine, " ")
                        If fs.FileExists(InitialFolder & "\" & theArray(4) & "_knick.txt") Then
                            InputLBox.Items.Add(LTrim(theArray(4)))
                        Else
                            ' redflag becomes True when at least one listed name has no _knick.txt
                            ' file, and that triggers the warning below.
                            redflag = True
                        End If
                    Loop
                    tso.Close()
                    If redflag Then
                        MsgBox("Not all selected records were imported", MsgBoxStyle.Information, "Warning")
                    End If
                Else
                    MsgBox("location_ij.txt file does not exist", MsgBoxStyle.Information, "Please save parameters before proceeding")
                End If
                ' Releasing the FileSystemObject and stream references lets the COM objects go
                ' once the list is filled.
                fs = Nothing
                tso = Nothing
            End If
        Catch excep As System.Exception
            If Not tso Is Nothing Then tso.Close()
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Fills InputLBox with every _knick.txt name in GlobalVars.ArcmapFolder. It does not check
    ''' against the parameter form's folder and does not read location_ij.txt. The list is cleared
    ''' first, so pressing the button twice gives one copy of each name.
    ''' </summary>
    Private Sub cmdPopWFilesOnly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPopWFilesOnly.Click
        Try
            Dim Len1 As Object
            Dim objFile As Object
            Dim collFiles As Object
            Dim fs As Object
            Dim myFolder As Object

            InputLBox.Items.Clear()

            fs = CreateObject("Scripting.filesystemobject")
            myFolder = fs.GetFolder(GlobalVars.ArcmapFolder)

            collFiles = myFolder.Files()

            For Each objFile In collFiles
                If Strings.Right((objFile.Name), 10) = "_knick.txt" Then
                    Len1 = Len(objFile.Name)
                    InputLBox.Items.Add(Strings.Left(objFile.Name, Len1 - 10))
                End If
            Next

        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Choosing a drive sends its root to both the directory list and the folder text box. The text
    ''' change then refreshes File1 through ArcMapFolder_TextChanged.
    ''' </summary>
    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
        Try
            ArcMapDirSearch.Path = Drive1.Drive
            ArcMapFolder.Text = Drive1.Drive
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Picking a file in the output folder list makes it the target name, so BatchKnicks appends to
    ''' that existing shapefile instead of creating one.
    ''' </summary>
    Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged
        Try
            NewShapefile.Text = File1.FileName
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the form on each load: both lists end empty, the append controls are hidden, the form
    ''' is collapsed and the output folder defaults to GlobalVars.ArcmapFolder. The folder controls
    ''' copy their values from the parameter form. InputLBox is then filled from location_ij.txt in
    ''' GlobalVars.ArcmapFolder, whereas Check1's handlers read that file from the parameter form's
    ''' folder.
    ''' </summary>
    Private Sub SelectKnicksForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tso As Object
        Try
            Dim i, n As Integer
            Dim fs As Object
            Dim theArray() As String
            Dim theLine As String
            Dim redflag As Boolean
            If formParameterFrm Is Nothing Then
                formParameterFrm = New ParameterFrm
            End If
            ' Moving the OutputLBox entries into InputLBox and then removing all of InputLBox
            ' leaves both lists empty before they are refilled.
            For i = OutputLBox.Items.Count - 1 To 0 Step -1
                InputLBox.Items.Add(VB6.GetItemString(OutputLBox, i))
                OutputLBox.Items.RemoveAt(i)
            Next
            fs = CreateObject("Scripting.filesystemobject")
            NavigateFrame.Visible = False
            Drive1.Visible = False
            ArcMapFolder.Visible = False
            ArcMapDirSearch.Visible = False
            File1.Visible = False
            NewLbl.Visible = False
            NewShapefile.Visible = False
            lblFolderDir.Visible = False
            btnGetOutputFolder.Visible = False
            lblNewShapefile.Visible = False
            For n = InputLBox.Items.Count - 1 To 0 Step -1
                InputLBox.Items.RemoveAt(n)
            Next
            ' Unchecking AppendOrNot here keeps the check box in line with the hidden controls. If
            ' it was checked, its CheckedChanged handler runs and hides them again.
            AppendOrNot.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' 4845 twips is the collapsed height, the same one AppendOrNot_CheckedChanged restores
            ' when appending is turned off.
            Me.Height = VB6.TwipsToPixelsY(4845)

            lblFolderDir.Text = GlobalVars.ArcmapFolder
            Drive1.Drive = formParameterFrm.Drive1.Drive
            ArcMapFolder.Text = formParameterFrm.ArcMapFolder.Text
            ArcMapDirSearch.Path = formParameterFrm.ArcMapDirSearch.Path
            Dim InitialFolder As String = GlobalVars.ArcmapFolder
            fs = CreateObject("Scripting.filesystemobject")
            If fs.FileExists(InitialFolder & "\" & "location_ij.txt") Then
                tso = fs.opentextfile(InitialFolder & "\" & "location_ij.txt", 1)

                Do While tso.atendofstream <> True
                    theLine = tso.readline
                    theArray = Split(theLine, " ")
                    ' As in Check1's handlers, a name from the fifth field is listed only when its
                    ' _knick.txt exists. Names that are missing cause a single warning after the
                    ' whole file is read.
                    If fs.FileExists(InitialFolder & "\" & theArray(4) & "_knick.txt") Then
                        InputLBox.Items.Add(LTrim(theArray(4)))
                    Else
                        redflag = True
                    End If
                Loop
                tso.Close()
                If redflag Then
                    MsgBox("Not all selected records were imported", MsgBoxStyle.Information, "Warning")
                End If
            Else
                MsgBox("location_ij.txt file does not exist", MsgBoxStyle.Information, "Please save parameters before proceeding")
            End If
            fs = Nothing
            tso = Nothing
        Catch excep As System.Exception
            If Not tso Is Nothing Then tso.Close()
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    Private Sub Picture1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Picture1.Click

    End Sub
    ''' <summary>
    ''' Mirrors AddToListBtn_Click: selected OutputLBox entries go back to InputLBox, visited from
    ''' the end so RemoveAt never shifts an index still to be checked.
    ''' </summary>
    Private Sub RemoveFromListBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RemoveFromListBtn.Click
        Try
            Dim i As Short
            If OutputLBox.SelectedIndex = -1 Then
                MsgBox("No Entries were select", MsgBoxStyle.Information, "Warning")
                Exit Sub
            End If
            For i = OutputLBox.Items.Count - 1 To 0 Step -1
                If OutputLBox.GetSelected(i) = True Then
                    InputLBox.Items.Add(VB6.GetItemString(OutputLBox, i))
                    OutputLBox.Items.RemoveAt(i)
                End If
            Next
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Merges the input shapefiles gathered by MakeArray into one feature class named by
    ''' NewShapefile. It then adds that feature class to the focus map as a layer named from its
    ''' alias. When NewShapefile is empty, newshp stays Nothing and is passed on as the output name.
    ''' </summary>
    Public Sub Appender()
        Try
            Dim newshp As String
            Dim fc As ESRI.ArcGIS.Geodatabase.IFeatureClass
            Dim FLayer As IFeatureLayer
            Dim doc As IMxDocument
            Dim App As IApplication
            If NewShapefile.Text <> "" Then
                newshp = NewShapefile.Text
            End If
            ShowStopper = True
            ' Inputs are read from this form's ArcMapFolder, and the output is written to the
            ' parameter form's ArcMapFolder. Merge returns Nothing after showing its own message,
            ' and then nothing more is done.
            fc = Me.Merge("esriDataSourcesFile.ShapeFileWorkspaceFactory", ArcMapFolder.Text, "esriDataSourcesFile.ShapeFileWorkspaceFactory", formParameterFrm.ArcMapFolder.Text, newshp)
            If fc Is Nothing Then
                Exit Sub
            End If
            FLayer = New ESRI.ArcGIS.Carto.FeatureLayerClass
            FLayer.FeatureClass = fc

            FLayer.Name = fc.AliasName
            ' When no application reference is held, one is created from the esriFramework.AppRef
            ' ProgID and kept in theAppReference for later calls.
            If theAppReference Is Nothing Then
                Dim typAppRef As Type
                Dim appobj As Object
                typAppRef = Type.GetTypeFromProgID("esriFramework.AppRef")
                appobj = System.Activator.CreateInstance(typAppRef)
                theAppReference = CType(appobj, ESRI.ArcGIS.Framework.IApplication)
            End If

            App = theAppReference
            doc = CType(App.Document, IMxDocument)
            doc.FocusMap.AddLayer(FLayer)
            ' Refreshing the contents view makes the new layer appear in the table of contents.
            doc.CurrentContentsView.Refresh(Nothing)
        Catch excep As System.Exception
            ShowStopper = True
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try

    End Sub
    ''' <summary>
    ''' Checks that both folders exist, gathers the input layers and builds the output name,
    ''' deleting any existing dataset with that name. BasicGeoprocessor.Merge then writes the
    ''' combined feature class. Every failure path shows a message and returns Nothing.
    ''' </summary>
    Function Merge(ByRef sInWSFProgID As String, ByRef sInDir As String, ByRef sOutWSFProgID As String, ByRef sOutDir As String, ByRef sOutName As String) As ESRI.ArcGIS.Geodatabase.IFeatureClass
        Try
            If Not My.Computer.FileSystem.DirectoryExists(sInDir) Then
                MsgBox("input folder not found")
                ShowStopper = False
                Return Nothing
            End If

            If Not My.Computer.FileSystem.DirectoryExists(sOutDir) Then
                MsgBox("output folder not found")
                ShowStopper = False
                Return Nothing
            End If


            Dim sInWSFs As IArray = MakeArray(sInWSFProgID, sInDir)
            If sInWSFs Is Nothing OrElse sInWSFs.Count = 0 Then
                MsgBox("no shapefiles selected: " & sInDir)
                ShowStopper = False
                Return Nothing
            End If
            Dim sOutDS As IName = MakeFCName(sOutWSFProgID, sOutDir, sOutName, True)
            Dim pBGP As IBasicGeoprocessor = New BasicGeoprocessor
            Dim outDS As IFeatureClass

            ' The second argument is the table whose field layout the output takes. Here it is the
            ' first array element: the layer on File1's file when appending, otherwise the first
            ' OutputLBox entry.
            outDS = pBGP.Merge(sInWSFs, sInWSFs.Element(0), sOutDS)

            Return outDS
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Opens sDir as a shapefile workspace and returns an array of feature layers. The File1
    ''' shapefile comes first when AppendOrNot is checked, then one layer per OutputLBox name. If a
    ''' shapefile cannot be opened, the exception is shown and Nothing is returned, which Merge
    ''' reports as no shapefiles selected.
    ''' </summary>
    Function MakeArray(ByRef sWSFProgID As String, ByRef sDir As String) As IArray
        Try
            Dim i As Short
            Dim inputdataset As ESRI.ArcGIS.Geodatabase.IDataset
            Dim outputdataset As ESRI.ArcGIS.Geodatabase.IDataset
            Dim FLayer As ESRI.ArcGIS.Carto.IFeatureLayer
            Dim inputws As IFeatureWorkspace
            Dim inputwsf As ESRI.ArcGIS.Geodatabase.IWorkspaceFactory
            Dim readws As ESRI.ArcGIS.Geodatabase.IWorkspace
            Dim result As Integer
            inputwsf = New ESRI.ArcGIS.DataSourcesFile.ShapeFileWorkspaceFactory
            inputws = inputwsf.OpenFromFile(sDir, 0)
            readws = (inputwsf.OpenFromFile((sDir), 0))
            Dim MyArray As IArray = New ESRI.ArcGIS.esriSystem.Array

            If formParameterFrm Is Nothing Then
                formParameterFrm = New ParameterFrm
            End If

            i = 0
            theFS = CreateObject("Scripting.filesystemobject")
            result = 1
            If theFS.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & NewShapefile.Text) And result = 2 Then
                inputdataset = inputws.OpenFeatureClass(File1.FileName)
                theFS = CreateObject("Scripting.filesystemobject")
                If theFS.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & "copyof" & inputdataset.Name & ".shp") Then
                    outputdataset = inputws.OpenFeatureClass("copyof" & inputdataset.Name & ".shp")
                    If Not outputdataset Is Nothing Then
                        outputdataset.Delete()
                    End If
                End If
                If inputdataset.CanCopy Then
                    outputdataset = inputdataset.Copy("copyof" & inputdataset.Name, readws)
                    If Err.Number <> 0 Then
                        MsgBox("Error")
                        Debug.Print("Error copying, file copy may already exists")
                    Else
                        If outputdataset Is Nothing Then
                            MsgBox("Nothing created")
                            Debug.Print("Not Copied?")
                        Else
                            Debug.Print("Created")
                        End If
                    End If
                End If

                FLayer = New ESRI.ArcGIS.Carto.FeatureLayerClass
                FLayer.FeatureClass = inputws.OpenFeatureClass(File1.FileName)
                FLayer.Name = inputws.OpenFeatureClass(File1.FileName & "_knick").AliasName
                MyArray.Add(FLayer)
                MyArray.Add(MakeFLayer(outputdataset))
                inputdataset = Nothing
                outputdataset = Nothing
            End If

            ' Because it is added first, the shapefile being appended to becomes Element(0) in
            ' Merge and so sets the output's fields.
            If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
                FLayer = New ESRI.ArcGIS.Carto.FeatureLayerClass
                FLayer.FeatureClass = inputws.OpenFeatureClass(File1.FileName)
                FLayer.Name = inputws.OpenFeatureClass(File1.FileName).AliasName
                MyArray.Add(FLayer)
            End If

            ' Each name maps to "<name>_knick.shp" in sDir, for example "reach12" to
            ' reach12_knick.shp. The layer is named after the feature class alias.
            Do While i <> OutputLBox.Items.Count()
                FLayer = New ESRI.ArcGIS.Carto.FeatureLayerClass
                FLayer.FeatureClass = inputws.OpenFeatureClass(VB6.GetItemString(OutputLBox, i) & "_knick.shp")
                FLayer.Name = FLayer.FeatureClass.AliasName
                MyArray.Add(FLayer)
                FLayer = Nothing
                i = i + 1
            Loop

            Return MyArray
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Wraps a feature class in a new layer named after its alias. A Nothing feature class throws
    ''' when AliasName is read, so Nothing is returned after the message.
    ''' </summary>
    Function MakeFLayer(ByRef pFC As ESRI.ArcGIS.Geodatabase.IFeatureClass) As ESRI.ArcGIS.Carto.IFeatureLayer
        Try
            Dim FLayer As ESRI.ArcGIS.Carto.IFeatureLayer
            FLayer = New ESRI.ArcGIS.Carto.FeatureLayerClass
            FLayer.FeatureClass = pFC
            FLayer.Name = pFC.AliasName
            Return FLayer
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The name object is only a reference and nothing is created here; Merge writes the output
    ''' later.
    ''' </summary>
    Function MakeFCName(ByRef sWSFProgID As String, ByRef sDir As String, ByRef sName As String, ByRef bOverwrite As Boolean) As IFeatureClassName
        Try
            'Creates an IFeatureClassName for a given Workspace and Feature Class Name
            'Deletes on request

            Dim pFCName As IDatasetName
            pFCName = New ESRI.ArcGIS.Geodatabase.FeatureClassName

            pFCName.WorkspaceName = MakeWSName(sWSFProgID, sDir)
            pFCName.Name = sName

            ' Delete catches its own errors. When no dataset with that name can be opened or
            ' removed, a message is shown and the name is still returned.
            If bOverwrite Then
                Delete(pFCName)
            End If

            Return pFCName
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Opening the name yields the dataset, which is then removed from disk.
    ''' </summary>
    Sub Delete(ByRef pName As IName)
        Try
            Dim pDS As IDataset
            pDS = pName.Open
            Debug.Print("deleting " & pDS.Name)
            pDS.Delete()
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Pairs a folder path with a workspace factory ProgID. The workspace is not opened until a
    ''' name built on it is opened.
    ''' </summary>
    Function MakeWSName(ByRef sProgID As String, ByRef sPath As String) As IWorkspaceName
        Try
            'Creates an ESRI.ArcGIS.Geodatabase.IWorkspaceName for a given workspace factory progID and path
            Dim pWSN As IWorkspaceName

            pWSN = New ESRI.ArcGIS.Geodatabase.WorkspaceName
            pWSN.PathName = sPath
            pWSN.WorkspaceFactoryProgID = sProgID

            Return pWSN
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Moves every InputLBox entry to OutputLBox regardless of selection. Walking from the end
    ''' reverses their order, so A, B, C arrive as C, B, A.
    ''' </summary>
    Private Sub SelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectAll.Click
        Try
            Dim i As Short
            For i = InputLBox.Items.Count - 1 To 0 Step -1

                OutputLBox.Items.Add(VB6.GetItemString(InputLBox, i))
                InputLBox.Items.RemoveAt(i)
            Next
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Same code as Check1_CheckStateChanged, and it also runs when Check1 changes. Each branch
    ''' that fills InputLBox clears it first, so running both handlers leaves one copy of each name.
    ''' </summary>
    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        Dim tso As Object
        Try
            Dim Len1 As Object
            Dim objFile As Object
            Dim collFiles As Object
            Dim fs As Object
            Dim InitialFolder As String
            Dim myFolder As Object
            Dim theArray() As String
            Dim theLine As String
            Dim redflag As Boolean
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then 'list all files
                fs = CreateObject("Scripting.filesystemobject")
                myFolder = fs.GetFolder(GlobalVars.ArcmapFolder)
                collFiles = myFolder.Files()
                InputLBox.Items.Clear()
                For Each objFile In collFiles
                    If Strings.Right((objFile.Name), 10) = "_knick.txt" Then
                        If fs.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & objFile.Name) Then
                            Len1 = Len(objFile.Name)
                            InputLBox.Items.Add(Strings.Left(objFile.Name, Len1 - 10))
                        End If
                    End If
                Next
            Else
                If formParameterFrm Is Nothing Then formParameterFrm = New ParameterFrm
                fs = CreateObject("Scripting.filesystemobject")
                InitialFolder = formParameterFrm.ArcMapFolder.Text
                fs = CreateObject("Scripting.filesystemobject")
                If fs.FileExists(InitialFolder & "\" & "location_ij.txt") Then
                    tso = fs.opentextfile(InitialFolder & "\" & "location_ij.txt", 1)
                    InputLBox.Items.Clear()
                    Do While tso.atendofstream <> True
                        theLine = tso.readline
                        theArray = Split(theLine, " ")
                        If fs.FileExists(InitialFolder & "\" & theArray(4) & "_knick.txt") Then
                            InputLBox.Items.Add(LTrim(theArray(4)))
                        Else
                            redflag = True
                        End If
                    Loop
                    tso.Close()
                    If redflag Then
                        MsgBox("Not all selected records were imported", MsgBoxStyle.Information, "Warning")
                    End If
                Else
                    MsgBox("location_ij.txt file does not exist", MsgBoxStyle.Information, "Please save parameters before proceeding")
                End If
                fs = Nothing
                tso = Nothing
            End If
        Catch excep As System.Exception
            If Not tso Is Nothing Then tso.Close()
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    ''' <summary>
    ''' Checking shows the drive, folder, file and output-folder controls and grows the form to 8805
    ''' twips. Unchecking hides them and restores the 4845-twip height used on load.
    ''' </summary>
    Private Sub AppendOrNot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendOrNot.CheckedChanged
        Try
            If AppendOrNot.CheckState = System.Windows.Forms.CheckState.Checked Then
                NavigateFrame.Visible = True
                ' SendToBack puts the frame behind its sibling controls in the z-order, so the
                ' controls placed over it are drawn in front.
                NavigateFrame.SendToBack()
                Drive1.Visible = True
                ArcMapFolder.Visible = True
                ArcMapDirSearch.Visible = True
                File1.Visible = True
                NewLbl.Visible = True
                NewShapefile.Visible = True
                Me.Height = VB6.TwipsToPixelsY(8805)
                btnGetOutputFolder.Visible = True
                lblFolderDir.Visible = True
                lblNewShapefile.Visible = True

            Else
                NavigateFrame.Visible = False
                Drive1.Visible = False
                ArcMapFolder.Visible = False
                ArcMapDirSearch.Visible = False
                File1.Visible = False
                NewLbl.Visible = False
                NewShapefile.Visible = False
                Me.Height = VB6.TwipsToPixelsY(4845)
                btnGetOutputFolder.Visible = False
                lblFolderDir.Visible = False
                lblNewShapefile.Visible = False
            End If
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    Private Sub ArcMapDirSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArcMapDirSearch.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Lets the user pick an existing output folder into lblFolderDir; ShowNewFolderButton is off,
    ''' so no new folder can be made from the dialog. On Cancel the label keeps its earlier path.
    ''' </summary>
    Private Sub btnGetOutputFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetOutputFolder.Click
        ' Create the dialog.  '
        Dim m_folderbrowserdialog As FolderBrowserDialog = New FolderBrowserDialog

        ' Set some properties. '
        m_folderbrowserdialog.Description = "Select the Folder"
        m_folderbrowserdialog.ShowNewFolderButton = False

        ' Show the dialog and get result. '
        Dim result As DialogResult = m_folderbrowserdialog.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            lblFolderDir.Text = m_folderbrowserdialog.SelectedPath
        End If
        Try

            Dim filesyst As Object = CreateObject("Scripting.FileSystemObject")
            ' File1 lists the output folder even when ArcMapFolder does not hold an existing folder.
            File1.Path = lblFolderDir.Text
            ' As in ArcMapFolder_TextChanged, the directory list follows the folder text only when
            ' that folder exists.
            If filesyst.folderexists(ArcMapFolder.Text) = True Then
                ArcMapDirSearch.Path = ArcMapFolder.Text
            Else
                Exit Sub
            End If
        Catch excep As System.Exception
            MsgBox(excep.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    Private Sub lblFolderDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFolderDir.Click

    End Sub
    Private Sub Picture1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint

    End Sub
    Private Sub lblNewShapefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNewShapefile.Click

    End Sub
End Class
