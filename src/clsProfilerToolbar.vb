' Defines the toolbar that ArcMap shows for the profiler commands, registered only in the
' MxCommandBars category. The constructor adds each command by ProgID string, and the order of the
' AddItem calls fixes the order of the buttons. Each string must match the ProgId of a registered
' COM command; for example, clsPT2Matlab90_NET.clsPT2Matlab90 matches the attribute on
' clsPT2Matlab90. Caption and Name both return "Profiler Toolbar".
Option Explicit On 
Imports System.Runtime.InteropServices
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.SystemUI
Imports ESRI.ArcGIS.ADF.BaseClasses
Imports ESRI.ArcGIS.ArcMapUI

'***************************************************************
'Main ToolBar Function
'***************************************************************
<ComClass("a5014ea7-9146-40ad-a716-bc6f0f2dce2c", "e154a5b2-4200-4ef9-8c91-ea2d658ac9d4", "bf6f1a01-702a-40c1-929c-eb24c398362c")> _
<ProgId("Profiler1.Profiler Toolbar")> _
Public NotInheritable Class clsProfilerToolbar

    Inherits BaseToolbar

#Region "COMRegistration Function(s)"
    ''' <summary>
    ''' These constants repeat the ComClass attribute's GUIDs, so the values exposed to code match
    ''' what COM registers.
    ''' </summary>
    Public Const ClassId As String = "a5014ea7-9146-40ad-a716-bc6f0f2dce2c"
    Public Const InterfaceId As String = "e154a5b2-4200-4ef9-8c91-ea2d658ac9d4"
    Public Const EventsId As String = "bf6f1a01-702a-40c1-929c-eb24c398362c"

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
        Dim sKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ' The class is registered only as an MxCommandBar, so ArcMap lists it as a toolbar, unlike
        ' the tool classes, which register as commands.
        ESRI.ArcGIS.ADF.CATIDs.MxCommandBars.Register(sKey)

    End Sub
    Private Shared Sub ArcGISCategoryUnregistration(ByVal registerType As Type)
        Dim sKey As String = String.Format("HKEY_CLASSES_ROOT\CLSID\{{{0}}}", registerType.GUID)
        ESRI.ArcGIS.ADF.CATIDs.MxCommandBars.Unregister(sKey)

    End Sub

#End Region

    Public Sub New()
        MyBase.New()

        'Commands
        MyBase.AddItem("clsParameters90_NET.clsParameters90")
        ' Me.AddItem and MyBase.AddItem reach the same inherited method, because this class does
        ' not override it.
        Me.AddItem("clsPT2Matlab90_NET.clsPT2Matlab90")
        ' Each entry is resolved by ProgID, so renaming a command's ProgId attribute requires
        ' updating its string here.
        MyBase.AddItem("clsBatchStreams_NET.clsBatchStreams")
        MyBase.AddItem("clsBatchKnicks2_NET.clsBatchKnicks2")
        MyBase.AddItem("clsNewReferenceConcavity2_NET.clsNewReferenceConcavity2")
        MyBase.AddItem("clsAddBatchKSStream_NET.clsAddBatchKSStream")
        MyBase.AddItem("clsHelpPage_NET.clsHelpPage")

    End Sub

    ''' <summary>
    ''' The host shows this text as the toolbar's title.
    ''' </summary>
    Public Overrides ReadOnly Property Caption() As String
        Get
            Caption = "Profiler Toolbar"
        End Get
    End Property


    ''' <summary>
    ''' Name returns the same text as Caption.
    ''' </summary>
    Public Overrides ReadOnly Property Name() As String
        Get
            Name = "Profiler Toolbar"
        End Get
    End Property

End Class
