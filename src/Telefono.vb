' Shows AsignacionVariables.TELEFONO in a text box, closes on Button1, and opens a WhatsApp send
' link for that number when the picture is clicked.
Imports System.Data.OleDb


Public Class Telefono

    Dim VarNombre
    Private Sub Telefono_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TextBox1.Text = AsignacionVariables.TELEFONO
        Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

        ' The prefix 34 is put before the stored number.
        System.Diagnostics.Process.Start("https://api.whatsapp.com/send?phone=34" & AsignacionVariables.TELEFONO & "")

    End Sub
End Class
