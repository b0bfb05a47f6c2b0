''' <summary>
''' Static legend of the company counts in MDIMenu's status bar; every text is set in
''' InitializeComponent.
''' </summary>
Public Class LeyendaEmpresas

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
