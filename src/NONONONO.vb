''' <summary>
''' On load, the label reports the item named by AsignacionVariables.TextoNO as not found or
''' invalid; the button closes the form.
''' </summary>
Public Class NONONONO

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub NONONONO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "NO SE ENCUENTRA EL " + AsignacionVariables.TextoNO + " O NO ES VALIDO"
    End Sub
End Class
