Imports System.Reflection

''' <summary>
''' Answers the modal windows a job opens. A WinForms timer, running in the dialog's own message loop,
''' hands each window that has become visible to the test's handler and records its title and text.
''' The handler is posted, so it and what it opens run in the dialog's loop and not inside the timer.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Timer As New Timer With {.Interval = 20}
    Private Visible As New HashSet(Of Form)
    Private ReadOnly Since As New Dictionary(Of Form, Date)

    Public Sub New(ByVal handler As Action(Of Form))
        AddHandler Timer.Tick, Sub()
                                   Dim shown = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
                                   ' while a message box is open, the forms beneath it wait
                                   Dim boxes = shown.Where(AddressOf IsMessageBox).ToList()
                                   For Each form In If(boxes.Count > 0, boxes, shown).Where(Function(f) Not Visible.Contains(f))
                                       Seen.Add(form.Text & ": " & MessageText(form))
                                       Since(form) = Date.Now
                                       If IsMessageBox(form) Then Close(form) Else form.BeginInvoke(handler, form)
                                   Next
                                   Visible = New HashSet(Of Form)(If(boxes.Count > 0, Visible.Intersect(shown).Union(boxes), shown))
                                   ' a window the handler left open fails the test instead of blocking it
                                   For Each form In Visible.Where(Function(f) Date.Now - Since(f) > TimeSpan.FromSeconds(15))
                                       Seen.Add("Left open: " & form.Text)
                                       Since(form) = Date.MaxValue.AddDays(-1)
                                       Close(form)
                                   Next
                               End Sub
        Timer.Start()
    End Sub

    Private Shared Sub Close(ByVal form As Form)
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
