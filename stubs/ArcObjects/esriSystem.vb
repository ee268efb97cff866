' Stand-in for ArcObjects' ESRI.ArcGIS.esriSystem: arrays, UIDs, names and the progress and cancel interfaces.
Namespace ESRI.ArcGIS.esriSystem

    Public Interface IArray
        ReadOnly Property Count As Integer
        ReadOnly Property Element(ByVal index As Integer) As Object
        Sub Add(ByVal unk As Object)
    End Interface

    Public Interface IVariantArray
        ReadOnly Property Count As Integer
        ReadOnly Property Element(ByVal index As Integer) As Object
        Sub Add(ByVal element As Object)
    End Interface

    ''' <summary>
    ''' Unlike ArcObjects' Array and VarArray, whose interfaces also have Insert, Remove and
    ''' RemoveAll, this stub can only add to the end, count and read by index.
    ''' </summary>
    Public Class Array
        Implements IArray, IVariantArray
        Private ReadOnly Items As New List(Of Object)
        Public ReadOnly Property Count As Integer Implements IArray.Count, IVariantArray.Count
            Get
                Return Items.Count
            End Get
        End Property
        Public ReadOnly Property Element(ByVal index As Integer) As Object Implements IArray.Element, IVariantArray.Element
            Get
                Return Items(index)
            End Get
        End Property
        Public Sub Add(ByVal item As Object) Implements IArray.Add, IVariantArray.Add
            Items.Add(item)
        End Sub
    End Class

    Public Class VarArrayClass
        Inherits Array
    End Class

    Public Class VarArray
        Inherits Array
    End Class

    Public Class UID
        Public Property Value As Object
    End Class

    ''' <summary>A name object: Open gives the object it names.</summary>
    Public Interface IName
        Function Open() As Object
    End Interface

    Public Interface IStepProgressor
        Property MinRange As Integer
        Property MaxRange As Integer
        Sub [Step]()
    End Interface

    Public Interface ITrackCancel
        Function [Continue]() As Boolean
    End Interface
End Namespace
