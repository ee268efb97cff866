Imports System.Reflection

''' <summary>
''' Answers the modal windows a job opens. A WinForms timer, running in the dialog's own message loop,
''' hands each window that has become visible to the test's handler and records its title and text.
''' The handler's clicks are posted, so they run in the dialog's loop and not inside the timer.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Timer As New Timer With {.Interval = 20}
    Private Visible As New HashSet(Of Form)

    Public Sub New(ByVal handler As Action(Of Form))
        AddHandler Timer.Tick, Sub()
                                   Dim shown = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
                                   For Each form In shown.Where(Function(f) Not Visible.Contains(f))
                                       Seen.Add(form.Text & ": " & MessageText(form))
                                       If IsMessageBox(form) Then
                                           form.BeginInvoke(New Action(AddressOf form.Close))
                                       Else
                                           handler(form)
                                       End If
                                   Next
                                   Visible = New HashSet(Of Form)(shown)
                               End Sub
        Timer.Start()
    End Sub

    Public Shared Sub Click(ByVal button As Button)
        button.BeginInvoke(New Action(AddressOf button.PerformClick))
    End Sub

    Public Shared Sub Close(ByVal form As Form)
        form.BeginInvoke(New Action(AddressOf form.Close))
    End Sub

    Private Shared Function IsMessageBox(ByVal form As Form) As Boolean
        Return form.GetType().Name = "MessageBoxForm"
    End Function

    ''' <summary>A message box's prompt, which Mono keeps in a field of its form.</summary>
    Private Shared Function MessageText(ByVal form As Form) As String
        Dim field = form.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, "", CStr(field.GetValue(form)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer.Dispose()
    End Sub
End Class
