' Adds a Profiler toolbar command for processing knickpoints picked by hand in Matlab. OnCreate
' keeps the host application and publishes it through GlobalVars.theAppReference. OnClick marks
' the shared QuestionSentToMatlab flag as true, then shows the shared SelectKnicksForm modally,
' building it on first use.
Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.SystemUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Carto
Imports System.Windows.Forms
Imports System.IO


<ProgId("clsBatchKnicks_NET.clsBatchKnicks")> _
Public Class clsBatchKnicks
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
    ''' Releases only this command's reference, and the global application reference stays set.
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
            ICommand_Caption = "BatchKnicks"
        End Get
    End Property

    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Processes knickpoints hand picked in Matlab"
        End Get
    End Property

    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Processes knickpoints hand picked in Matlab"
        End Get
    End Property

    ''' <summary>
    ''' The empty getters here and below return their type's default: Nothing for HelpFile, 0 for
    ''' HelpContextID and Bitmap.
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
        ' Each command class in these files writes this same global in OnCreate, so it holds
        ' whichever hook arrived last.
        GlobalVars.theAppReference = m_pApp

    End Sub

    ''' <summary>
    ''' The flag is set before the dialog opens, so anything that tests QuestionSentToMatlab while
    ''' the dialog is open, or later, sees true.
    ''' </summary>
    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick
        'process batch of handpicked knickpoints
      
        QuestionSentToMatlab = True
        'select the stream to work on
        If formSelectKnicksForm Is Nothing Then
            ' clsBatchKnicks2 uses this same shared variable, so both commands open one form
            ' object and share whatever state it holds.
            formSelectKnicksForm = New SelectKnicksForm
        End If
        ' The click handler waits here until the modal dialog closes, and afterwards the form
        ' stays alive for the next click.
        formSelectKnicksForm.ShowDialog()

    End Sub


End Class
