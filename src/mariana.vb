''' <summary>
''' Starts Timer1 when the form loads, then closes the form on its first tick.
''' </summary>
Public Class mariana
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub
    Private Sub mariana_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Timer1.Start()

    End Sub
End Class
