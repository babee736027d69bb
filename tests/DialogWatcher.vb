Imports System.Windows.Forms

''' <summary>
''' Answers the windows that the code under test opens: each message box (its text kept in Shown) gets
''' Answer, and a window of a type given to Handle gets that handler once.
''' </summary>
Public Class DialogWatcher
    Implements IDisposable
    Public ReadOnly Shown As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private ReadOnly Handlers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    ''' <summary>
    ''' Holds the forms already answered or passed to handlers, so that a form still open on later
    ''' ticks is not processed again; entries are never removed.
    ''' </summary>
    Private ReadOnly Handled As New HashSet(Of Form)
    ''' <summary>
    ''' A WinForms timer, so ticks run on the UI thread and only while it pumps messages, which a
    ''' modal ShowDialog loop does.
    ''' </summary>
    Private WithEvents Ticker As New Timer With {.Interval = 100}

    Public Sub New()
        Ticker.Start()
    End Sub

    Public Sub Handle(Of T As Form)(handler As Action(Of T))
        Handlers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) handler(CType(f, T))))
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso Not Handled.Contains(f)).ToList()
            ' A non-public instance field named msgbox_text marks the form as a message box; such
            ' a form is answered with Answer and never reaches the handlers.
            Dim textField = form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If textField IsNot Nothing Then
                Handled.Add(form)
                Shown.Add(CStr(textField.GetValue(form)))
                form.DialogResult = Answer
                form.Close()
                Continue For
            End If
            For Each handler In Handlers.Where(Function(h) h.Key.IsInstanceOfType(form))
                Handled.Add(form)
                Try
                    handler.Value.Invoke(form)
                Catch ex As Exception
                    Shown.Add("[handler] " & ex.Message)
                    form.Close()
                End Try
            Next
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
