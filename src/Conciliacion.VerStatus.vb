' Clicking PictureBox3 on this form calls DetalleStatus.Show().
Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        DetalleStatus.Show()
    End Sub
End Class
