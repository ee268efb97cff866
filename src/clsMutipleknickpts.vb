' Adds a Profiler toolbar command that imports knickpoints for several streams in one pass.
' OnCreate stores the host application locally and in GlobalVars.theAppReference. When
' QuestionParametersSet is true, OnClick reads every line of location_ij.txt from theArcMapFolder
' and takes each non-blank line's fifth space-separated field as a stream name. It calls
' AddKnickPts on one shared clsProfiler90 for each stream whose knick text file exists in the
' folder entered on the parameter form. Streams without that file are skipped silently, and no
' completion message is shown.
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

<ProgId("clsMutipleknickpts_NET.clsMutipleknickpts")> _
Public Class clsMutipleknickpts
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
    ''' Releases only the local reference, and GlobalVars.theAppReference is not cleared.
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
            ICommand_Name = "Profiler_Mutipleknickpts"
        End Get
    End Property

    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            ICommand_Caption = "Mutipleknickpts"
        End Get
    End Property

    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            ICommand_Tooltip = "Import cluster of knickpoint shapefiles"
        End Get
    End Property

    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            ICommand_Message = "Import cluster of knickpoint shapefiles"
        End Get
    End Property

    ''' <summary>
    ''' Nothing is assigned, so the getter returns Nothing, as HelpContextID and Bitmap below return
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
        GlobalVars.theAppReference = m_pApp
    End Sub

    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick

        ' Built before anything else because the loop below reads
        ' formParameterFrm.ArcMapFolder.Text, and that read would fail on a Nothing form.
        If formParameterFrm Is Nothing Then
            formParameterFrm = New ParameterFrm
        End If

        QuestionSentToMatlab = True

        If QuestionParametersSet = True Then

            ' One profiler instance serves every stream in the list.
            Dim pProfilerCls As New clsProfiler90

            Dim locationij As Object
            Dim FSO As Object
            FSO = CreateObject("Scripting.FileSystemObject")

            ' The list comes from theArcMapFolder, while each knick file is looked up through the
            ' parameter form's ArcMapFolder text box. The two folder values are read
            ' independently.
            locationij = FSO.opentextfile(theArcMapFolder & "\location_ij.txt")

            Dim TextLine As String
            Dim SplitLine As Object
            Dim streamnameex As String
            Try
                ' Reads until the end of the file, so every listed stream is considered, and an
                ' empty file skips the loop entirely.
                Do While locationij.atendofstream = False

                    TextLine = locationij.readline
                    ' Blank lines, such as a trailing empty line, are skipped before splitting.
                    If TextLine <> "" Then
                        SplitLine = Split(TextLine, " ")
                        ' Index 4 is the fifth field counted by single spaces. A line with fewer
                        ' than five fields throws IndexOutOfRangeException, which ends the loop
                        ' and leaves OnClick after the Finally block.
                        streamnameex = SplitLine(4)
               
                        ' For example, stream "creek7" with folder C:\work is imported only if
                        ' C:\work\creek7_knick.txt exists.
                        If FSO.FileExists(formParameterFrm.ArcMapFolder.Text & "\" & streamnameex & "_knick.txt") Then

                            Dim bReturn As Boolean = pProfilerCls.AddKnickPts(streamnameex)

                        End If
                    End If
                Loop
            Finally
                ' Closed after every line is read, or when a line throws. Unlike clsKnickpoints90,
                ' no completion message is shown.
                locationij.Close()
            End Try

         
        Else
            ' Reached when QuestionParametersSet is false. Unlike clsAddlayer90 and
            ' clsKnickpoints90, this branch does not open the parameter form.
            MsgBox("You need to send data to Matlab first", MsgBoxStyle.Exclamation, "Profile Tool")

        End If


    End Sub
End Class
