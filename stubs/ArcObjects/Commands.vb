' Stand-in for ArcObjects' command framework (ESRI.ArcGIS.SystemUI, ADF.BaseClasses, ADF.CATIDs and
' Controls): the interfaces a host drives commands and tools through, the base classes of the add-in's
' toolbar and tool, and the component categories their COM registration records.
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Framework

Namespace ESRI.ArcGIS.SystemUI

    Public Interface ICommand
        ReadOnly Property Enabled As Boolean
        ReadOnly Property Checked As Boolean
        ReadOnly Property Name As String
        ReadOnly Property Caption As String
        ReadOnly Property Tooltip As String
        ReadOnly Property Message As String
        ReadOnly Property HelpFile As String
        ReadOnly Property HelpContextID As Integer
        ReadOnly Property Bitmap As Integer
        ReadOnly Property Category As String
        Sub OnCreate(ByVal hook As Object)
        Sub OnClick()
    End Interface

    Public Interface ITool
        ReadOnly Property Cursor As Integer
        Sub OnMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
        Sub OnMouseMove(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
        Sub OnMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
        Sub OnDblClick()
        Sub OnKeyDown(ByVal keyCode As Integer, ByVal Shift As Integer)
        Sub OnKeyUp(ByVal keyCode As Integer, ByVal Shift As Integer)
        Function OnContextMenu(ByVal X As Integer, ByVal Y As Integer) As Boolean
        Sub Refresh(ByVal hDC As Integer)
        Function Deactivate() As Boolean
    End Interface
End Namespace

Namespace ESRI.ArcGIS.ADF.BaseClasses

    ''' <summary>A toolbar: the ProgIds of its items, in the order they were added.</summary>
    Public MustInherit Class BaseToolbar
        Public ReadOnly Items As New List(Of String)
        Public MustOverride ReadOnly Property Caption As String
        Public MustOverride ReadOnly Property Name As String
        Public Sub AddItem(ByVal progID As String)
            Items.Add(progID)
        End Sub
    End Class

    ''' <summary>A tool whose properties come from its m_ fields and whose handlers it overrides.</summary>
    Public MustInherit Class BaseTool
        Implements SystemUI.ICommand, SystemUI.ITool
        Protected m_category, m_caption, m_message, m_toolTip, m_name As String
        Protected m_bitmap As Drawing.Bitmap
        Protected m_cursor As Cursor
        Protected m_enabled As Boolean = True

        Public MustOverride Sub OnCreate(ByVal hook As Object) Implements SystemUI.ICommand.OnCreate
        Public Overridable Sub OnClick() Implements SystemUI.ICommand.OnClick
        End Sub
        Public Overridable Sub OnMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer) Implements SystemUI.ITool.OnMouseDown
        End Sub
        Public Overridable Sub OnMouseMove(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer) Implements SystemUI.ITool.OnMouseMove
        End Sub
        Public Overridable Sub OnMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer) Implements SystemUI.ITool.OnMouseUp
        End Sub

        Public ReadOnly Property Enabled As Boolean Implements SystemUI.ICommand.Enabled
            Get
                Return m_enabled
            End Get
        End Property
        Public ReadOnly Property Caption As String Implements SystemUI.ICommand.Caption
            Get
                Return m_caption
            End Get
        End Property
        Public ReadOnly Property Category As String Implements SystemUI.ICommand.Category
            Get
                Return m_category
            End Get
        End Property
        Public ReadOnly Property Message As String Implements SystemUI.ICommand.Message
            Get
                Return m_message
            End Get
        End Property
        Public ReadOnly Property Tooltip As String Implements SystemUI.ICommand.Tooltip
            Get
                Return m_toolTip
            End Get
        End Property
        Public ReadOnly Property Name As String Implements SystemUI.ICommand.Name
            Get
                Return m_name
            End Get
        End Property
        ''' <summary>
        ''' These five give fixed defaults: Bitmap and Cursor are 0 whatever m_bitmap and m_cursor
        ''' hold, and Checked is always False, whereas the real BaseTool returns handles for its
        ''' bitmap and cursor and its checked state.
        ''' </summary>
        Private ReadOnly Property Bitmap As Integer Implements SystemUI.ICommand.Bitmap
        Private ReadOnly Property Cursor As Integer Implements SystemUI.ITool.Cursor
        Private ReadOnly Property Checked As Boolean Implements SystemUI.ICommand.Checked
        Private ReadOnly Property HelpFile As String Implements SystemUI.ICommand.HelpFile
        Private ReadOnly Property HelpContextID As Integer Implements SystemUI.ICommand.HelpContextID
        Private Sub OnDblClick() Implements SystemUI.ITool.OnDblClick
        End Sub
        Private Sub OnKeyDown(ByVal keyCode As Integer, ByVal Shift As Integer) Implements SystemUI.ITool.OnKeyDown
        End Sub
        Private Sub OnKeyUp(ByVal keyCode As Integer, ByVal Shift As Integer) Implements SystemUI.ITool.OnKeyUp
        End Sub
        Private Function OnContextMenu(ByVal X As Integer, ByVal Y As Integer) As Boolean Implements SystemUI.ITool.OnContextMenu
            Return False
        End Function
        Private Sub Refresh(ByVal hDC As Integer) Implements SystemUI.ITool.Refresh
        End Sub
        Private Function Deactivate() As Boolean Implements SystemUI.ITool.Deactivate
            Return True
        End Function
    End Class
End Namespace

Namespace ESRI.ArcGIS.ADF.CATIDs

    ''' <summary>A component category: Register records a class's registry key, Unregister drops it.</summary>
    Public Class ComponentCategory(Of T)
        Public Shared ReadOnly Keys As New List(Of String)
        ''' <summary>
        ''' Keys are kept in memory for this process only; the real categories write the registry
        ''' key so that ArcMap finds the class.
        ''' </summary>
        Public Shared Sub Register(ByVal regKey As String)
            If Not Keys.Contains(regKey) Then Keys.Add(regKey)
        End Sub
        Public Shared Sub Unregister(ByVal regKey As String)
            Keys.Remove(regKey)
        End Sub
    End Class

    ''' <summary>ArcMap's command bars.</summary>
    Public NotInheritable Class MxCommandBars
        Inherits ComponentCategory(Of MxCommandBars)
    End Class

    ''' <summary>ArcMap's commands.</summary>
    Public NotInheritable Class MxCommands
        Inherits ComponentCategory(Of MxCommands)
    End Class

    ''' <summary>The commands of the map controls.</summary>
    Public NotInheritable Class ControlsCommands
        Inherits ComponentCategory(Of ControlsCommands)
    End Class
End Namespace

Namespace ESRI.ArcGIS.Controls

    Public Interface IHookHelper
        Property Hook As Object
        ReadOnly Property ActiveView As IActiveView
    End Interface

    ''' <summary>Finds the active view of the hook it is given: an application's document's view.</summary>
    Public Class HookHelperClass
        Implements IHookHelper
        Public Property Hook As Object Implements IHookHelper.Hook
        Public ReadOnly Property ActiveView As IActiveView Implements IHookHelper.ActiveView
            Get
                ' Only an application hook gives a view; the real HookHelper also accepts map,
                ' page layout and similar controls as hooks.
                If TypeOf Hook Is IApplication Then Return CType(CType(Hook, IApplication).Document, IMxDocument).ActiveView
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
