' Adds a Profiler toolbar command that loads a stream polyline layer for the stream named in
' location_ij.txt in the ArcMap working folder. OnCreate stores the host application both in this
' class and in GlobalVars.theAppReference. OnClick tests the shared QuestionParametersSet flag.
' When the flag is set, it reads the first line of the file, stores that line's fifth
' space-separated field in the shared StreamName and asks a new clsProfiler90 to open its table
' with arguments 1 and "PolyLine". Otherwise it warns the user and opens the parameter form.
Option Strict Off
Option Explicit On

Imports ESRI.ArcGIS.SystemUI
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geodatabase
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Carto
Imports System.IO
Imports System.Windows.Forms


<ProgId("clsAddlayer90_NET.clsAddlayer90")> _
Public Class clsAddlayer90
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
    ''' Drops only this command's reference, and GlobalVars.theAppReference is left as it is.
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
            ICommand_Name = "profiler_addlayer90"
        End Get
    End Property

    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = "addlayer90"
        End Get
    End Property

    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Add stream shapefile"
        End Get
    End Property

    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Add stream shapefile"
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
            ICommand_Category = "profiler"
        End Get
    End Property

    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        m_pApp = hook
        ' The shared global is overwritten on every command creation, so it holds the hook passed
        ' most recently.
        GlobalVars.theAppReference = m_pApp

    End Sub

    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick
        'display river shapefile
        If formParameterFrm Is Nothing Then
            ' Built before the flag test so that the else branch always has a form instance to
            ' show.
            formParameterFrm = New ParameterFrm
        End If

        If QuestionParametersSet = True Then
            Dim pProfilerCls As clsProfiler90

            Dim locationij As Object
            Dim FSO As Object
            ' The file is read through a late-bound Scripting.FileSystemObject, whose opentextfile
            ' raises an error if location_ij.txt is not in theArcMapFolder.
            FSO = CreateObject("Scripting.FileSystemObject")

            locationij = FSO.opentextfile(theArcMapFolder & "\location_ij.txt")

            Dim TextLine As String = locationij.readline
            Dim SplitLine As Object
            ' Splitting on a single space keeps an empty field for each repeated space, so index 4
            ' is the fifth field counted by spaces. For example, "a b c d creek7" gives StreamName
            ' "creek7", and a line with fewer than five fields throws IndexOutOfRangeException.
            SplitLine = Split(TextLine, " ")

            ' Only the first line is read, and the file is closed before the profiler is called.
            locationij.Close()

            StreamName = SplitLine(4)
            pProfilerCls = New clsProfiler90
            Dim bReturn As Boolean = pProfilerCls.OpenTable(1, "PolyLine")


        Else
            MsgBox("You need to set the parameters first", MsgBoxStyle.Exclamation, "Profile Tool")

            ' The dialog is modal and nothing follows it, so the layer loads only on a later click
            ' made after the flag is set.
            formParameterFrm.ShowDialog()
        End If


    End Sub
End Class
