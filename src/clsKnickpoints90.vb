' Adds a Profiler toolbar command that imports the knickpoints for a single stream. OnCreate
' stores the host application locally and in GlobalVars.theAppReference. When the shared
' QuestionParametersSet flag is true, OnClick reads the first line of location_ij.txt from
' theArcMapFolder and takes that line's fifth space-separated field as the stream name. It stores
' the name in the shared StreamName and passes it to a new clsProfiler90's AddKnickPts. Without
' the parameters it warns the user and opens the shared parameter form, building it if needed.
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

<ProgId("clsKnickpoints90_NET.clsKnickpoints90")> _
Public Class clsKnickpoints90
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
    ''' Releases only this command's reference, and the global application reference remains set.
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
            ICommand_Name = "profiler_knickpoints90"
        End Get
    End Property

    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = "knickpoints90"
        End Get
    End Property

    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Import single knickpoint shapefile"
        End Get
    End Property

    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Import single knickpoint shapefile"
        End Get
    End Property

    ''' <summary>
    ''' These getters assign nothing, so they return Nothing here and 0 for HelpContextID and Bitmap
    ''' below.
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

    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        m_pApp = hook
        GlobalVars.theAppReference = m_pApp

    End Sub

    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick

        QuestionSentToMatlab = True
        ' The parameters must have been set through the parameter form, or the outer else branch
        ' warns the user and opens that form.
        If QuestionParametersSet = True Then


            If QuestionSentToMatlab = True Then

                Dim pProfilerCls As New clsProfiler90
                Dim locationij As Object
                Dim FSO As Object
                FSO = CreateObject("Scripting.FileSystemObject")

                ' Only the first line of location_ij.txt is used, unlike clsMutipleknickpts, which
                ' walks every line. A missing file makes opentextfile raise an error.
                locationij = FSO.opentextfile(theArcMapFolder & "\location_ij.txt")

                Dim TextLine As String = locationij.readline
                Dim SplitLine As Object
                ' Split on one space keeps empty fields for repeated spaces. For example, "a b c d
                ' creek7" yields "creek7" at index 4, and a shorter line throws
                ' IndexOutOfRangeException before the file is closed.
                SplitLine = Split(TextLine, " ")
                locationij.Close()
                StreamName = SplitLine(4)
                ' The name is written to the shared StreamName and is also passed directly to
                ' AddKnickPts.
                Dim bReturn As Boolean = pProfilerCls.AddKnickPts(StreamName)


                ' Expert mode suppresses this completion message.
                If IsExpert = False Then
                    MsgBox("finished making nickpoints", MsgBoxStyle.OkOnly)
                End If


            Else
                MsgBox("You need to send data to Matlab first", MsgBoxStyle.Exclamation, "Profile Tool")


            End If
        Else
            MsgBox("You need to set the parameters first", MsgBoxStyle.Exclamation, "Profile Tool")

            ' The form is created only on this path. Because the modal dialog ends the click,
            ' knickpoints are added only on a later click.
            If formParameterFrm Is Nothing Then
                formParameterFrm = New ParameterFrm
            End If
            formParameterFrm.ShowDialog()

        End If
    End Sub
End Class
