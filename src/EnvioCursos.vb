' Clicking the button fills the form fields with fixed student data and passes them to
' Mandacurso1. Mandacurso1 builds a GET URL on the configured web server's enrol.php with the
' settings token and sends it, showing any failure in a message box.
Imports System.Net

Public Class EnvioCursos


    Dim usuarioDNI = "78787878S"
    Dim passFECHANAC = "01011922"
    Dim nombrecu = "Batman"
    Dim apellidocu = "Robin"
    Dim emailcu = "informatica@empresa.example"
    Dim Localidadcu = "cadiz"
    Dim Cursocu = "PRL PISOS"


    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        usuarioDNI = "78787878S"
        passFECHANAC = "01011922"
        nombrecu = "Batman"
        apellidocu = "Robin"
        emailcu = "informatica@empresa.example"
        Localidadcu = "cadiz"
        Cursocu = "PRL PISOS"
        ' Every value except the course name is trimmed.
        Mandacurso1(Trim(usuarioDNI), Trim(passFECHANAC), Trim(nombrecu), Trim(apellidocu), Trim(emailcu), Trim(Localidadcu), Cursocu)

    End Sub

    Function Mandacurso1(usuarioDNI As String, passFECHANAC As String, nombrecu As String, apellidocu As String, emailcu As String, Localidadcu As String, Cursocu As String)
        Dim BoToken As String = My.Settings.TokenCursos
        ' The token sits right after "?", ahead of the named pairs.
        Dim url As String = My.Settings.ServidorWeb & "/Moodle/enrol.php?" + BoToken + "&Usuario= " + usuarioDNI + "&Pass= " + passFECHANAC + "&Nombre= " + nombrecu + "&Apellido= " + apellidocu + "&Email= " + emailcu + "&Localidad= " + Localidadcu + "&Curso= " + Cursocu

        Dim request As HttpWebRequest = WebRequest.Create(url)
        Try
            Dim response As HttpWebResponse = request.GetResponse()
            ' The response body is never read; closing releases the connection.
            response.Close()
        Catch ex As Exception
            ' Failures stop here, so the caller gets no exception.
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A MOODLE" & vbLf & ex.Message)
        End Try

    End Function

End Class
