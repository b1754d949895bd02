''' <summary>
''' Test helper: answers, in order, the modal dialogs that the code under test opens on the test's thread.
''' Each answer is the caption or the name of the button to press (a message box's "Yes", "No", "OK" or a
''' form's "Yes_Button"), or an Action(Of Form) for any other dialog. Without an answer left it presses "OK",
''' the error dialog's "Yes_Button" (go on) or "No", else closes the dialog. The texts seen (message box text, or form name) are kept in order.
''' </summary>
Public NotInheritable Class Dialoghi
    Implements IDisposable

    Public ReadOnly Messaggi As New List(Of String)
    Private ReadOnly Risposte As New Queue(Of Object)
    Private ReadOnly Gestiti As New HashSet(Of Form)
    Private WithEvents Orologio As New Timer With {.Interval = 100}

    Public Sub New(ParamArray risposte() As Object)
        For Each r In risposte
            Me.Risposte.Enqueue(r)
        Next
        Orologio.Start()
    End Sub

    Private Sub Orologio_Tick(sender As Object, e As EventArgs) Handles Orologio.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Gestiti.Contains(f) Then Continue For
            Gestiti.Add(f)
            Dim testo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messaggi.Add(If(testo Is Nothing, f.Name, CStr(testo.GetValue(f))))
            Dim r As Object = If(Risposte.Count > 0, Risposte.Dequeue(), Nothing)
            Dim azione = TryCast(r, Action(Of Form))
            If azione IsNot Nothing Then
                azione(f)
                Continue For
            End If
            Dim b = Bottone(f, CStr(r))
            If r Is Nothing AndAlso b Is Nothing Then b = If(Bottone(f, "OK"), If(Bottone(f, "Yes_Button"), Bottone(f, "No")))
            If b IsNot Nothing Then b.PerformClick() Else f.Close()
        Next
    End Sub

    Private Shared Function Bottone(c As Control, nome As String) As Button
        For Each figlio As Control In c.Controls
            If TypeOf figlio Is Button AndAlso (figlio.Name = nome OrElse figlio.Text.Replace("&", "") = nome) Then Return DirectCast(figlio, Button)
            Dim trovato = Bottone(figlio, nome)
            If trovato IsNot Nothing Then Return trovato
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Orologio.Dispose()
    End Sub
End Class
