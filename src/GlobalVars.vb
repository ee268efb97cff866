' Holds program-wide state as Shared fields of one class, so every caller reads and writes the
' same values without creating an instance.
Option Strict Off
Option Explicit On

Public Class GlobalVars
    Public Shared theAppReference As ESRI.ArcGIS.Framework.IApplication

    Public Shared theTempFolder As String
    Public Shared theArcMapFolder As String
    Public Shared ArcmapFolder As String

    ''' <summary>
    ''' Numeric settings are kept as String, so callers must convert them before doing arithmetic.
    ''' </summary>
    Public Shared theCellsize As String
    Public Shared theMoverNset As String
    Public Shared theStartingStreamNumber As String
    Public Shared theStreamNumber As String
    Public Shared theDEM As String

    Public Shared QuestionSentToMatlab As Boolean
    Public Shared QuestionParametersSet As Boolean


    Public Shared LikelyDem As String
    Public Shared IsExpert As Boolean

    ''' <summary>
    ''' Typed as Object, so with Option Strict Off their members bind late, at run time.
    ''' </summary>
    Public Shared theFS As Object
    Public Shared theFile As Object
    Public Shared theProjectFile As Object
    Public Shared StreamName As String

    Public Shared Layers As Boolean
    Public Shared SavedSettings As Boolean

    Public Shared PickedPoint As ESRI.ArcGIS.Geometry.IPoint
    ''' <summary>
    ''' Short limits these row and column values to the range -32768 to 32767.
    ''' </summary>
    Public Shared theRowFromPoint As Short
    Public Shared theColFromPoint As Short

    Public Shared formParameterFrm As ParameterFrm
    Public Shared formSelectKnicksForm As SelectKnicksForm
    Public Shared formPickingPtFrm As PickingPtFrm
    Public Shared formInputParamFrm As InputParamFrm
    Public Shared formNewRefForm As NewRefForm
    Public Shared formBatchKSForm As BatchKSForm
    Public Shared formSelectStreamsForm As SelectStreamsForm

    Public Shared NewRefFolder As String
    Public Shared NewRefShapefile As String
    Public Shared NewRefConcavity As Double

    Public Shared formfrmResources As frmResources

    Public Shared PossibleDEM As Boolean

    ''' <summary>
    ''' Created once when the class is first used, every caller shares this one array, so its
    ''' contents persist between uses.
    ''' </summary>
    Public Shared appendArgs As ESRI.ArcGIS.esriSystem.IVariantArray = New ESRI.ArcGIS.esriSystem.VarArrayClass
End Class
