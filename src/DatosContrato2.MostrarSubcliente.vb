' Reveals the subclient input fields in place of the picture-box buttons, adding combo boxes
' chosen by valorEmpresa and Cli.
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7DC.Click

        PictureBox1DC.Visible = True
        PictureBox3DC.Visible = False
        PictureBox4DC.Visible = False
        PictureBox5DC.Visible = False
        PictureBox7DC.Visible = False

        TextBox11DC.Visible = True
        TextBox8DC.Visible = True
        Label17.Visible = True
        Label13.Visible = True
        Label16.Visible = True
        ComboBox3DC.Visible = True

        ' And binds tighter than Or: any company but "1" shows ComboBox1DC, company "1" only with
        ' a listed Cli; lacking Else, other cases keep prior visibility.
        If valorEmpresa <> "1" Or valorEmpresa = "1" And (Cli = "520" Or Cli = "199" Or Cli = "402" Or Cli = "268" Or Cli = "269" Or Cli = "1000" Or Cli = "1001") Then
            Label8.Visible = True
            ComboBox1DC.Visible = True

        End If

        ' Unlike ComboBox1DC, this pair is hidden explicitly otherwise.
        If valorEmpresa = "3" Then
            ComboBox2DC.Visible = True
            Label23.Visible = True
        Else
            ComboBox2DC.Visible = False
            Label23.Visible = False
        End If

    End Sub


End Class
