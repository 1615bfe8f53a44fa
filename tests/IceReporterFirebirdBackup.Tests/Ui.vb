''' <summary>
''' Answers the modal windows that a job opens, since a modal MsgBox or dialog blocks its caller.
''' A timer on the test's thread looks at the open forms: each message box is recorded as
''' "title|text" and answered; a dialog of a type given to OnDialog, or a window of a title given
''' to OnWindow, is handed to its action once, when its ready test (if any) holds. An action
''' that waits would hold up the boxes shown beneath it, so it waits with a ready test instead.
''' </summary>
Public Class ModalWatcher
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public MessageAnswer As DialogResult = DialogResult.OK
    Private ReadOnly dialogActions As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly readyTests As New Dictionary(Of String, Func(Of Form, Boolean))
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents tmr As New Timer With {.Interval = 100}

    Public Sub New()
        tmr.Start()
    End Sub

    Public Sub OnDialog(Of T As Form)(act As Action(Of T), Optional ready As Func(Of T, Boolean) = Nothing)
        dialogActions(GetType(T).Name) = Sub(f) act(CType(f, T))
        If ready IsNot Nothing Then readyTests(GetType(T).Name) = Function(f) ready(CType(f, T))
    End Sub

    ''' <summary>For a window that is not the program's own, such as a folder dialog, by its title.</summary>
    Public Sub OnWindow(title As String, act As Action(Of Form))
        dialogActions(title) = act
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse handled.Contains(f) Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                handled.Add(f)
                Dim text = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                Messages.Add(f.Text & "|" & text)
                f.DialogResult = MessageAnswer
            ElseIf dialogActions.ContainsKey(f.GetType.Name) OrElse dialogActions.ContainsKey(f.Text) Then
                If readyTests.ContainsKey(f.GetType.Name) AndAlso Not readyTests(f.GetType.Name)(f) Then Continue For
                handled.Add(f)
                ' Run after this tick, so that the timer answers the boxes the action opens.
                Dim act = If(dialogActions.ContainsKey(f.GetType.Name), dialogActions(f.GetType.Name), dialogActions(f.Text))
                f.BeginInvoke(Sub() act(f))
            End If
        Next
    End Sub

    ''' <summary>Lets the form's own events run, e.g. after Show.</summary>
    Public Shared Sub Pump(Optional ms As Integer = 300)
        Dim until = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
