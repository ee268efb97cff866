' Adds a Profiler toolbar command that opens a help window. OnCreate keeps the host application
' and copies it into GlobalVars.theAppReference. OnClick builds a new frmHelpForm, shows it
' modally and disposes it once the dialog closes. The remaining ICommand members return fixed
' text, with the command always enabled and never checked.
Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.SystemUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Carto

<ProgId("clsHelpPage_NET.clsHelpPage")> _
Public Class clsHelpPage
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
    ''' Clears only this command's own field, and GlobalVars.theAppReference is not reset.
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
            ICommand_Name = "Profiler_HelpPage"
        End Get
    End Property

    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = "Help Page"
        End Get
    End Property

    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Help information - Profiler version 5.1"
        End Get
    End Property

    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Help information - Profiler version 5.1"
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing because nothing is assigned, just as HelpContextID and Bitmap below return
    ''' 0.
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
        m_pApp = hook
        ' Each command class in these files overwrites this global in OnCreate, so the last hook
        ' passed wins.
        GlobalVars.theAppReference = m_pApp

    End Sub

    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick
        ' A new form is built on each click and disposed by Using when the dialog closes, so
        ' nothing carries over between openings. The commands that keep their forms in shared
        ' variables behave differently.
        Using HelpForm As New frmHelpForm
            HelpForm.ShowDialog()
        End Using
    End Sub
End Class
