''' <summary>
''' Shows a warning that the worker in AsignacionVariables.NoNONotrabajador has an overlapping
''' presence, and closes when PictureBox8DC is clicked.
''' </summary>
Public Class NONONORES
    Private Sub NONONORES_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Trim drops surrounding spaces from the stored worker value, and vbLf moves the warning
        ' onto a second line.
        Label1.Text = "El trabajador " & Trim(AsignacionVariables.NoNONotrabajador) & vbLf & " tiene una presencia solapada (revisa el horario)"

    End Sub

    Private Sub PictureBox8DC_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox8DC.Click
        Me.Close()
    End Sub
End Class
