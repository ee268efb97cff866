' Provides a map tool that implements ICommand and ITool directly. It hands one clicked map
' location to clsProfiler90 for writing to a file. OnCreate stores the host application in
' GlobalVars.theAppReference, and the other classes share that state together with
' QuestionParametersSet, IsExpert, formParameterFrm and PickedPoint. OnClick only checks whether
' the parameters have been set. If they are, it may show an instruction; if not, it forces the
' shared parameter dialog open. OnMouseUp does the real work. It turns the released pixel into map
' coordinates, stores that point globally and passes it to clsProfiler90.SendPt2Matlab. The
' parameters must be set through the dialog before any click produces a point.
Option Explicit On 

Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Carto
Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.SystemUI
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Controls


<ProgId("clsPT2Matlab90_NET.clsPT2Matlab90")> Public Class clsPT2Matlab90
    Implements ESRI.ArcGIS.SystemUI.ICommand
    Implements ESRI.ArcGIS.SystemUI.ITool

    ''' <summary>
    ''' This is set from the hook in OnCreate and copied to GlobalVars.theAppReference so the rest
    ''' of the program can reach the application.
    ''' </summary>
    Dim m_pApp As IApplication
    ''' <summary>
    ''' This is True only while OnClick runs, so Checked reports the command as checked while its
    ''' message boxes or dialog are open.
    ''' </summary>
    Private m_bCommandInUse As Boolean

    ''' <summary>
    ''' Cursor and Deactivate read this flag. While it is True, Deactivate returns False.
    ''' </summary>
    Private m_bToolInUse As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub Class_Terminate_Renamed()
        m_pApp = Nothing
    End Sub
    Private ReadOnly Property ICommand_Enabled() As Boolean Implements ESRI.ArcGIS.SystemUI.ICommand.Enabled
        Get
            ' The command is always enabled, whatever the hook or parameter state. The parameter
            ' check happens inside OnClick and OnMouseUp instead.
            Return True
        End Get
    End Property
    Private ReadOnly Property ICommand_Checked() As Boolean Implements ESRI.ArcGIS.SystemUI.ICommand.Checked
        Get
            Return m_bCommandInUse
        End Get
    End Property
    Private ReadOnly Property ICommand_Name() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Name
        Get
            Return "Profiler_PT2Matlab90"
        End Get
    End Property
    Private ReadOnly Property ICommand_Caption() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Caption
        Get
            Return "Select Points"
        End Get
    End Property
    Private ReadOnly Property ICommand_Tooltip() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Tooltip
        Get
            Return "Send a point to Matlab"
        End Get
    End Property
    Private ReadOnly Property ICommand_Message() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Message
        Get
            '-Description that displays in the status bar for command tooltip.
            Return "Send a point to Matlab"
        End Get
    End Property
    Private ReadOnly Property ICommand_HelpFile() As String Implements ESRI.ArcGIS.SystemUI.ICommand.HelpFile
        Get
            '-Not implemented
        End Get
    End Property
    Private ReadOnly Property ICommand_HelpContextID() As Integer Implements ESRI.ArcGIS.SystemUI.ICommand.HelpContextID
        Get
            '-Not implemented
        End Get
    End Property
    Private ReadOnly Property ICommand_Bitmap() As Integer Implements ESRI.ArcGIS.SystemUI.ICommand.Bitmap
        Get
            '-Not implemented
        End Get
    End Property
    ''' <summary>
    ''' The host groups the command under this category name in its customize lists.
    ''' </summary>
    Private ReadOnly Property ICommand_Category() As String Implements ESRI.ArcGIS.SystemUI.ICommand.Category
        Get
            '-Menu that tool should be added to in host application.
            Return "Profiler"
        End Get
    End Property
    Private ReadOnly Property ITool_Cursor() As Integer Implements ESRI.ArcGIS.SystemUI.ITool.Cursor
        Get
            '-Cursor displayed when the tool is active and the mouse is moved over the view.
            If m_bToolInUse = True Then
                ITool_Cursor = System.Windows.Forms.Cursors.Cross.GetHashCode
                ' While the tool is in use, the cursor handle comes from the "Active" image in the
                ' shared resource form's image list, converted to an icon handle.
                ITool_Cursor = CType(GlobalVars.formfrmResources.imlClsPT2Matlab90.Images.Item("Active"), Bitmap).GetHicon().ToInt32()
            Else
                ITool_Cursor = System.Windows.Forms.Cursors.Cross.GetHashCode
            End If
        End Get
    End Property
    Private Sub ICommand_OnCreate(ByVal hook As Object) Implements ESRI.ArcGIS.SystemUI.ICommand.OnCreate
        ' The hook is taken as the host IApplication without a check, and that same reference is
        ' published globally for other classes.
        m_pApp = hook
        GlobalVars.theAppReference = m_pApp
    End Sub

    Private Sub ICommand_OnClick() Implements ESRI.ArcGIS.SystemUI.ICommand.OnClick
        ' The flag is raised before any dialog and lowered at the end, so it stays True only for
        ' the duration of this call.
        m_bCommandInUse = True
        If GlobalVars.QuestionParametersSet = True Then
            ' Expert users get no instruction box. Users who are not experts are told to click the
            ' map.
            If GlobalVars.IsExpert = False Then
                VB.MsgBox("Click on the map to find to send " & vbCr & "a starting point to Matlab", , "Profile Tool")
            End If
        Else ' ParametersSet = False
            VB.MsgBox("You need to set the parameters first", MsgBoxStyle.Exclamation, "Profile tool")
            ' The parameter form is created lazily and kept in GlobalVars, so every caller reuses
            ' one instance. ShowDialog blocks until the user closes it.
            If GlobalVars.formParameterFrm Is Nothing Then
                GlobalVars.formParameterFrm = New ParameterFrm()
            End If
            GlobalVars.formParameterFrm.ShowDialog()
        End If
        m_bCommandInUse = False
    End Sub
    Private Sub ITool_OnMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer) Implements ESRI.ArcGIS.SystemUI.ITool.OnMouseDown

    End Sub
    Private Sub ITool_OnMouseMove(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer) Implements ESRI.ArcGIS.SystemUI.ITool.OnMouseMove

    End Sub
    Private Sub ITool_OnMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer) Implements ESRI.ArcGIS.SystemUI.ITool.OnMouseUp

        Dim pPt As ESRI.ArcGIS.Geometry.IPoint
        Dim pApp As IApplication
        Dim pMxDoc As IMxDocument
        Dim pActiveView As IActiveView
        Dim boolReturn As Boolean
        Dim clsProfiler As clsProfiler90
        ' The form is created up front so the ShowDialog call in the Else branch always has an
        ' instance.
        If GlobalVars.formParameterFrm Is Nothing Then
            GlobalVars.formParameterFrm = New ParameterFrm()
        End If
        If GlobalVars.QuestionParametersSet = True Then
            'get this initializes the application(GlobalVar.theAppReference) object
            If GlobalVars.theAppReference Is Nothing Then
                Dim objAppRef As Object
                ' If OnCreate never stored the application, the esriFramework.AppRef ProgID yields
                ' a reference to the running ArcGIS application instead.
                Dim t As System.Type = Type.GetTypeFromProgID("esriFramework.AppRef")
                objAppRef = Activator.CreateInstance(t)
                GlobalVars.theAppReference = CType(objAppRef, IApplication)
            End If
            pApp = GlobalVars.theAppReference
            pMxDoc = CType(pApp.Document, ESRI.ArcGIS.ArcMapUI.IMxDocument)
            ' The focus map is cast to IActiveView, so ToMapPoint uses the data frame's
            ' transformation rather than the page layout's.
            pActiveView = CType(pMxDoc.FocusMap, ESRI.ArcGIS.Carto.IActiveView)
            ' get the function from ArcObjects that converts the X,Y in screen units into the lat/long or x,y of the user
            pPt = pActiveView.ScreenDisplay.DisplayTransformation.ToMapPoint(X, Y)
            ' The point is kept globally so other parts of the program can reuse the last picked
            ' location.
            GlobalVars.PickedPoint = pPt
            'save the X and Y of the picked point to a file that matlab can read
            clsProfiler = New clsProfiler90
            ' The Boolean result gates the confirmation message below.
            boolReturn = clsProfiler.SendPt2Matlab(pPt)

            'Write out a status into the messages box
            If boolReturn And GlobalVars.IsExpert = False Then
                ' Expert users skip this confirmation, and a point that could not be sent gets none.
                VB.MsgBox("A file is ready for Matlab to read", , "Profile Tool")
            End If
        Else 'QuestionParametersSet = False
            ' Without parameters, a click only opens the dialog. No point is converted or sent, so
            ' the user must click again after setting them.
            VB.MsgBox("You need to set the parameters first", MsgBoxStyle.Exclamation, "Profile tool")
            GlobalVars.formParameterFrm.ShowDialog()
        End If
    End Sub

    Private Sub ITool_OnDblClick() Implements ESRI.ArcGIS.SystemUI.ITool.OnDblClick

    End Sub

    Private Sub ITool_OnKeyDown(ByVal keyCode As Integer, ByVal Shift As Integer) Implements ESRI.ArcGIS.SystemUI.ITool.OnKeyDown

    End Sub

    Private Sub ITool_OnKeyUp(ByVal keyCode As Integer, ByVal Shift As Integer) Implements ESRI.ArcGIS.SystemUI.ITool.OnKeyUp

    End Sub

    Private Function ITool_OnContextMenu(ByVal X As Integer, ByVal Y As Integer) As Boolean Implements ESRI.ArcGIS.SystemUI.ITool.OnContextMenu

    End Function

    Private Sub ITool_Refresh(ByVal hDC As Integer) Implements ESRI.ArcGIS.SystemUI.ITool.Refresh

    End Sub

    Private Function ITool_Deactivate() As Boolean Implements ESRI.ArcGIS.SystemUI.ITool.Deactivate
        ' The host calls this before switching tools. Returning False while m_bToolInUse is True
        ' refuses the switch.
        Return Not (m_bToolInUse)
    End Function
End Class
