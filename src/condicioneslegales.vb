' Runs the legal-conditions acceptance screen: an employee must tick the acceptance box before
' continuing, and the exit button ends the whole application. On acceptance, one handler does four
' steps in order. It stores a freshly generated random 8-character password and the acceptance
' flag on the employee row, and logs the accepted text with date, employee and machine IP. It then
' emails the username and new password and shows a notice before closing. Only a failure of the
' first database update stops the sequence. A failed log or email is reported and the handler
' carries on.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Text
Imports System.Net.Mail

Public Class condicioneslegales
    ''' <summary>
    ''' Shared by both commands; SqlDataAdapter.Fill opens a closed connection and closes it again,
    ''' so no explicit Open or Close is needed.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Environment.Exit terminates the entire process with code 0, not just this form, so
        ' declining leaves the program.
        Environment.Exit(0)
    End Sub
    ''' <summary>
    ''' Each character is drawn from a cryptographic RNG over a 56-character alphabet that leaves
    ''' out I, O, l, o, 0 and 1. A longitud of 0 or less skips the loop and returns an empty string.
    ''' </summary>
    Private Shared Function GenerarPasswordTemporal(longitud As Integer) As String
        Const caracteres As String = "ABCDEFGHJKLMNPQRSTUVWXYZabcdefghijkmnpqrstuvwxyz23456789"
        Dim resultado As New StringBuilder(longitud)
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            ' Dim buffer(3) declares indices 0 to 3, giving exactly the four bytes ToUInt32 reads.
            Dim buffer(3) As Byte
            For i As Integer = 1 To longitud
                rng.GetBytes(buffer)
                Dim valor As UInteger = BitConverter.ToUInt32(buffer, 0)
                ' Mod 56 maps the 32-bit value onto an index from 0 to 55; for example 100 Mod 56
                ' = 44, which selects "w". The index is below 56, so CInt cannot overflow.
                resultado.Append(caracteres(CInt(valor Mod CUInt(caracteres.Length))))
            Next
        End Using
        Return resultado.ToString()
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Without the tick, nothing is written; the user is warned and focus returns to the
        ' checkbox.
        If CheckBox1.Checked = False Then
            MsgBox("Hay que aceptar las condiciones legales", MsgBoxStyle.Critical)
            CheckBox1.Select()
        Else
            'Quitar password temporal y pasar a definitivo
            Dim passdef As String
            ' The same value goes to the database, the email body and, if sending fails, the error
            ' dialog.
            passdef = GenerarPasswordTemporal(8)

            'Actualizamos la contraseña
            Dim comandx As New SqlCommand("update empleado set OKCONDICIONES = 'S', CambioPass = 0,Pass = @Pass  where ID = @ID ", ConexionPrivavia)
            ' Parameters carry the password and ID instead of concatenating them into the SQL
            ' text.
            comandx.Parameters.AddWithValue("@Pass", passdef)
            comandx.Parameters.AddWithValue("@ID", IDEmpleado)
            Dim adaptadorx As New SqlDataAdapter(comandx)
            Dim dtx As New DataTable
            Try
                ' Fill is used only to execute the UPDATE; it returns no rows, so dtx stays empty.
                adaptadorx.Fill(dtx)
            Catch ex As Exception
                MsgBox("Error al aceptar las condiciones" & vbNewLine & ex.Message)
                Me.Cursor = Cursors.Default
                ' Leaving here skips the log, the email and closing, so the form stays open for
                ' another attempt.
                Exit Sub
            End Try


            Dim strHostName As String
            Dim strIPAddress As String

            strHostName = System.Net.Dns.GetHostName()
            ' Takes whichever address the resolver lists first for this host, without filtering by
            ' address family.
            strIPAddress = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString()

            'INSERTAMOS EN LA TABLA TRAZAS DE INCIDENCIAS LOS DATOS FIJOS PARA SU RASTREO
            Dim comandv As New SqlCommand("INSERT INTO DETALLECONDICIONES (DCONDFECHA,DCONDTEXTO,DCONDEMPLEADO,DCONDIP) VALUES (@Fecha,@Texto,@Empleado,@IP)", ConexionPrivavia)
            ' CStr formats the current time with the machine's regional settings, so the stored
            ' text varies between computers.
            comandv.Parameters.AddWithValue("@Fecha", CStr(Date.Now))
            ' Records the trimmed text shown in RichTextBox1 as the wording the employee accepted.
            comandv.Parameters.AddWithValue("@Texto", RichTextBox1.Text.Trim)
            comandv.Parameters.AddWithValue("@Empleado", IDEmpleado)
            comandv.Parameters.AddWithValue("@IP", Trim(strIPAddress))
            Dim adaptadorv As New SqlDataAdapter(comandv)
            Dim dtv As New DataTable
            Try
                adaptadorv.Fill(dtv)
            Catch ex As Exception
                MsgBox("Error al guardar las trazas del detalle condiciones" & vbNewLine & ex.Message)
                ' No Exit Sub here: the password is already changed, so the flow continues to send
                ' it by email.
                Me.Cursor = Cursors.Default
            End Try

            'enviamos correo para notificar el cambio
            'PROGRAMA PARA ENVIAR CORREOS
            Dim DireccionEmpresa As String
            Dim Mailer As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient
            Dim MyMailMessage As System.Net.Mail.MailMessage = New System.Net.Mail.MailMessage
            DireccionEmpresa = "https://www.empresa.example/wp-content/uploads/2019/11/conreloj.png"
            Dim DireccionFaldon As String
            DireccionFaldon = "http://www.empresa.example/wp-content/uploads/2021/04/faldon2021.jpg"
            Dim ImagenOK As String
            ImagenOK = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
            Dim ImagenCancel As String
            ImagenCancel = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
            Dim Height As String
            Height = "100"
            Dim Width As String
            Width = "100"
            Dim WidthFaldon As String
            WidthFaldon = "800"
            Dim HeightFaldon As String
            HeightFaldon = "200"
            Dim Target As String
            Target = "_blank"
            Dim PoliticaPrivacidad As String
            PoliticaPrivacidad = "http://www.filial.example/politica-de-privacidad/"
            Dim Size As String
            Size = "1"
            With Mailer
                ' Port, host and mailbox password come from application settings; SSL is always
                ' enabled for the connection.
                .Port = My.Settings.SmtpPort
                .Host = My.Settings.MailEmpresa
                .Credentials = New System.Net.NetworkCredential("gestion.usuarios@empresa.example", My.Settings.ClaveCorreoGestionUsuarios)
                .EnableSsl = True
            End With

            With MyMailMessage
                .From = New Net.Mail.MailAddress("gestion.usuarios@empresa.example")
                .To.Add(Trim(CorreoUsuario))
                .Subject = "Confirmación de alta de nuevo usuario"
                ' ISO-8859-1 can represent the accented Spanish characters used in the body.
                .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
                ' The HTML body holds a header image, the access name and the new password in
                ' plain text.
                .Body = "<strong>" & "<img src= " & DireccionEmpresa & " height=" & Height & " width=" & Width & " />" & "<br/><br/>" _
                    & "Estado de la solicitud de nuevo usuario" & "<br/>" _
                    & "Usuario: " & NOMBREACCESO & "<br/>" _
                    & "Contraseña temporal: " & passdef & "<br/>" _
                    & "En el próximo inicio de sesión se le solicitara cambiar la contraseña" & "<br/>"
                ' The footer appends styled font tags, a banner image, a confidentiality notice
                ' and the data-protection text, all inside the opening strong element.
                .Body += "</TABLE><br/>" & "Gestionado automaticamente por BelteLio Movil" & "<br/>" _
                    & "Correo enviado automaticamente, no responda a este correo. Cualquier duda contacte con informatica@empresa.example" & "<br/>" _
                    & "<font size = " & Size & ">" & "<font face= " & Chr(34) & "Verdana, Arial, Helvetica, sans-serif" & Chr(34) & ">" _
                    & "<font color = " & Chr(34) & "Teal" & Chr(34) & ">" & "<font style = " & Chr(34) & "font-style: italic" & Chr(34) & ">" & "<br/>" _
                    & "<img src= " & DireccionFaldon & " height=" & HeightFaldon & " width=" & WidthFaldon & " />" & "<br/>" _
                    & "AVISO" & "<br/>" _
                        & "El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del " _
                        & "destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que " _
                        & "está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos " _
                        & "que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje." _
                    & "<br/><br/>" _
                        & "PROTECCIÓN DE DATOS – Responsable: PRIVAVIA " _
                        & "Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. " _
                        & "Destinatarios. No se cederán datos a terceros salvo obligación legal. " _
                        & "Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse " _
                        & "al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le " _
                        & "identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la " _
                        & "Agencia Española de Protección de Datos. " _
                        & "También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example" & "</strong>"

                ' Without IsBodyHtml the tags would arrive as literal text.
                .IsBodyHtml = True
                .Priority = MailPriority.Normal
            End With
            Try
                Mailer.Send(MyMailMessage)
            Catch ex As Exception
                ' The password is shown on screen because the database already holds it and the
                ' email did not go out.
                MessageBox.Show("Error: " & ex.Message & vbNewLine & "Contraseña temporal: " & passdef, "Error al enviar correo", MessageBoxButtons.OK)
            Finally
                ' Finally releases the message and client whether sending succeeded or threw.
                MyMailMessage.Dispose()
                Mailer.Dispose()
            End Try

            Me.Cursor = Cursors.Default
            MsgBox("ACTUALIZACIÓN DE SEGURIDAD" & vbLf & vbLf _
                       & "Se realiza cambios motivado para la seguridad de PrivaviaGestión." & vbLf _
                       & "1º Envía correo con contraseña temporal." & vbLf _
                       & "2º Vuelve a entrar en PrivaviaGestión y Actualiza tu contraseña.")

            ' Closes the form once every step has run, even if the log or email step failed.
            Me.Close()
        End If
    End Sub

End Class
