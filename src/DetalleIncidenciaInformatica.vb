' Records how an IT incident was resolved and emails the result to the person who reported it. On
' load, the form shows the text held in tEXcOPTexto. Clicking PictureBox4NUGSH runs three steps on
' one shared connection: it writes the resolution to the NOTASDPTO row whose id is tEXcOP, reads
' that row back, then looks up the reporter's address in EMPLEADO. It then sends an HTML mail and
' closes the form. Each step that fails shows a message and stops before the next, so the saved
' resolution stays even when no mail is sent.
Imports System.Data.SqlClient
Imports System.Net.Mail
Public Class DetalleIncidenciaInformatica

    ''' <summary>
    ''' One connection per form instance, shared by all three commands. SqlDataAdapter.Fill opens a
    ''' closed connection and closes it again after, so no step here opens it explicitly.
    ''' </summary>
    Friend ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    Private Sub DetalleIncidenciaInformatica_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        TextBox1.Text = tEXcOPTexto

    End Sub

    Private Sub PictureBox4NUGSH_Click(sender As Object, e As EventArgs) Handles PictureBox4NUGSH.Click
        ' Only an exactly empty box is stopped here. Text made of spaces passes and is stored
        ' trimmed, through Trim below.
        If TextBox1.Text = "" Then MsgBox("Falta poner la resolución de la incidencia") : Exit Sub

        Dim sqlQueryY As SqlCommand = New SqlCommand("UPDATE NOTASDPTO
                                            SET RESOLUCION = @RESOLUCION
                                            FROM [NOTASDPTO] 
                                            where id = @ID ", ConexionPrivavia)
        sqlQueryY.Parameters.AddWithValue("@RESOLUCION", Trim(TextBox1.Text))
        ' tEXcOP identifies the note row for both the update and the read-back.
        sqlQueryY.Parameters.AddWithValue("@ID", tEXcOP)
        Dim sqlAdapter As SqlDataAdapter = New SqlDataAdapter(sqlQueryY)
        Dim sqlData As DataTable = New DataTable()


        Try
            ' Fill is what runs the UPDATE here. A failure shows a message and stops before the
            ' read-back and the mail.
            sqlAdapter.Fill(sqlData)


        Catch ex As Exception
            MsgBox("Error al guardar la resolución")
            Exit Sub
        End Try




        ' The row is read back after the update, so the mail carries the stored resolution along
        ' with the original note, subject and reporter id.
        Dim sqlQueryO As SqlCommand = New SqlCommand("select RESOLUCION ,[NOTA],[IDUSUARIO],[ASUNTO]                                           
                                            FROM [NOTASDPTO] 
                                            where id = @ID ", ConexionPrivavia)
        sqlQueryO.Parameters.AddWithValue("@ID", tEXcOP)
        Dim sqlAdapterNota As SqlDataAdapter = New SqlDataAdapter(sqlQueryO)
        Dim dtNota As DataTable = New DataTable()


        Try
            sqlAdapterNota.Fill(dtNota)

        Catch ex As Exception
            MsgBox("Error al buscar datos de la nota")
            Exit Sub
        End Try
        ' A missing row means the id matched nothing. The update has already run by this point, so
        ' only the mail is skipped.
        If dtNota.Rows.Count = 0 Then MsgBox("Error al buscar datos de la nota") : Exit Sub
        Dim correoDestino
        ' Convert.ToString turns DBNull into an empty string, so null columns give blank text
        ' instead of throwing.
        Dim RESOLUCION As String = Convert.ToString(dtNota.Rows(0)("RESOLUCION"))
        Dim NOTA As String = Convert.ToString(dtNota.Rows(0)("NOTA"))
        Dim ASUNTO As String = Convert.ToString(dtNota.Rows(0)("ASUNTO"))
        Dim IDUSUARIO As String = Convert.ToString(dtNota.Rows(0)("IDUSUARIO"))


        Dim sqlQueryA As SqlCommand = New SqlCommand("select correo                                            
                                            FROM [EMPLEADO] 
                                            where id = @ID ", ConexionPrivavia)
        ' The reporter id is passed as text taken from the note row and matched against
        ' EMPLEADO.id.
        sqlQueryA.Parameters.AddWithValue("@ID", IDUSUARIO)
        Dim sqlAdapterCorreo As SqlDataAdapter = New SqlDataAdapter(sqlQueryA)
        Dim dtCorreo As DataTable = New DataTable()


        ' A failure here shows a message but does not exit. The table stays empty, and the Rows(0)
        ' read below catches that case and stops.
        Try
            sqlAdapterCorreo.Fill(dtCorreo)
            ConexionPrivavia.Close()
        Catch ex As Exception
            MsgBox("Error al buscar el correo del usuario")

        End Try

        Try
            ' If no employee row matched, Rows(0) throws and the handler exits without mailing;
            ' so does an employee with no address. The resolution is already saved by then.
            correoDestino = Convert.ToString(dtCorreo.Rows(0)("correo"))
        Catch ex As Exception
            MsgBox("Error al buscar el correo del usuario. avisale de otra manera y añade el correo en empleados")
            Exit Sub
        End Try
        ' Catches an employee row whose address is null or blank. For example, a null correo
        ' becomes an empty string through Convert.ToString and lands here.
        If correoDestino = "" Then MsgBox("Error al buscar el correo del usuario. avisale de otra manera y añade el correo en empleados") : Exit Sub

        '#######CONFIGURACION##########
        Dim privaviaFaldon As String = "http://www.gruposherco.example/wp-content/uploads/2022/01/faldon2022.jpg"
        Dim ok As String = "http://www.gruposherco.example/wp-content/uploads/2019/12/OK.png"
        Dim cancelar As String = "http://www.gruposherco.example/wp-content/uploads/2019/12/cancelar.png"
        Dim anchofaldon As String = "600"
        Dim altofaldon As String = "75"
        Dim anchoOKCAncelar As String = "600"
        Dim altoOKCAncelar As String = "150"
        Dim target As String = "_blank"
        Dim correopoliticaDproteccion As String = "http://www.shercott.example/politica-de-privacidad/"
        Dim tamañoletra As String = ""
        Dim negrita As String = ""
        Dim enter As String = ""
        Dim correos As String = ""

        ' Port, host and password come from My.Settings, and the connection uses SSL. The sender
        ' account is also blind-copied below, so it keeps a copy of every notice.
        Dim SmtpServer As New SmtpClient()
        Dim correo As New MailMessage()
        Dim adjunto As Attachment

        With SmtpServer
            .Port = My.Settings.SmtpPort
            .Host = My.Settings.MailGrupo
            .Credentials = New System.Net.NetworkCredential("cuenta.envio@gruposherco.example", My.Settings.ClaveCorreoGrupo)
            .EnableSsl = True
        End With
        With correo
            .From = New MailAddress("informatica@gruposherco.example")
            .To.Add(correoDestino)
            .Bcc.Add("cuenta.envio@gruposherco.example")
            .Subject = "Cerrada incidencia informatica"
            ' Subject, note and resolution are HTML-encoded because the body is sent as HTML. This
            ' makes any markup typed by users show as plain text instead of being rendered.
            .Body = "<strong>CERRADA INCIDENCIA INFORMATICA: " & System.Net.WebUtility.HtmlEncode(ASUNTO) & "<br/><br/> 
            La incidencia: " & System.Net.WebUtility.HtmlEncode(NOTA) & "<br/><br/>Con la siguiente resolución: " & System.Net.WebUtility.HtmlEncode(RESOLUCION) & "<br/>"
            ' Appends the version stamp from VERSIONsgt, the banner image and the fixed
            ' confidentiality and data-protection notice to the body.
            .Body = .Body & "<br/>Gestionado automáticamente por Privavia-Gestión " & VERSIONsgt & "<br/>Correo enviado automáticamente<br/><font size=" & tamañoletra & "><font face="" Verdana, Arial, Helvetica, sans-serif""<font color="" Teal""><font style="" font-style:italic""<br/><img src=" & privaviaFaldon & " height=" & altoOKCAncelar & " width=" & anchoOKCAncelar & "/><br/>AVISO<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje.<br/><br/>PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@gruposherco.example</strong>"
            .IsBodyHtml = True
            If .Body = "" Then MsgBox("No encuentro ninguna resolucion, vuele a poner la resolucion") : Exit Sub
            .IsBodyHtml = True
            .Priority = MailPriority.Normal
        End With
        '#######FIN DE CONFIGURACION##########


        Try
            ' A send failure only shows the exception message. Execution then goes on to close the
            ' form, and the saved resolution is not rolled back.
            SmtpServer.Send(correo)
            MessageBox.Show("Su mensaje de correo ha sido enviado.", "Correo enviado", MessageBoxButtons.OK)

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error al enviar correo", MessageBoxButtons.OK)


        End Try


        ' Closing an already closed SqlConnection has no effect, so this is harmless after the
        ' Close in the lookup step or after Fill has closed it.
        ConexionPrivavia.Close()
        ' The form closes after any send attempt, whether it succeeded or failed. The early exits
        ' above keep it open so the user can retry.
        Me.Close()
    End Sub

    Private Sub Label15_Click(sender As Object, e As EventArgs) Handles Label15.Click

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub




End Class
