' Adds an ArcMap command that rescales each feature's ksn value in a polyline shapefile to a new
' reference concavity. OnCreate keeps the hooked application and shares it through
' GlobalVars.theAppReference. OnClick shows the shared NewRefForm modally and continues only if
' the form reports Finished. It then opens the shapefile named by GlobalVars.NewRefFolder and
' GlobalVars.NewRefShapefile and writes ksn_new and Theta_Ref2 on every feature. Those values come
' from the feature's ksn, Theta_ref, Min_Area and Max_Area and from GlobalVars.NewRefConcavity.
' Any exception ends the command with the full exception text in a message box.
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

<System.Runtime.InteropServices.ProgId("clsNewReferenceConcavity_NET.clsNewReferenceConcavity")> Public Class clsNewReferenceConcavity
    Implements ESRI.ArcGIS.SystemUI.ICommand

    Private m_pApp As IApplication 'Hook Application object

    Private Const c_sModuleFileName As String = "C:\DANIELprofiler\clsNewReferenceConcavity.cls"

    Private m_ParentHWND As Integer
    Private Sub Class_Terminate_Renamed()
        'set the Application object to nothing
        m_pApp = Nothing
    End Sub

    ''' <summary>
    ''' Returns the active map of the hooked ArcMap document, or Nothing when OnCreate has not yet
    ''' stored an application; the cast assumes the document is an IMxDocument.
    ''' </summary>
    Private Function GetFocusMap() As ESRI.ArcGIS.Carto.IMap

        If m_pApp Is Nothing Then GetFocusMap = Nothing : Exit Function


        Dim pDocument As IMxDocument
        pDocument = CType(m_pApp.Document, IMxDocument)

        'Return the current focus map
        GetFocusMap = pDocument.FocusMap

    End Function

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
            ICommand_Caption = "NewReferenceConcavity"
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
    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        m_pApp = CType(hook, IApplication)
        GlobalVars.theAppReference = m_pApp
    End Sub
    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick

        Try

            ' The form is created once and kept in GlobalVars, so the same instance, with its
            ' earlier entries, is shown on every click.
            If GlobalVars.formNewRefForm Is Nothing Then
                GlobalVars.formNewRefForm = New NewRefForm
            End If

            GlobalVars.formNewRefForm.ShowDialog()

            ' ShowDialog blocks until the form closes; unless the form set Finished to True, the
            ' command ends before any shapefile is opened.
            If GlobalVars.formNewRefForm.Finished = False Then
                MsgBox("Exiting", MsgBoxStyle.Information, "Form not completed")
                Exit Sub
            End If

            Dim WorkspaceFactory As IWorkspaceFactory
            WorkspaceFactory = New ShapefileWorkspaceFactory
            Dim TargetWorkspace As IFeatureWorkspace
            Dim TargetFeatureClass As IFeatureClass
            Dim TargetPolyline As IPolyline
            TargetWorkspace = WorkspaceFactory.OpenFromFile(GlobalVars.NewRefFolder, 0)
            TargetFeatureClass = TargetWorkspace.OpenFeatureClass(GlobalVars.NewRefShapefile)
            TargetPolyline = New Polyline

            ' Only polyline shapefiles are processed; any other geometry type gets a message and
            ' no feature is read.
            If TargetFeatureClass.ShapeType = esriGeometryType.esriGeometryPolyline Then
                Dim TargetFeatureCursor As IFeatureCursor
                Dim TargetFeature As IFeature
                TargetFeatureCursor = TargetFeatureClass.Search(Nothing, False)
                TargetFeature = TargetFeatureCursor.NextFeature
                Dim mina, maxa As Object
                Dim theta_ref, ks_n As Object
                Dim ks_n_new As Integer
                Dim theta_ref2 As Object
                ' These hold field indices, not values; FindField returns -1 for a field the
                ' shapefile lacks, and using index -1 in the loop raises an exception that the
                ' Catch reports.
                mina = TargetFeatureClass.FindField("Min_Area")
                maxa = TargetFeatureClass.FindField("Max_Area")
                theta_ref = TargetFeatureClass.FindField("Theta_ref")
                ks_n = TargetFeatureClass.FindField("ksn")
                theta_ref2 = TargetFeatureClass.FindField("Theta_Ref2")
                ks_n_new = TargetFeatureClass.FindField("ksn_new")

                Dim NewRef As Object
                Dim ksn_new As Double
                NewRef = GlobalVars.NewRefConcavity

                Dim Exponentation As Object
                Dim bas As Double = 10

                'Calculate ksn_new for each stream reach, using equation 8 in Whipple and Tucker (1999)

                Do While Not TargetFeature Is Nothing
                    ' Averaging the two base-10 logs and raising 10 to that gives the geometric
                    ' mean of the two areas: Min_Area 1e6 and Max_Area 1e8 give logs 6 and 8, mean
                    ' 7, so Exponentation is 1e7.
                    Exponentation = bas ^ ((log10(TargetFeature.Value(mina)) + log10(TargetFeature.Value(maxa))) / 2)
                    ' ksn is scaled by the mean area raised to (new concavity minus Theta_ref):
                    ' with ksn 100, Theta_ref 0.45 and a new concavity of 0.5, 1e7^0.05 is about
                    ' 2.24, so ksn_new is about 224; equal concavities give a factor of 1 and copy
                    ' ksn unchanged.
                    ksn_new = (TargetFeature.Value(ks_n) * (Exponentation ^ (NewRef - TargetFeature.Value(theta_ref))))

                    TargetFeature.Value(ks_n_new) = ksn_new
                    TargetFeature.Value(theta_ref2) = NewRef
                    ' Each edited feature is stored before the cursor moves on, and an exception
                    ' stops the loop at the feature that raised it.
                    TargetFeature.Store()
                    TargetFeature = TargetFeatureCursor.NextFeature
                Loop


            Else
                MsgBox("Select a single polyline layer or polyline shapefile", MsgBoxStyle.OkOnly)
            End If

            Exit Sub

        Catch ex As Exception

            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Underlying code error")
            Exit Sub

        End Try
    End Sub
    ''' <summary>
    ''' Base-10 logarithm as a ratio of natural logs, so log10(1000) is 3; zero gives negative
    ''' infinity and a negative input gives NaN, with no exception either way.
    ''' </summary>
    Function log10(ByRef X As Double) As Double
        log10 = Math.Log(X) / Math.Log(10)
    End Function
End Class
