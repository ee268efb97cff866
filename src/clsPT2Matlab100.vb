' Defines a map tool that ArcGIS registers as a COM command, with the caption "Select Points" and
' a bitmap and cursor loaded from embedded resources. At registration time it files itself under
' the command categories for both standalone controls and ArcMap. When the host creates it,
' OnCreate wraps the hook in a HookHelper and enables the tool only when that hook yields an
' active view. The click and mouse overrides have empty bodies.
Option Explicit On 

Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Carto
Imports VB = Microsoft.VisualBasic
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.SystemUI
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.Controls

<ComClass("1bb6edbf-1916-4ad5-a5fb-3b7c5e754dde", _
    "e3046eff-c435-4a13-bf46-1ee932a0e6d3", _
    "b3310bbf-3cf3-4c63-84cc-2c5f3819075c")> _
<ProgId("Profiler1.Tool1")> _
Public NotInheritable Class clsPT2Matlab100
    Inherits ESRI.ArcGIS.ADF.BaseClasses.BaseTool

#Region "COM GUIDs"
    ''' <summary>
    ''' The three GUID constants repeat the values in the ComClass attribute, so the class,
    ''' interface and events IDs exposed to COM and to code stay the same.
    ''' </summary>
    Public Const ClassId As String = "1bb6edbf-1916-4ad5-a5fb-3b7c5e754dde"
    Public Const InterfaceId As String = "e3046eff-c435-4a13-bf46-1ee932a0e6d3"
    Public Const EventsId As String = "b3310bbf-3cf3-4c63-84cc-2c5f3819075c"
#End Region

#Region "Component Category Registration"
    ''' <summary>
    ''' The COM registration step calls this, and it delegates to the category helper so ArcGIS
    ''' lists the class among its commands.
    ''' </summary>
    <ComRegisterFunction(), ComVisibleAttribute(False)> _
    Public Shared Sub RegisterFunction(ByVal registerType As Type)
        'Required for ArcGIS Component Category Registrar support
        ArcGISCategoryRegistration(registerType)

        'Add any COM registration code after the ArcGISCategoryRegistration() call
    End Sub

    <ComUnregisterFunction(), ComVisibleAttribute(False)> _
    Public Shared Sub UnregisterFunction(ByVal registerType As Type)
        'Required for ArcGIS Component Category Registrar support
        ArcGISCategoryUnregistration(registerType)

        'Add any COM unregistration code after the ArcGISCategoryUnregistration() call

    End Sub

    Private Shared Sub ArcGISCategoryRegistration(ByVal registerType As Type)
        ' The doubled braces escape to literal braces, so the key reads
        ' HKEY_CLASSES_ROOT\CLSID\{guid}, the form the category registrar takes.
        Dim sKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ' Registering under both ControlsCommands and MxCommands offers the tool to standalone map
        ' controls as well as to ArcMap.
        ESRI.ArcGIS.ADF.CATIDs.ControlsCommands.Register(sKey)
        ESRI.ArcGIS.ADF.CATIDs.MxCommands.Register(sKey)

    End Sub
    Private Shared Sub ArcGISCategoryUnregistration(ByVal registerType As Type)
        Dim sKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ' Unregistration removes the same two categories that registration added, in the same
        ' order.
        ESRI.ArcGIS.ADF.CATIDs.ControlsCommands.Unregister(sKey)
        ESRI.ArcGIS.ADF.CATIDs.MxCommands.Unregister(sKey)

    End Sub

#End Region

    ''' <summary>
    ''' This stays Nothing until OnCreate runs, and is reset to Nothing when the hook has no active
    ''' view. Its state decides m_enabled.
    ''' </summary>
    Private m_hookHelper As IHookHelper

    Public Sub New()
        MyBase.New()
        m_category = ""
        m_caption = "Select Points"
        m_message = "This should work in ArcMap/MapControl/PageLayoutControl"
        m_toolTip = ""
        m_name = ""
        Try
            Dim bmpFileName As String
            ' Resource names come from the runtime type name, so they resolve to
            ' clsPT2Matlab100.bmp and clsPT2Matlab100.cur, looked up as resources scoped to this
            ' type.
            bmpFileName = Me.GetType.Name & ".bmp"
            Dim curFileName As String
            curFileName = Me.GetType.Name & ".cur"
            m_bitmap = New Bitmap(Me.GetType, bmpFileName)
            m_cursor = New System.Windows.Forms.Cursor(Me.GetType, curFileName)
        Catch ex As System.Exception
            ' A missing resource only writes a trace line and the tool is still created. If the
            ' bitmap fails, the cursor load is skipped as well, because it comes after it in the
            ' same Try.
            System.Diagnostics.Trace.WriteLine(ex.Message, "Invalid Bitmap")
        End Try
    End Sub

    Public Overrides Sub OnCreate(ByVal hook As Object)
        ' The helper is created once and reused if the host calls OnCreate again.
        If m_hookHelper Is Nothing Then
            m_hookHelper = New HookHelperClass
        End If

        ' With a null hook, m_enabled keeps whatever value the base class gave it.
        If Not hook Is Nothing Then
            Try
                m_hookHelper.Hook = hook
                ' A hook that sets without error but gives no active view is treated the same as
                ' one that throws.
                If m_hookHelper.ActiveView Is Nothing Then
                    m_hookHelper = Nothing
                End If
            Catch ex As System.Exception
                m_hookHelper = Nothing
            End Try

            If m_hookHelper Is Nothing Then
                MyBase.m_enabled = False
            Else
                MyBase.m_enabled = True
            End If
        End If

    End Sub

    Public Overrides Sub OnClick()
    End Sub

    Public Overrides Sub OnMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
    End Sub

    Public Overrides Sub OnMouseMove(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
    End Sub

    Public Overrides Sub OnMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Integer, ByVal Y As Integer)
    End Sub
End Class
