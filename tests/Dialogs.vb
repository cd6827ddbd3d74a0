Imports System.Reflection
Imports System.Windows.Forms

' While a test runs code that shows modal windows on its own thread, this answers each message box (recording its
' text) and hands any other modal window to OnDialog. A WinForms timer on the test's thread does it, so it ticks
' inside the modal window's own message loop; between calls the test runs the loop with WaitFor.
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Public OnDialog As Action(Of Form)
    Private ReadOnly seen As New List(Of Form)
    Private WithEvents watch As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal onDialog As Action(Of Form) = Nothing)
        Me.OnDialog = onDialog
        watch.Start()
    End Sub

    Private Sub watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watch.Tick
        For Each shown As Form In Application.OpenForms.Cast(Of Form).ToList()
            If seen.Contains(shown) OrElse Not shown.Modal OrElse Not shown.Visible Then Continue For
            seen.Add(shown)
            If shown.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(shown.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(shown)))
                shown.DialogResult = Answer
            ElseIf OnDialog IsNot Nothing Then
                ' Run from the message loop, not this tick, so that a window it opens is watched in turn.
                Dim handler As Action(Of Form) = OnDialog
                shown.BeginInvoke(Sub() handler(shown))
            End If
        Next
    End Sub

    ' Runs the message loop until the condition holds or the time is up, and gives the condition.
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 10000) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse clock.ElapsedMilliseconds > milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        watch.Dispose()
    End Sub
End Class
