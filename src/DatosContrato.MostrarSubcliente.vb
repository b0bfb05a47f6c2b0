' Handles a click on PictureBox7DC by switching the form into its subclient view: it hides the
' other picture boxes except PictureBox1DC, shows the subclient text boxes, labels and
' ComboBox3DC, and then shows extra company-specific fields based on the shared values held in
' AsignacionVariables.
Partial Public Class DatosContrato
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

        'ESPECÍFICAS POR EMPRESA
        If AsignacionVariables.valorEmpresaDC <> "1" Or (AsignacionVariables.valorEmpresaDC = "1" And (AsignacionVariables.CliDC = "520" Or AsignacionVariables.CliDC = "199" Or AsignacionVariables.CliDC = "402" Or AsignacionVariables.CliDC = "268" Or AsignacionVariables.CliDC = "269" Or AsignacionVariables.CliDC = "1000" Or AsignacionVariables.CliDC = "1001") Or (AsignacionVariables.CliDC = "268" And AsignacionVariables.valorCentroVPP = 3) Or (AsignacionVariables.CliDC = "1" And AsignacionVariables.valorCentroVPP = 8) Or (AsignacionVariables.CliDC = "1" And AsignacionVariables.valorCentroVPP = 46) Or (AsignacionVariables.CliDC = "1" And AsignacionVariables.valorCentroVPP = 48)) Then
            ' Shown when the company isn't "1", or when it is "1" and the client is in the list or
            ' matches a client-and-centre pair. For example, client "1" with centre 8 shows these
            ' controls, but centre 9 doesn't. Nothing here hides them, so otherwise they keep
            ' their earlier visibility.
            Label8.Visible = True
            ComboBox1DC.Visible = True
        End If
        ' Both branches set these two controls, so their visibility never depends on an earlier
        ' state.
        If AsignacionVariables.valorEmpresaDC = "3" Then
            ComboBox2DC.Visible = True
            Label23.Visible = True
        Else
            ComboBox2DC.Visible = False
            Label23.Visible = False
        End If
    End Sub
End Class
