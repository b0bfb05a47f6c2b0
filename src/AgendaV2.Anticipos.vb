' Handles the click that enters the selected "Anticipo" agenda rows as payroll advances and can
' then email each worker. It first checks the grid selection and opens one connection, sqlcnnasp,
' which every later query shares. For each selected row it finds a matching contract and checks
' for an existing code 103 row in that month. It then inserts a 108 and a 103 row, writes a log
' entry, marks the agenda row and adds a trace row. Row indices that reach the end of that
' sequence go into procesados. A second pass over the selection mails only those rows.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Text
Imports System.Math

Partial Public Class AgendaV2
    Inherits Form

    Private Sub PictureBoxaanticipo_Click(sender As Object, e As EventArgs) Handles PictureBoxaanticipo.Click
        ' Two counters sort the selection. For example, three selected rows with one titled
        ' "Llamada" give noseleccionados = 1 and yaseleccionados = 2, and the whole action stops
        ' before any connection is opened.
        Dim noseleccionados = 0
        Dim yaseleccionados = 0
        For x = 0 To DataGridViewAG2.Rows.Count - 1
            If DataGridViewAG2.Rows(x).Selected = True Then
                ' The task name is trimmed before it is compared, so trailing spaces still match.
                ' The match is exact and case-sensitive, so "anticipo" counts as a non-advance.
                If Trim(DataGridViewAG2.Rows(x).Cells("AG2TNOMBRE").Value) <> "Anticipo" Then
                    noseleccionados = noseleccionados + 1
                Else
                    yaseleccionados = yaseleccionados + 1
                End If
            End If
        Next
        ' Nothing is written unless every selected row is an advance and at least one is selected.
        If noseleccionados > 0 Then
            MsgBox("Has seleccionado tareas que no son anticipos", vbCritical)
        Else
            If yaseleccionados = 0 Then
                MsgBox("No has seleccionado ningun anticipo", vbCritical)
            Else
                ' The connection is opened before the confirmation question. Open sits outside the
                ' Try below, so an exception thrown here is not covered by the Finally.
                Dim sqlcnnasp As New SqlClient.SqlConnection(CadenaConexionPrivavia)
                sqlcnnasp.Open()
                If sqlcnnasp.State = ConnectionState.Open Then
                    Cursor = Cursors.Default
                Else
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Exit Sub
                End If

                ' Answering No skips the whole body, and the Finally then closes the connection.
                Dim msm As MsgBoxResult = MsgBox("¿Estas seguro que quieres meter el anicipo en Net4 de los registros seleccionados?", MsgBoxStyle.YesNo)
                Try
                If msm = MsgBoxResult.Yes Then
                    ' procesados holds grid row indices, not agenda ids. It is the only link
                    ' between the write loop and the mail loop.
                    Dim procesados As New System.Collections.Generic.List(Of Integer)
                    For q = 0 To DataGridViewAG2.Rows.Count - 1
                        If DataGridViewAG2.Rows(q).Selected = True Then
                            Dim idtrabajador = Trim(DataGridViewAG2.Rows(q).Cells("AG2IDtrabajador").Value)
                            Dim empresa = Trim(DataGridViewAG2.Rows(q).Cells("AG2EMPRESA").Value)
                            ' The trimmed cell is converted to Integer. A value that cannot
                            ' convert raises an exception that is not caught, which ends the
                            ' handler after the Finally runs.
                            Dim cantidad As Integer = Trim(DataGridViewAG2.Rows(q).Cells("AG2CANTIDAD").Value)
                            Dim fechaini = Trim(DataGridViewAG2.Rows(q).Cells("AG2FECHA").Value)
                            Dim idagenda = Trim(DataGridViewAG2.Rows(q).Cells("AG2ID").Value)
                            Dim centro = Trim(DataGridViewAG2.Rows(q).Cells("AG2CENTRO").Value)
                            ' Month and year come from the agenda date string as parsed under the
                            ' current culture. That month sets the window for both the contract
                            ' search and the existing-advance check.
                            Dim mes = DateAndTime.Month(fechaini)
                            Dim year = DateAndTime.Year(fechaini)
                            ' Day 0 of the following month is the last day of this month. For
                            ' 15/02/2024, DateSerial(2024, 3, 0) gives 29/02/2024. For December,
                            ' month 13 rolls over into the next year, and day 0 still lands on 31
                            ' December.
                            Dim fecha22 = DateAndTime.DateSerial(year, mes + 1, 0)
                            ' The first of the month is built as day/month/year text, such as
                            ' "1/2/2024". The server reads it as text, like the CStr of fecha22.
                            Dim fecha11 = "1" & "/" & mes & "/" & Trim(year)
                            ' The contract rule depends on empresa. For any company other than
                            ' "1", it takes a contract whose predicted end is on or after the
                            ' month's last day. For company "1", the contract must start on or
                            ' after the 1st and end by the last day.
                            If empresa <> "1" Then
                                Dim cs2 As String
                                ' TOP 1 with ORDER BY ctcontrato picks the lowest contract number
                                ' when several qualify.
                                cs2 = "Select top 1 ctcontrato,ctempresa,ctcentro, CTFECHAINI
                    from no3001.dbo.contra
                    where cttrabajador = @trabajador and ctempresa = @empresa AND CTCENTRO = @centro
                    and   @fecha22 <= ctfechafinprev
                    order by ctcontrato"
                                Dim cmd36 As New SqlClient.SqlCommand(cs2, sqlcnnasp)
                                cmd36.Parameters.AddWithValue("@trabajador", idtrabajador)
                                cmd36.Parameters.AddWithValue("@empresa", empresa)
                                cmd36.Parameters.AddWithValue("@centro", Trim(centro))
                                cmd36.Parameters.AddWithValue("@fecha22", CStr(fecha22))
                                Dim ada36 As New SqlClient.SqlDataAdapter(cmd36)
                                Try
                                    ' dt52cxagc is cleared before each fill so the previous
                                    ' worker's contract cannot be reused. Its first row is read
                                    ' again further down to build the inserts.
                                    dt52cxagc.Clear()
                                    ada36.Fill(dt52cxagc)
                                Catch erra As Exception
                                    MsgBox("Error al buscar los contratos del trabajador", vbCritical)
                                    sqlcnnasp.Close()
                                    Exit Sub
                                End Try
                                ' A worker with no qualifying contract is reported and skipped.
                                ' The row is never added to procesados, so it gets no mail.
                                If dt52cxagc.Rows.Count = 0 Then
                                    MsgBox("no encuentro los contratos del trabajador " & idtrabajador & ", sigo con el resto pero apuntatelo para ver porque no encuentra contratos", vbCritical)
                                    Continue For
                                End If
                            Else
                                Dim cs2 As String
                                ' This branch differs from the one above only in its date
                                ' condition. Here the contract must lie entirely inside the agenda
                                ' month.
                                cs2 = "Select top 1 ctcontrato,ctempresa,ctcentro, CTFECHAINI
                    from no3001.dbo.contra
                    where cttrabajador = @trabajador and ctempresa = @empresa AND CTCENTRO = @centro
                    and (ctfechaini >= @fecha11 and ctfechafinprev <= @fecha22)
                    order by ctcontrato"
                                Dim cmd36 As New SqlClient.SqlCommand(cs2, sqlcnnasp)
                                cmd36.Parameters.AddWithValue("@trabajador", idtrabajador)
                                cmd36.Parameters.AddWithValue("@empresa", empresa)
                                cmd36.Parameters.AddWithValue("@centro", Trim(centro))
                                cmd36.Parameters.AddWithValue("@fecha11", fecha11)
                                cmd36.Parameters.AddWithValue("@fecha22", CStr(fecha22))
                                Dim ada36 As New SqlClient.SqlDataAdapter(cmd36)
                                Try
                                    dt52cxagc.Clear()
                                    ada36.Fill(dt52cxagc)
                                Catch erra As Exception
                                    MsgBox("Error al buscar los contratos del trabajador", vbCritical)
                                    sqlcnnasp.Close()
                                    Exit Sub
                                End Try
                                If dt52cxagc.Rows.Count = 0 Then
                                    MsgBox("no encuentro los contratos del trabajador " & idtrabajador & ", sigo con el resto pero apuntatelo para ver porque no encuentra contratos", vbCritical)
                                    Continue For
                                End If
                            End If

                            'hasta aqui es complicado.
                            Dim cs32 As String
                            ' The search looks for code 103 rows already stored for this worker,
                            ' company and grid centre in the same month, with both ends of the
                            ' range included.
                            cs32 = "Select * from no3001.dbo.varvar
                    where vvtrabajador = @trabajador and vvempresa = @empresa and vvcentro = @centro
                    and (vvfecha >= @fecha11 and vvfecha <= @fecha22) and vvcodigo = '103'"
                            ' A fresh table is made for each row, so earlier results never add up,
                            ' unlike the shared contract table.
                            Dim dt13cxagc As New DataTable
                            Dim cmd37 As New SqlClient.SqlCommand(cs32, sqlcnnasp)
                            cmd37.Parameters.AddWithValue("@trabajador", idtrabajador)
                            cmd37.Parameters.AddWithValue("@empresa", empresa)
                            cmd37.Parameters.AddWithValue("@centro", Trim(centro))
                            cmd37.Parameters.AddWithValue("@fecha11", fecha11)
                            cmd37.Parameters.AddWithValue("@fecha22", CStr(fecha22))
                            Dim ada37 As New SqlClient.SqlDataAdapter(cmd37)
                            Try
                                ada37.Fill(dt13cxagc)
                            Catch erra As Exception
                                MsgBox("Error al comprobar si tiene mas anticipos", vbCritical)
                                sqlcnnasp.Close()
                                Exit Sub
                            End Try
                            Dim dni As String
                            ' Only the first matching row's vvvalor is shown, even when several
                            ' exist. Answering No skips the worker without writing anything.
                            If dt13cxagc.Rows.Count > 0 Then
                                dni = Convert.ToString(dt13cxagc.Rows(0).Item("vvvalor"))
                                MsgBox("Ya tiene anticipos el trabajador " & idtrabajador & " de " & dni, vbCritical)
                                Dim s17 As MsgBoxResult = MsgBox("¿Quieres añadirle otro de " & cantidad & "?", MsgBoxStyle.YesNo)
                                If s17 = MsgBoxResult.No Then
                                    Continue For
                                End If
                            End If
                            ' The contract number and centre come from the contract row, not from
                            ' the grid. The inserted rows therefore carry the contract's centre.
                            Dim contrato, centro1, fechaini2 As String
                            contrato = Convert.ToString(dt52cxagc.Rows(0).Item("ctcontrato"))
                            centro1 = Convert.ToString(dt52cxagc.Rows(0).Item("ctcentro"))
                            ' The first 10 characters of the converted start date keep only its
                            ' date part. For example, "01/03/2024 0:00:00" gives "01/03/2024".
                            ' Both inserted rows are dated at the contract start, not the agenda
                            ' date.
                            fechaini2 = Mid(Convert.ToString(dt52cxagc.Rows(0).Item("ctfechaini")), 1, 10)
                            Dim cs13 As String
                            ' Each advance writes a 108 row and a 103 row, both with type 'U', the
                            ' same contract and date, and the amount as vvvalor.
                            cs13 = "Insert into no3001.dbo.varvar
                    (vvempresa,vvcentro,vvcontrato,vvfecha,vvtipo,vvcodigo,vvvalor,vvtrabajador) 
                    VALUES (@empresa,@centro,@contrato,@fecha,'U',00108,@valor,@trabajador)"
                            Dim dt29cxagc As New DataTable
                            Dim cmd13 As New SqlClient.SqlCommand(cs13, sqlcnnasp)
                            cmd13.Parameters.AddWithValue("@empresa", empresa)
                            cmd13.Parameters.AddWithValue("@centro", centro1)
                            cmd13.Parameters.AddWithValue("@contrato", contrato)
                            cmd13.Parameters.AddWithValue("@fecha", fechaini2)
                            cmd13.Parameters.AddWithValue("@valor", cantidad)
                            cmd13.Parameters.AddWithValue("@trabajador", idtrabajador)
                            Dim ada13 As New SqlClient.SqlDataAdapter(cmd13)
                            Try
                                ' Fill runs the INSERT. With no result set, the table stays empty
                                ' and is never read.
                                ada13.Fill(dt29cxagc)
                            Catch erra As Exception
                                ' A failed insert is reported and this worker is skipped, so no 103
                                ' row, log or agenda mark is written without the 108 row.
                                MsgBox("Error al añadir el 108", vbCritical)
                                Continue For
                            End Try

                            Dim cs2a As String
                            cs2a = "Insert into no3001.dbo.varvar
                    (vvempresa,vvcentro,vvcontrato,vvfecha,vvtipo,vvcodigo,vvvalor,vvtrabajador) 
                    VALUES (@empresa,@centro,@contrato,@fecha,'U',00103,@valor,@trabajador)"
                            Dim dt29cxagca As New DataTable
                            Dim cmd36a As New SqlClient.SqlCommand(cs2a, sqlcnnasp)
                            cmd36a.Parameters.AddWithValue("@empresa", empresa)
                            cmd36a.Parameters.AddWithValue("@centro", centro1)
                            cmd36a.Parameters.AddWithValue("@contrato", contrato)
                            cmd36a.Parameters.AddWithValue("@fecha", fechaini2)
                            cmd36a.Parameters.AddWithValue("@valor", cantidad)
                            cmd36a.Parameters.AddWithValue("@trabajador", idtrabajador)
                            Dim ada36a As New SqlClient.SqlDataAdapter(cmd36a)
                            Try
                                ada36a.Fill(dt29cxagca)
                            Catch erra As Exception
                                ' Unlike the 108 failure, a failed 103 insert is only reported.
                                ' The log, agenda mark and trace are still written, and the row
                                ' still counts as processed.
                                MsgBox("Error al añadir el 103", vbCritical)
                            End Try

                            ' The insert takes the next log id, MAX + 1 (an empty table counting
                            ' as 0), under lock, so two runs at once cannot store the same id. Its
                            ' errors are not caught.
                            Dim cs16 As String = "INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@usuario,@fechamod,
                    @modificacion FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)"
                            '16/11/2021
                            Dim cmd16 As New SqlClient.SqlCommand(cs16, sqlcnnasp)
                            ' A Nothing user name is stored as an empty string.
                            cmd16.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                            ' The timestamp is stored as text in the local date and time format.
                            cmd16.Parameters.AddWithValue("@fechamod", Convert.ToString(Date.Now))
                            cmd16.Parameters.AddWithValue("@modificacion", "Anticipo añadido a Net4 del trabajador " & Trim(idtrabajador) & " de " & Trim(cantidad))
                            Dim ada16 As New SqlClient.SqlDataAdapter(cmd16)
                            Dim dt16 As New DataTable
                            ' An exception here leaves the loop entirely. The Finally closes the
                            ' connection, and the rows left over and the mail prompt are skipped.
                            ada16.Fill(dt16)

                            ' Setting AGNET4 to 1 records on the agenda row that the advance was
                            ' entered. A failure here is reported and processing goes on.
                            Dim msg As String = "update agenda2 set AGNET4 = 1 where AG2ID = @idagenda"
                            Dim sqlg As New SqlClient.SqlCommand(msg, sqlcnnasp)
                            sqlg.Parameters.AddWithValue("@idagenda", Trim(idagenda))
                            Dim dtg As New DataTable
                            Dim adag As New SqlClient.SqlDataAdapter(sqlg)
                            Try
                                adag.Fill(dtg)
                            Catch ex As Exception
                                MsgBox("Error al actualizar la agenda", vbCritical)
                            End Try

                            Dim csred As String
                            ' The trace row links the agenda id to IDEmpleado with a fixed action
                            ' text and the local time as text.
                            csred = "insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                    values (@idagenda, @idempleado,@fecha,'Añadido anticipo a Net4' )"
                            Dim cmdred As New SqlClient.SqlCommand(csred, sqlcnnasp)
                            cmdred.Parameters.AddWithValue("@idagenda", idagenda)
                            cmdred.Parameters.AddWithValue("@idempleado", IDEmpleado)
                            cmdred.Parameters.AddWithValue("@fecha", Convert.ToString(Date.Now))
                            Dim dtred As New DataTable
                            Dim adared As New SqlClient.SqlDataAdapter(cmdred)

                            Try
                                adared.Fill(dtred)
                            Catch ex As Exception
                                ' The database error text is added to the message so the cause can
                                ' be seen.
                                MsgBox("No se ha podido añadir la traza al anticipo" & vbLf & ex.Message, vbCritical)
                            End Try
                            ' The index is recorded only after all writes were attempted. Rows
                            ' whose 103 insert, agenda mark or trace failed still count, while
                            ' rows skipped earlier do not.
                            procesados.Add(q)

                        End If
                    Next

                    ' The mail loop walks the selection again. It sends only for selected rows
                    ' whose advance was entered above; rows skipped for having no contract or for
                    ' a declined extra advance get no mail.
                    Dim msg3 As MsgBoxResult = MsgBox("¿Quieres mandar un correo a los trabajadores de los registros seleccionados diciendo que ya esta hecho?", MsgBoxStyle.YesNo)
                    If msg3 = MsgBoxResult.Yes Then
                        For q = 0 To DataGridViewAG2.Rows.Count - 1
                            ' Indices match those of the first loop because the grid rows have not
                            ' changed in between.
                            If DataGridViewAG2.Rows(q).Selected = True AndAlso procesados.Contains(q) Then
                                ' Cells are read again from the grid rather than kept from the
                                ' first loop. Only cantidad, idtrabajador and empresa feed the
                                ' lookup and the mail.
                                Dim cantidad As Integer = Trim(DataGridViewAG2.Rows(q).Cells("AG2CANTIDAD").Value)
                                Dim fechaini = Trim(DataGridViewAG2.Rows(q).Cells("AG2FECHA").Value)
                                Dim idagenda = Trim(DataGridViewAG2.Rows(q).Cells("AG2ID").Value)
                                Dim idtrabajador = Trim(DataGridViewAG2.Rows(q).Cells("AG2IDtrabajador").Value)
                                Dim empresa = Trim(DataGridViewAG2.Rows(q).Cells("AG2EMPRESA").Value)
                                Dim csemail As String
                                ' The worker is looked up by number and company only, without the
                                ' centre.
                                csemail = "select trnombrecompleto, tremail from no3001.dbo.trabajador where trtrabajador = @trabajador
                        and trempresa  = @empresa"
                                ' A failed lookup is reported and the loop continues. The empty
                                ' result is caught below and the worker is skipped.
                                Dim adamail137 As New SqlClient.SqlDataAdapter(csemail, sqlcnnasp)
                                adamail137.SelectCommand.Parameters.AddWithValue("@trabajador", idtrabajador)
                                adamail137.SelectCommand.Parameters.AddWithValue("@empresa", empresa)
                                Dim dtmail16191 As New DataTable
                                Try
                                    adamail137.Fill(dtmail16191)
                                Catch ex As Exception
                                    MsgBox("No se ha podido buscar el correo del trabajador" & vbLf & ex.Message, vbCritical)
                                End Try

                                ' These locals hold pieces of the HTML body. alto2 and ancho2 size
                                ' the footer image, and caracteresfuente sets the footer font
                                ' size.
                                Dim numerobarras As Integer = 0
                                Dim texto1 As String = ""
                                Dim nombretrabajador As String = ""
                                Dim emailtrabajador As String = ""
                                Dim texto3 As String = ""
                                Dim faldon As String = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                                Dim imagen1 As String = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                                Dim imagen2 As String = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
                                Dim alto As String = "100"
                                Dim ancho As String = "100"
                                Dim ancho2 As String = "800"
                                Dim alto2 As String = "200"
                                Dim target As String = "_blank"
                                Dim link As String = "http://www.empresa.example/politica-de-privacidad/"
                                Dim caracteresfuente As String = "1"
                                ' Uses the first matching worker. If no worker matches trabajador
                                ' and empresa, or the worker has no address, no mail is sent.
                                If dtmail16191.Rows.Count = 0 Then
                                    MsgBox("No se ha encontrado el trabajador " & idtrabajador, vbCritical)
                                    Continue For
                                End If
                                ' Name and address are trimmed, so an address made only of spaces
                                ' counts as missing.
                                nombretrabajador = Trim(Convert.ToString(dtmail16191.Rows(0).Item("trnombrecompleto")))
                                emailtrabajador = Trim(Convert.ToString(dtmail16191.Rows(0).Item("tremail")))
                                If emailtrabajador = "" Then
                                    MsgBox("El trabajador " & idtrabajador & " no tiene correo", vbCritical)
                                    Continue For
                                End If
                                ' A new client and message are built for each worker and disposed
                                ' after the send attempt.
                                Dim SmtpServer As New SmtpClient
                                Dim mail As New MailMessage()
                                With SmtpServer
                                    ' Port, host and password come from application settings.
                                    ' Changing those settings changes where every mail goes
                                    ' without touching this code.
                                    .Port = My.Settings.SmtpPort
                                    .Host = My.Settings.MailEmpresa
                                    .Credentials = New System.Net.NetworkCredential("comunicaciones@empresa.example", My.Settings.ClaveCorreoComunicaciones)
                                    ' With SSL enabled, the connection to the mail server is
                                    ' encrypted.
                                    .EnableSsl = True
                                End With
                                With mail
                                    .From = New MailAddress("comunicaciones@empresa.example")
                                    ' Recipient is the worker's own address.
                                    .To.Add(emailtrabajador)
                                    .Subject = "¡Anticipo aceptado!"
                                    ' The body is encoded as ISO-8859-1 so accented text such as
                                    ' "aceptación" is sent in that character set.
                                    .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
                                    ' The amount appears as the plain integer followed by "Euros",
                                    ' with no currency formatting.
                                    .Body = "<strong>" + "Buenas: " + "<br/>" + "Le comunicamos la aceptación de su solicitud de anticipo de " &
                                cantidad & " Euros. Se procesará lo antes posible y en breve recibirá una transferencia de dicho importe.<br/><br/>"

                                    ' The footer is appended to the greeting. It adds the
                                    ' automatic-mail notice, the footer image and the
                                    ' confidentiality and data-protection text.
                                    .Body = .Body + "</TABLE><br/>" + "Gestionado automaticamente por Privavia-Gestión<br/>" +
                        "Correo enviado automaticamente, no responda a este correo. Su correo no será respondido.<br/>" +
                        "<font size = " + caracteresfuente + ">" + "<font face= " + Chr(34) + "Verdana, Arial, Helvetica, sans-serif" + Chr(34) +
                        "<font color = " + Chr(34) + "Teal" + Chr(34) + ">" + "<font style = " + Chr(34) + "font-style: italic" + Chr(34) + "<br/>" +
                        "<img src= " + faldon + " height=" + alto2 + " width=" + ancho2 + " />" + "<br/>" + "AVISO" + "<br/>" + "El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje.<br/><br/>" +
                        "PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example" & "</strong>"
                                    ' Without IsBodyHtml, the tags would show as literal text.
                                    .IsBodyHtml = True
                                    .Priority = MailPriority.Normal
                                End With
                                Try
                                    ' A failed send is reported, and the loop moves on to the next
                                    ' row.
                                    SmtpServer.Send(mail)
                                Catch ex As Exception
                                    MsgBox("No se ha podido enviar el correo al trabajador " & idtrabajador & vbLf & ex.Message, vbCritical)
                                End Try
                                ' Disposal runs even after a failed send because the catch does
                                ' not leave the loop.
                                mail.Dispose()
                                SmtpServer.Dispose()
                            End If
                        Next

                    End If

                    ' This Close covers the normal end of the body. The Finally closes the
                    ' connection again on every exit from the Try, including the No answer, every
                    ' Exit Sub and any uncaught error.
                    sqlcnnasp.Close()
                End If
                Finally
                    sqlcnnasp.Close()
                End Try

            End If
        End If
    End Sub

End Class
