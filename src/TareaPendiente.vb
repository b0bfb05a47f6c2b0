''' <summary>
''' Shows the shared pending-task count with singular or plural wording, and resets that count to
''' zero when its button closes the form.
''' </summary>
Public Class TareaPendiente
    Private Sub TareaPendiente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If laspendientes = 1 Then
            Labeltp1.Text = "Hay " & laspendientes & " tarea pendiente"
        Else
            Labeltp1.Text = "Hay " & laspendientes & " tareas pendientes"
        End If
    End Sub

    Private Sub Buttonagact_Click(sender As Object, e As EventArgs) Handles Buttonagact.Click
        laspendientes = 0
        Close()
    End Sub
End Class
