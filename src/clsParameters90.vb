' Adds an ArcMap command in the profiler category that opens the ParameterFrm dialog. OnCreate
' keeps the hooked application and shares it through GlobalVars.theAppReference. OnClick creates
' the form on first use, keeps it in GlobalVars.formParameterFrm and shows that same instance
' modally on each click, so the form's contents persist between clicks. The command reads nothing
' back from the form.
Option Strict Off
Option Explicit On
Imports ESRI.ArcGIS.Geoprocessing
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI

<System.Runtime.InteropServices.ProgId("clsParameters90_NET.clsParameters90")> Public Class clsParameters90
    Implements ESRI.ArcGIS.SystemUI.ICommand

    Private m_pApp As IApplication 'Hook Application object

    Private Sub Class_Terminate_Renamed()
        'set the Application object to nothing
        m_pApp = Nothing
    End Sub

    ''' <summary>
    ''' Always enabled and never shown as checked, so the command carries no toggle state.
    ''' </summary>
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
            ICommand_Name = "profiler_parameters90"
        End Get
    End Property
    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = "Set Parameters  "
        End Get
    End Property
    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Set parameters to send to Matlab"
        End Get
    End Property
    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Set parameters to send to Matlab"
        End Get
    End Property
    ''' <summary>
    ''' The help file, help context ID and bitmap getters are empty and return their type defaults,
    ''' Nothing or 0.
    ''' </summary>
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
            ICommand_Category = "profiler"
        End Get
    End Property
    ''' <summary>
    ''' ArcMap passes its application as the hook; putting it in GlobalVars lets code outside this
    ''' class reach the same application object.
    ''' </summary>
    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        m_pApp = CType(hook, IApplication)
        GlobalVars.theAppReference = m_pApp
    End Sub
    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick

        ' Lazy creation keeps a single form instance, so a closed dialog reopens with its previous
        ' contents; ShowDialog blocks until the user closes it.
        If GlobalVars.formParameterFrm Is Nothing Then
            GlobalVars.formParameterFrm = New ParameterFrm
        End If
        GlobalVars.formParameterFrm.ShowDialog()
    End Sub
End Class
