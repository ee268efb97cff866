' Adds an ArcMap toolbar command in the Profiler category whose click opens the dialog for
' importing ksn values computed in batch mode. The host calls OnCreate first with its application
' object, which the class keeps and also publishes through GlobalVars.theAppReference for other
' code. OnClick then builds the shared formBatchKSForm on first use and shows it modally. The
' other ICommand members return fixed text, with the command always enabled and never checked.
Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.SystemUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Carto

''' <summary>
''' The ProgId is the COM identity under which the host registers and creates this command.
''' </summary>
<ProgId("clsAddBatchKSstream_NET.clsAddBatchKSstream")> _
Public Class clsAddBatchKSstream
    Implements ESRI.ArcGIS.SystemUI.ICommand

    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Private m_pApp As IApplication
    Public Sub New()
        MyBase.New()
    End Sub

     ''' <summary>
     ''' Clears only this command's own reference, while GlobalVars.theAppReference keeps the
     ''' application object.
     ''' </summary>
     Private Sub Class_Terminate_Renamed()
       
        m_pApp = Nothing
    End Sub

    Private ReadOnly Property ICommand_Checked() As Boolean Implements ESRI.ArcGIS.SystemUI.ICommand.Checked
        Get
            ICommand_Checked = False
        End Get
    End Property

    Private ReadOnly Property ICommand_Enabled() As Boolean Implements ESRI.ArcGIS.SystemUI.ICommand.Enabled
        Get
            ICommand_Enabled = True
        End Get
    End Property

    Private ReadOnly Property ICommand_Name() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Name
        Get
            ICommand_Name = "Profiler_BatchKnicks"
        End Get
    End Property

    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = " Auto KS Import "
        End Get
    End Property

    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Imports ksn values computed in batch mode"
        End Get
    End Property

    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Imports ksn values computed in batch mode"
        End Get
    End Property

    ''' <summary>
    ''' No value is assigned, so the getter returns Nothing, and the HelpContextID and Bitmap
    ''' getters below return 0 in the same way.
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
            ICommand_Category = "Profiler"
        End Get
    End Property

    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        ' With Option Strict Off the Object hook is converted to IApplication at run time, so a
        ' hook that is not an IApplication throws InvalidCastException here.
        m_pApp = hook
        GlobalVars.theAppReference = m_pApp

    End Sub

    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick

        ' The form lives in a shared variable and is built only once, so its field values carry
        ' over between clicks. A form shown with ShowDialog is hidden, not disposed, when it
        ' closes, which lets the same instance open again.
        If formBatchKSForm Is Nothing Then
            formBatchKSForm = New BatchKSForm
        End If


        formBatchKSForm.ShowDialog()


    End Sub
End Class
