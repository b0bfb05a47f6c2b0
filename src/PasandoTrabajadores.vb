''' <summary>
''' Form whose only action is closing itself when Button1 is clicked.
''' </summary>
Public Class PasandoTrabajadores

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
