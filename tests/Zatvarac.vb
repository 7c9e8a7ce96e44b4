Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the dialogs that a job opens while the test waits on it: each message box is closed
''' and its text kept in Poruke; any other dialog is handed once to Odgovor.
''' </summary>
Public Class Zatvarac
    Implements IDisposable

    Public ReadOnly Poruke As New List(Of String)
    Private ReadOnly Odgovor As Action(Of Form)
    Private Odgovoreno As Form
    Private WithEvents Sat As New Timer With {.Interval = 100}

    Public Sub New(Optional ByVal odgovor As Action(Of Form) = Nothing)
        Me.Odgovor = odgovor
        Sat.Start()
    End Sub

    Private Sub Sat_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Sat.Tick
        Dim forme = Application.OpenForms
        If forme.Count = 0 Then Exit Sub
        Dim gornja As Form = forme(forme.Count - 1)
        If Not gornja.Modal OrElse gornja Is Odgovoreno Then Exit Sub
        If TypeName(gornja) = "MessageBoxForm" Then
            Poruke.Add(gornja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(gornja))
            gornja.Close()
        ElseIf Odgovor IsNot Nothing Then
            ' Posted, so that a dialog the answer opens runs in a loop of its own, not inside this tick.
            Odgovoreno = gornja
            gornja.BeginInvoke(Odgovor, gornja)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sat.Dispose()
    End Sub
End Class
