' Adds a second ArcMap command that applies the same ksn rescaling as clsNewReferenceConcavity. It
' takes the shapefile from the NewRefForm controls rather than from GlobalVars. OnClick shows the
' shared form modally and stops unless Finished is True. The selected file name must contain
' "stream" at a fixed place near its end, and that file is then opened in the folder typed in
' ArcMapFolder. Every feature gets ksn_new and Theta_Ref2 with no check on geometry type, and any
' exception is reported in a message box.
Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS.Geoprocessing
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesOleDB
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI

<System.Runtime.InteropServices.ProgId("clsNewReferenceConcavity2_NET.clsNewReferenceConcavity2")> Public Class clsNewReferenceConcavity2
    Implements ESRI.ArcGIS.SystemUI.ICommand

    Private m_pApp As IApplication 'Hook Application object

    Private Const c_sModuleFileName As String = "C:\DANIELprofiler\clsNewReferenceConcavity2.cls"

    Private m_ParentHWND As Integer
    Private Sub Class_Terminate_Renamed()
        'set the Application object to nothing
        m_pApp = Nothing
    End Sub
    Private ReadOnly Property ICommand_Enabled() As Boolean Implements ESRI.ArcGIS.SystemUI.ICommand.Enabled
        Get
            ICommand_Enabled = True
        End Get
    End Property

    Private ReadOnly Property ICommand_Checked() As Boolean Implements ESRI.ArcGIS.SystemUI.ICommand.Checked
        Get
            ICommand_Checked = False
        End Get
    End Property

    Private ReadOnly Property ICommand_Name() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Name
        Get
            ICommand_Name = "Profiler_NewReferenceConcavity"
        End Get
    End Property
    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = " New Theta_ref "
        End Get
    End Property
    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Convert ks_n values for new reference concavity"
        End Get
    End Property
    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Convert ks_n values for new reference concavity"
        End Get
    End Property
    Private ReadOnly Property ICommand_HelpFile() As String Implements ESRI.ArcGIS.SystemUI.ICommand.HelpFile
        Get
        End Get
    End Property
    Private ReadOnly Property ICommand_HelpContextID() As Integer Implements ESRI.ArcGIS.SystemUI.ICommand.HelpContextID
        Get
        End Get
    End Property
    Private ReadOnly Property ICommand_Bitmap() As Integer Implements ESRI.ArcGIS.SystemUI.ICommand.Bitmap
        Get
        End Get
    End Property
    Private ReadOnly Property ICommand_Category() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Category
        Get
            ICommand_Category = "Profiler"
        End Get
    End Property
    ''' <summary>
    ''' Stores the hook and shares it through GlobalVars.theAppReference, the same slot the other
    ''' commands in this program write.
    ''' </summary>
    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        m_pApp = CType(hook, IApplication)
        GlobalVars.theAppReference = m_pApp
    End Sub
    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick
        Try

            If GlobalVars.formNewRefForm Is Nothing Then
                GlobalVars.formNewRefForm = New NewRefForm
            End If

            GlobalVars.formNewRefForm.ShowDialog()

            ' Closing the form without completing it ends the command before any file name is
            ' checked or any file opened.
            If GlobalVars.formNewRefForm.Finished = False Then
                MsgBox("Exiting", MsgBoxStyle.Information, "Form not completed")
                Exit Sub
            End If
            Dim ShapeLen As Integer
            Dim NewLen As Integer
            ' Mid$ is 1-based and reads six characters starting nine before the length, so the
            ' name must end in "stream" plus four characters: "mystream.shp" has length 12, start
            ' 3, and yields "stream".
            ShapeLen = Len(GlobalVars.formNewRefForm.File1.SelectedItem.ToString)
            NewLen = ShapeLen - 9

            ' A name shorter than ten characters gives a start below 1, which makes Mid$ throw and
            ' lands in the Catch; having no selection fails the same way on ToString.
            If Mid$(GlobalVars.formNewRefForm.File1.SelectedItem.ToString, NewLen, 6) <> "stream" Then
                MsgBox("Please pick a stream shapefile", MsgBoxStyle.Information, "Warning - shapefile name must include 'stream'")
                Exit Sub
            End If

            Dim WorkspaceFactory As IWorkspaceFactory
            WorkspaceFactory = New ShapefileWorkspaceFactory
            Dim TargetWorkspace As IFeatureWorkspace
            Dim TargetFeatureClass As IFeatureClass
            ' Folder and file come straight from the form's text box and file list, so both must
            ' still hold the chosen values after the dialog has closed.
            TargetWorkspace = WorkspaceFactory.OpenFromFile(GlobalVars.formNewRefForm.ArcMapFolder.Text, 0)
            TargetFeatureClass = TargetWorkspace.OpenFeatureClass(GlobalVars.formNewRefForm.File1.SelectedItem.ToString)
            Dim TargetFeatureCursor As IFeatureCursor
            TargetFeatureCursor = TargetFeatureClass.Search(Nothing, False)
            Dim TargetFeature As IFeature
            TargetFeature = TargetFeatureCursor.NextFeature


            Dim mina, maxa As Object
            Dim theta_ref, ks_n As Object
            Dim ks_n_new As Integer
            Dim theta_ref2 As Object
            ' Field indices only; a field missing from the shapefile gives -1, and the first read
            ' or write with that index throws.
            mina = TargetFeatureClass.FindField("Min_Area")
            maxa = TargetFeatureClass.FindField("Max_Area")
            theta_ref = TargetFeatureClass.FindField("Theta_ref")
            ks_n = TargetFeatureClass.FindField("ksn")
            theta_ref2 = TargetFeatureClass.FindField("Theta_Ref2")
            ks_n_new = TargetFeatureClass.FindField("ksn_new")

            Dim NewRef As Object
            Dim ksn_new As Double
            ' The concavity comes from GlobalVars.NewRefConcavity, where NewRefForm stored it,
            ' not from the form's controls.
            NewRef = GlobalVars.NewRefConcavity

            Dim Exponentation As Object
            Dim bas As Double = 10

            'Calculate ksn_new for each stream reach, using equation 8 in Whipple and Tucker (1999)

            Do While Not TargetFeature Is Nothing
                ' Geometric mean of Min_Area and Max_Area through the mean of their base-10 logs:
                ' areas 1e4 and 1e6 give logs 4 and 6, mean 5, so 1e5.
                Exponentation = bas ^ ((log10(TargetFeature.Value(mina)) + log10(TargetFeature.Value(maxa))) / 2)
                ' With that mean 1e5, ksn 50, Theta_ref 0.4 and a new concavity of 0.5, the factor
                ' is 1e5^0.1, which is 10^0.5, about 3.16, so ksn_new is about 158.
                ksn_new = (TargetFeature.Value(ks_n) * (Exponentation ^ (NewRef - TargetFeature.Value(theta_ref))))

                TargetFeature.Value(ks_n_new) = ksn_new
                TargetFeature.Value(theta_ref2) = NewRef
                ' Each edited feature is written before the cursor advances to the next one.
                TargetFeature.Store()
                TargetFeature = TargetFeatureCursor.NextFeature
            Loop


        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Non-positive X yields negative infinity or NaN without raising; if an exception does occur
    ''' here, it is shown and the function returns 0, the Double default.
    ''' </summary>
    Public Function log10(ByRef X As Double) As Double
        Try
            log10 = Math.Log(X) / Math.Log(10)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")
            Exit Function
        End Try
    End Function

End Class
