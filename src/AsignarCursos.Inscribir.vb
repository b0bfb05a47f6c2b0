' Enrols the workers ticked in the left grid on the courses ticked in the course grid, and
' refreshes both grids with the workers still to enrol and those already enrolled. For each worker
' and each course, the click handler loads the worker's record, checks for an enrolment whose
' remaining days are more than one, and inserts the enrolment plus a trace row when there is none.
' Online enrolments (presencial unchecked) are also passed to Mandacurso2, and each worker is then
' sent one email listing the newly added courses. The handler finally calls BuscaCursos, which
' builds parameterised filters from the form controls and rebinds both grids. Both methods write
' the shared fields valorCentroacu and valorEmpresaacu from the centre and company combos.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Text

Partial Public Class AsignarCursos
    Inherits Form

    Private Async Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        ' Disables the button for the whole run so another click cannot start a second run while
        ' Mandacurso2 is awaited; the Finally block re-enables it on every exit path, including
        ' the early Returns and Exit Subs.
        PictureBox3PREP.Enabled = False
        Try

            ' Clears the worker grid's selection and gives it focus before the check-box cells in
            ' its rows are read.
            DataGridViewtracur.ClearSelection()
            DataGridViewtracur.Select()

            ' Passed unchanged to every Mandacurso2 call below.
            TipoAccion = "I"
            Dim contadorreg As Integer = 0
            Dim nombctr, nombctr2, cursosYaInscritos As String
            nombctr = ""
            nombctr2 = ""
            cursosYaInscritos = ""
            Dim envmail As Integer = 0
            'Envio de FORMACION PRESENCIAL
            If CheckBoxpresencial.Checked = True Then
                ' A classroom enrolment needs a teacher id from 1 to 50 and a location; anything
                ' else stops the run before any database work.
                If ComboBoxprof.SelectedValue < 1 Or ComboBoxprof.SelectedValue > 50 Then
                    MsgBox("Falta poner el profesor, pincha en el nombre del profesor")
                    Return
                End If
                If TextBoxubipre.Text.Trim = "" Then
                    MsgBox("Falta poner la ubicación")
                    Return
                End If

            End If

            'ASIGNAMOS CENTRO
            Dim centrocur As String
            ' Maps the centre name to the code used in every query's centre parameter. If the text
            ' matches no case, valorCentroacu keeps whatever value it had before.
            centrocur = ComboBoxcentcu.Text

            Select Case centrocur
                Case "Madrid"
                    valorCentroacu = "1"
                Case "Guadalajara"
                    valorCentroacu = "19"
                Case "Malaga"
                    valorCentroacu = "2"
                Case "Sevilla"
                    valorCentroacu = "3"
                Case "Servicios internos"
                    valorCentroacu = "99"
                Case "Barcelona"
                    valorCentroacu = "8"
                Case "Bilbao"
                    valorCentroacu = "48"
                Case "Valencia"
                    valorCentroacu = "46"
            End Select

            Dim empcur As String
            ' Same mapping for the company combo; an unmatched name leaves valorEmpresaacu
            ' unchanged.
            empcur = ComboBox4empcu.Text
            Select Case empcur
                Case "ETT"
                    valorEmpresaacu = "1"
                Case "OUTSOURCING"
                    valorEmpresaacu = "3"
                Case "ALDETALLE"
                    valorEmpresaacu = "5"
                Case "RIARYS"
                    valorEmpresaacu = "6"
                Case "HORECA"
                    valorEmpresaacu = "9"
            End Select


            Me.Cursor = Cursors.WaitCursor


            ' A dedicated connection for the check and insert commands. Each error exit below
            ' closes it before leaving, and so does the normal end.
            Dim ConexionPrivavia2 As New SqlConnection(CadenaConexionPrivavia)
            ConexionPrivavia2.Open()

            ' Outer loop over every worker row; only rows whose Selpcu check box is ticked are
            ' processed.
            For Each fila1 As DataGridViewRow In DataGridViewtracur.Rows
                Dim selec As Boolean = fila1.Cells("Selpcu").Value
                If selec = True Then


                    'Asignamos los valores
                    Dim EMPRESA, SYDANIA, CAND As Object

                    EMPRESA = fila1.Cells("empresa").Value
                    SYDANIA = fila1.Cells("idtrabajador").Value
                    CAND = fila1.Cells("trcodigo").Value

                    ' Counts ticked workers, not inserted enrolments; this is the number shown in
                    ' the final message.
                    contadorreg = contadorreg + 1
                    Dim mailtrab As String = ""
                    Dim nombctr3 As String = ""
                    'Ahora mismo estamos dentro del trabajador
                    'Añadimos el Curso
                    Dim selec2 As Boolean
                    Dim selec2acu As Integer
                    selec2acu = 0
                    Dim error33 As Integer = 0
                    ' Inner loop over the course grid, run again for each ticked worker, so the
                    ' worker lookup below repeats once per ticked course.
                    For Each fila2acu As DataGridViewRow In DataGridViewaccursos.Rows
                        selec2 = fila2acu.Cells("Selpcu2c").Value
                        If selec2 = True Then
                            selec2acu = selec2acu + 1
                            If selec2acu = 0 Then
                                MsgBox("Falta seleccionar algun curso")
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            'obtener los datos del trabajador            
                            Dim consulta1trab As New SqlCommand("select trnif,trnombre,trapellido1,trapellido2,tremail,trpoblacion,trfechanac,trcodigo from trabajador where trempresa = @empresa and trcodigo = @codigo and trcentro = @centro", ConexionSYDANIA)
                            ' Worker lookup by the row's company and candidate code plus the
                            ' selected centre code; a Nothing cell value is sent as an empty
                            ' string.
                            consulta1trab.Parameters.AddWithValue("@empresa", If(EMPRESA, ""))
                            consulta1trab.Parameters.AddWithValue("@codigo", If(CAND, ""))
                            consulta1trab.Parameters.AddWithValue("@centro", If(valorCentroacu, ""))
                            Dim data As New SqlDataAdapter(consulta1trab)
                            Dim datarios3 As New DataTable
                            Try
                                data.Fill(datarios3)
                            Catch ex7 As Exception
                                MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex7.Message, vbCritical)
                                Me.Cursor = Cursors.Default
                                ConexionPrivavia2.Close()
                                Exit Sub
                            End Try
                            ' A worker that cannot be found aborts the whole run, and inserts
                            ' already made for earlier workers or courses stay in place.
                            If datarios3.Rows.Count = 0 Then
                                MsgBox("No se ha encontrado el trabajador " & CAND, vbCritical)
                                Me.Cursor = Cursors.Default
                                ConexionPrivavia2.Close()
                                Exit Sub
                            End If
                            Dim DNIemp, APEemp, fechacaduemp As String
                            Dim fechanacemp As String = Convert.ToString(datarios3.Rows(0).Item("trfechanac"))
                            ' Builds a DDMMYYYY string from the first ten characters of the birth
                            ' date's text form, e.g. "31/05/1982 0:00:00" gives "31"+"05"+"1982" =
                            ' "31051982". It is passed to Mandacurso2 as doscurs.
                            fechacaduemp = Mid(fechanacemp, 1, 2) & Mid(fechanacemp, 4, 2) & Mid(fechanacemp, 7, 4)
                            DNIemp = Trim(Convert.ToString(datarios3.Rows(0).Item("trnif")))
                            Dim doscurs As String
                            doscurs = fechacaduemp
                            nombctr3 = Trim(Convert.ToString(datarios3.Rows(0).Item("trnombre")))
                            APEemp = Trim(Convert.ToString(datarios3.Rows(0).Item("trapellido1"))) & " " & Trim(Convert.ToString(datarios3.Rows(0).Item("trapellido2")))
                            mailtrab = Trim(Convert.ToString(datarios3.Rows(0).Item("tremail")))
                            Dim poblctr3 As String = Trim(Convert.ToString(datarios3.Rows(0).Item("trpoblacion")))
                            Dim NOMBRECURSOemp, TTIacurso As Object
                            Dim codigocand As String
                            NOMBRECURSOemp = fila2acu.Cells("TCPNOMBRE").Value
                            TTIacurso = fila2acu.Cells("TCPIDCURSO").Value
                            codigocand = Trim(Convert.ToString(datarios3.Rows(0).Item("trcodigo")))

                            '---------------------------------------COMPROBAR--------------------------

                            'Comprobar si ya tiene el curso
                            Dim consultacompro As New SqlCommand("SELECT isnull(trtrabajador,0) as SYDANIA, trnombrecompleto,CFCANDIDATO,CFEMPRESA,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFESTADO,CFCADUCIDAD,CFIDCURSO
                            ,(CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "'))) as caducidad
                            FROM PRIVAVIA.dbo.CURSOSPRL
                            left join no3001.dbo.trabajador on trempresa = CFEMPRESA and trcodigo = CFCANDIDATO and trcentro = CFcentro
                            left join TIPOSCURSOSSHERCO on CFIDCURSO = TCPIDCURSO
                            where (CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "'))) > 1
                            and CFCANDIDATO = @codigo and CFEMPRESA = @empresa and CFIDCURSO = @idcurso and CFcentro = @centro
                            order by trtrabajador", ConexionPrivavia2)
                            ' Looks for an existing row for this candidate, company, course and
                            ' centre whose remaining days (CFCADUCIDAD minus days since
                            ' CFFECHAENVIO) are above 1. Example: CFCADUCIDAD 365 and sent 300
                            ' days ago gives 65, so it counts as enrolled; sent 364 days ago gives
                            ' 1, so a new row is inserted.
                            consultacompro.Parameters.AddWithValue("@codigo", codigocand)
                            consultacompro.Parameters.AddWithValue("@empresa", If(EMPRESA, ""))
                            consultacompro.Parameters.AddWithValue("@idcurso", If(TTIacurso, ""))
                            consultacompro.Parameters.AddWithValue("@centro", If(valorCentroacu, ""))
                            Dim datacom As New SqlDataAdapter(consultacompro)
                            Dim datariosacucom As New DataTable
                            Try
                                datacom.Fill(datariosacucom)
                            Catch ex8 As Exception
                                MsgBox("Error al comprobar si ya tiene el curso" & vbLf & ex8.Message, vbCritical)
                                Me.Cursor = Cursors.Default
                                ConexionPrivavia2.Close()
                                Exit Sub
                            End Try
                            '---------------------------------------FIN COMPROBAR--------------------------    

                            Dim FECHAINICU, FECHAFINCU, PRESENCIAL As String
                            Dim TTIPROF As Integer
                            FECHAINICU = ""
                            FECHAFINCU = ""
                            TTIPROF = 0
                            PRESENCIAL = "N"
                            Dim UBICUR As String = ""

                            ' In classroom mode the dates, teacher, location and "S" flag are
                            ' stored; otherwise the defaults above (empty dates, teacher 0, "N")
                            ' are saved.
                            If CheckBoxpresencial.Checked = True Then
                                ' The picker value is turned into text with the current culture,
                                ' and only its first ten characters, the date part, are kept.
                                FECHAINICU = Mid(DateTimePickerdespre.Value, 1, 10)
                                FECHAFINCU = Mid(DateTimePickerfinpre.Value, 1, 10)
                                TTIPROF = ComboBoxprof.SelectedValue
                                PRESENCIAL = "S"
                                UBICUR = TextBoxubipre.Text.Trim
                            End If


                            ' Inserts only when no live enrolment was found; otherwise the worker
                            ' and course are added to the already-enrolled list shown at the end.
                            If datariosacucom.Rows.Count = 0 And error33 = 0 Then
                                Dim consultainser1 As New SqlCommand("INSERT INTO CURSOSPRL (CFCANDIDATO,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFIDCURSO,CFEMPRESA,CFPRESENCIAL,CFPROFESOR,CFFECHAINICU,CFFECHAFINCU,CFUBICACION,CFCENTRO) 
                                                    VALUES (@codigo,@fecha,@empleado,@curso,@idcurso,@empresa
                                                    ,@presencial,@profesor,@fechaini,@fechafin,@ubicacion,@centro)", ConexionPrivavia2)
                                consultainser1.Parameters.AddWithValue("@codigo", codigocand)
                                consultainser1.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                                consultainser1.Parameters.AddWithValue("@empleado", IDEmpleado)
                                consultainser1.Parameters.AddWithValue("@curso", If(NOMBRECURSOemp, ""))
                                consultainser1.Parameters.AddWithValue("@idcurso", If(TTIacurso, ""))
                                consultainser1.Parameters.AddWithValue("@empresa", If(EMPRESA, ""))
                                consultainser1.Parameters.AddWithValue("@presencial", PRESENCIAL)
                                consultainser1.Parameters.AddWithValue("@profesor", TTIPROF)
                                consultainser1.Parameters.AddWithValue("@fechaini", FECHAINICU)
                                consultainser1.Parameters.AddWithValue("@fechafin", FECHAFINCU)
                                consultainser1.Parameters.AddWithValue("@ubicacion", UBICUR)
                                consultainser1.Parameters.AddWithValue("@centro", If(valorCentroacu, ""))
                                Dim data4 As New SqlDataAdapter(consultainser1)
                                Dim datarios4 As New DataTable
                                Try
                                    ' Fill runs the INSERT. A failure stops the whole run;
                                    ' enrolments inserted earlier are kept.
                                    data4.Fill(datarios4)

                                Catch ex9 As Exception
                                    MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex9.Message, vbCritical)
                                    Me.Cursor = Cursors.Default
                                    ConexionPrivavia2.Close()
                                    Exit Sub


                                End Try
                                'INSERTAMOS TRAZAS
                                Dim idtrabajador As String = "0"
                                ' The grid's worker id may be Nothing or DBNull, in which case the
                                ' trace stores "0".
                                If Not (SYDANIA Is Nothing) AndAlso Not IsDBNull(SYDANIA) Then
                                    idtrabajador = SYDANIA
                                End If
                                ' The trace insert runs on ConexionPrivavia, not on
                                ' ConexionPrivavia2, which was opened above.
                                Dim consultainsertra3 As New SqlCommand("INSERT INTO PRIVAVIA.dbo.TRAZAS (TRZTIPO,TRZTIPOACCION,TRZOBSERVACION,TRZFECHA,TRZIDEMPLEADO,TRZIDTRABAJADOR,TRZIDCANDIDATO,TRZEMPRESA) 
                                VALUES(1,1,@observacion,@fecha,@empleado,@trabajador,@codigo ,@empresa)", ConexionPrivavia)
                                consultainsertra3.Parameters.AddWithValue("@observacion", If(NOMBRECURSOemp, ""))
                                consultainsertra3.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                                consultainsertra3.Parameters.AddWithValue("@empleado", IDEmpleado)
                                consultainsertra3.Parameters.AddWithValue("@trabajador", idtrabajador)
                                consultainsertra3.Parameters.AddWithValue("@codigo", codigocand)
                                consultainsertra3.Parameters.AddWithValue("@empresa", If(EMPRESA, ""))

                                Dim data4t3 As New SqlDataAdapter(consultainsertra3)
                                Dim datarios4t3 As New DataTable
                                Try
                                    ' A failed trace only shows a message; the enrolment stays and
                                    ' the loop goes on.
                                    data4t3.Fill(datarios4t3)
                                Catch ex9 As Exception
                                    MsgBox("No se ha podido meter la traza" & vbLf & ex9.Message, vbCritical)
                                    Me.Cursor = Cursors.Default
                                End Try

                                ' selec2acu counts the ticked courses seen so far for this worker.
                                ' At 1 the two name lists start over, and later courses are
                                ' appended. nombctr2 uses line feeds and decides whether the email
                                ' is sent; nombctr uses HTML breaks for the email body.
                                envmail = 1
                                If selec2acu = 1 Then
                                    nombctr2 = fila2acu.Cells("TCPNOMBRE").Value & vbLf
                                    nombctr = fila2acu.Cells("TCPNOMBRE").Value & "<br/>"

                                Else
                                    nombctr2 = nombctr2 & fila2acu.Cells("TCPNOMBRE").Value & vbLf
                                    nombctr = nombctr & fila2acu.Cells("TCPNOMBRE").Value & "<br/>"

                                End If
                            Else
                                cursosYaInscritos = cursosYaInscritos & vbLf & nombctr3 & " " & APEemp & " - Curso " & NOMBRECURSOemp
                            End If
                            ' Classroom enrolments are not sent to Mandacurso2. Online ones are,
                            ' for each ticked course, whether or not a row was inserted above.
                            If CheckBoxpresencial.Checked = True Then

                            Else
                                Dim respuestaCurso As String = Await Mandacurso2(Trim(DNIemp), Trim(doscurs), Trim(nombctr3), Trim(APEemp), Trim(mailtrab), Trim(poblctr3), TTIacurso, EMPRESA, codigocand, TipoAccion, valorCentroacu)
                                ' The reply is read as a JSON array of EnrolClass. The upper bound
                                ' below gives zero passes when it deserialises to Nothing.
                                Dim cursosMatriculados() As EnrolClass = JsonConvert.DeserializeObject(Of EnrolClass())(respuestaCurso)
                                Dim AccessDegrees() As EnrolClass = cursosMatriculados
                                For i As Integer = 0 To If(cursosMatriculados Is Nothing, 0, cursosMatriculados.Length) - 1
                                    Dim errorno, error_mensaje As String
                                    errorno = AccessDegrees.ElementAt(i).errorno
                                    error_mensaje = AccessDegrees.ElementAt(i).error_mensaje
                                    ' An errorno of 1 is accepted; the first element with any
                                    ' other value sets error33 and ends the scan.
                                    If errorno = 1 Then

                                    Else
                                        error33 = 1
                                        Exit For
                                    End If
                                Next
                            End If

                        End If
                        ' Reset after every course row, ticked or not, so each course starts with
                        ' error33 at 0.
                        error33 = 0
                    Next

                    ' The email is sent only for online enrolment, once per worker, after all its
                    ' courses have been processed.
                    If CheckBoxpresencial.Checked = True Then

                    Else
                        '--------------------------------------------------------ENVIO MAIL--------------------------------------------------------
                        Dim primeravientot As Integer
                        Dim correoFL, nombreFL, apellidosFL, empresaCLI, urldelWEB, materiaCurso As String
                        Dim imagenempresa, imagenempresa2, imagenempresa3, anchoimagen, anchoimagen2, anchoimagen3, altoimagen3 As String
                        Dim avisoprivacidad, línea1, total200, correoenvia As String
                        Dim contraseñaaviso, idtituloamostrar As String
                        primeravientot = 0
                        ' Uses the worker's email; when that is empty, the fixed address set below
                        ' is used.
                        correoFL = mailtrab
                        nombreFL = ""
                        apellidosFL = ""
                        empresaCLI = ""
                        urldelWEB = ""
                        correoenvia = ""
                        contraseñaaviso = ""
                        imagenempresa = "http://www.formacion.example/wp-content/uploads/2022/01/faldon2022.jpg"
                        imagenempresa2 = "http://www.formacion.example/wp-content/uploads/2019/12/OK.png"
                        imagenempresa3 = "http://www.formacion.example/wp-content/uploads/2019/12/cancelar.png"
                        anchoimagen = "100"
                        anchoimagen2 = "100"
                        anchoimagen3 = "800"
                        altoimagen3 = "200"
                        avisoprivacidad = "_blank"
                        materiaCurso = "http://www.formacion.example/politica-de-privacidad/"
                        línea1 = "1"
                        ' HTML anchor to the campus login page, placed in the body's first
                        ' instruction step.
                        total200 = "<a href=" & Chr(34) & "https://campus.formacion.example/moodle/login/index.php" & Chr(34) & ">PINCHA AQUI</a>"

                        Dim smtpCl As New SmtpClient
                        Dim correo As New MailMessage
                        With smtpCl
                            ' The SMTP port, host and password come from application settings, and
                            ' the connection uses SSL.
                            .Port = My.Settings.SmtpPort
                            .Host = My.Settings.MailFormacion
                            .Credentials = New Net.NetworkCredential("comunicaciones@formacion.example", My.Settings.ClaveCorreoFormacion)
                            .EnableSsl = True
                        End With
                        With correo
                            .From = New MailAddress("comunicaciones@formacion.example")
                            If correoFL = "" Then
                                correoFL = "informatica@formacion.example"
                            End If
                            Try
                                ' An address that MailAddress rejects is dropped silently, and the
                                ' message then goes only to the two Bcc recipients.
                                .To.Add(correoFL)
                            Catch ex3 As Exception
                            End Try
                            .Bcc.Add("comunicaciones@formacion.example")
                            .Bcc.Add("rrhh@formacion.example")
                            .Subject = "¡Curso de Formación!"

                            ' Body is encoded as ISO-8859-1 (Latin-1), which covers the Spanish
                            ' accented characters in the text.
                            .BodyEncoding = Encoding.GetEncoding("iso-8859-1")
                            ' The body tells the worker that the user name is the DNI and the
                            ' password is the birth date as DDMMAAAA, the same value built into
                            ' doscurs above.
                            .Body = "<strong>¡Bienvenido a la formación de <font color=" & Chr(34) & "#008587" & Chr(34) & ">Privavia</font>, " & Trim(nombctr3) & "!<br/><br/>En el momento de realizar la formación.<br/><br/>" & Trim(nombctr) & " <em>'duración por curso es de 1,30 horas' aprox.</em><br/><br/>Para acceder a tu cuenta privada de formación haz lo siguiente:<br/>     1º Pincha en el siguiente enlace " & total200 & "<br/>     2º Inserta tu Usuario que es tu DNI con letra (ejemplo 12345678T).<br/>     3º Inserta la contraseña que es tu fecha de nacimiento (ejemplo 31051982 (DDMMAAAA)).<br/><br/><em>'Empieza haciendo lo necesario, después lo posible y de repente estar haciendo lo imposible.'</em><br/><br/>Un saludo,<br/>El equipo de <font color=" & Chr(34) & "#008587" & Chr(34) & ">Privavia</font><br/><br/>Para cualquier duda/incidencia, por favor pónganse en contacto con nuestro departamento de soporte.<br/>E-mail: rrhh@formacion.example<br/>Teléfono de contacto 900 000 000.<br/><br/>Antes de imprimir este correo y sus documentos, piense bien si es realmente necesario."

                            .Body = .Body & "</TABLE><br/>" &
                            "Gestionado automáticamente por Privavia-Gestión<br/>" &
                            "Correo enviado automáticamente, no responda a este correo. Su correo no será respondido.<br/>" &
                            "<font size = " & línea1 & "><font face= " & Chr(34) & "Verdana, Arial, Helvetica, sans-serif" & Chr(34) & "<font color = " & Chr(34) & "Teal" & Chr(34) & "><font style = " & Chr(34) & "font-style: italic" & Chr(34) & "<br/>" &
                           "<img src= " & imagenempresa & " height=" & altoimagen3 & " width=" & anchoimagen3 & " /><br/>" &
                            "AVISO<br/>" &
                            "El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje.<br/><br/>" &
                           "PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío de información, respuesta a " &
                           "consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En " &
                           "caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a " &
                           "través de la siguiente dirección de correo electrónico: datos@formacion.example</strong>"


                            .IsBodyHtml = True
                            .Priority = MailPriority.Normal
                        End With
                        Try
                            ' Nothing is sent when the course-name list is empty. If Send throws,
                            ' the error is swallowed and the three resets below are skipped.
                            If nombctr2 <> "" Then
                                smtpCl.Send(correo)
                            End If
                            nombctr = ""
                            nombctr2 = ""
                            envmail = 0
                        Catch ex2 As Exception
                        End Try
                    End If

                End If
            Next

            ' Refreshes both grids so that newly enrolled workers move from the left grid to the
            ' right one. A False result closes the connection and leaves; the Finally block still
            ' re-enables the button.
            If Not BuscaCursos() Then ConexionPrivavia2.Close() : Exit Sub
            ConexionPrivavia2.Close()

            DataGridViewaccursos.ClearSelection()
            MsgBox(contadorreg & " Usuarios registrados o eliminados con exito, correo enviado y añadidos al curso de " & nombctr2)

            ' Lists each worker and course skipped because a live enrolment already existed.
            If cursosYaInscritos <> "" Then
                MsgBox("Estos trabajadores ya estan inscritos a alguno de los cursos seleccionados " & cursosYaInscritos)
            End If
            cursosYaInscritos = ""

        Finally
            ' Runs on every path out of the Try, so the button cannot stay disabled.
            PictureBox3PREP.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Searches and lists, for the ticked courses, the workers still to enrol (left grid) and those
    ''' enrolled (right grid). Returns False where a filter is missing and the search stops there.
    ''' Enrolling (PictureBox3PREP) and the search button both end with it.
    ''' </summary>
    Private Function BuscaCursos() As Boolean
        ' ccuso numbers the ticked courses. idcursoDIN becomes the IN list "@curso1,@curso2,…" and
        ' idcursoDI the OR condition used by the right-hand query.
        Dim ccuso As Integer = 0
        Dim idcursoDIN, idcursoDI As String
        idcursoDIN = ""
        idcursoDI = ""
        Dim parametrosFiltro As New Dictionary(Of String, Object)

        'SACAMOS LAS ID DE LOS CURSOS SELECCIONADOS
        For Each filatodascur As DataGridViewRow In DataGridViewaccursos.Rows
            Dim sel2 As Boolean = filatodascur.Cells("Selpcu2c").Value
            If sel2 = True Then
                ccuso = ccuso + 1
                If ccuso = 1 Then
                    idcursoDIN = "@curso" & ccuso
                    idcursoDI = ("CFIDCURSO = @curso" & ccuso)
                Else
                    idcursoDIN = idcursoDIN & ",@curso" & ccuso
                    idcursoDI = idcursoDI & " or CFIDCURSO = @curso" & ccuso
                End If
                ' Each ticked course's TCPIDCURSO goes into the shared parameter dictionary under
                ' its numbered name; Nothing becomes "".
                parametrosFiltro("@curso" & ccuso) = If(filatodascur.Cells("TCPIDCURSO").Value, "")
                ' Parentheses are added on every pass. With two courses the first pass gives
                ' "(CFIDCURSO = @curso1)" and the second gives "((CFIDCURSO = @curso1) or
                ' CFIDCURSO = @curso2)".
                idcursoDI = "(" & idcursoDI & ")"

            End If
        Next

        ' With no course ticked, both the IN list and the OR condition would be empty, so the
        ' search stops here.
        If ccuso = 0 Then
            MsgBox("Falta seleccionar algun curso")
            Me.Cursor = Cursors.Default
            Return False
        End If

        'ASIGNAMOS CENTRO
        Dim centro As String
        ' Same centre and company mapping as in the click handler, so a search launched on its own
        ' also sets the shared codes.
        centro = ComboBoxcentcu.Text
        Select Case centro
            Case "Madrid"
                valorCentroacu = "1"
            Case "Guadalajara"
                valorCentroacu = "19"
            Case "Malaga"
                valorCentroacu = "2"
            Case "Sevilla"
                valorCentroacu = "3"
            Case "Servicios internos"
                valorCentroacu = "99"
            Case "Barcelona"
                valorCentroacu = "8"
            Case "Bilbao"
                valorCentroacu = "48"
            Case "Valencia"
                valorCentroacu = "46"
        End Select

        Dim empresacur As String
        empresacur = ComboBox4empcu.Text
        Select Case empresacur
            Case "ETT"
                valorEmpresaacu = "1"
            Case "OUTSOURCING"
                valorEmpresaacu = "3"
            Case "ALDETALLE"
                valorEmpresaacu = "5"
            Case "RIARYS"
                valorEmpresaacu = "6"
            Case "HORECA"
                valorEmpresaacu = "9"
        End Select

        Dim empre2 As String = ""
        ' Zero-pads the client box to three characters for the zone match: "7" gives "007", "42"
        ' gives "042", "123" stays. Length is measured before trimming, and lengths outside 1–3
        ' leave empre2 empty.
        If Len(TextBox11VPETTac.Text) = 2 Then empre2 = "0" & TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 1 Then empre2 = "00" & TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 3 Then empre2 = TextBox11VPETTac.Text.Trim

        Dim vaciovatraba As String = ""
        Dim vaciovacand As String = ""
        Dim vaciovatraba3 As String

        ' The bounds are compared as strings, so an empty box fails the first test. A passing
        ' value filters by client and company, or by zone (first character = company code, next
        ' three = empre2) with EMPRESA 1. Otherwise only the company is filtered.
        If TextBox11VPETTac.Text > "0" And TextBox11VPETTac.Text <= "999999" Then
            vaciovatraba = " and ((IDCLIENTE = @idcliente and EMPRESA = @empresa ) or (SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(zona,2,3) = @empre2 and EMPRESA = 1) )"
        Else
            vaciovatraba = " and EMPRESA = @empresa"
        End If

        vaciovatraba3 = ""
        ' A worker code restricts both grids to that candidate. Its TRTRABAJADOR is stored in
        ' TTIASGCUR, and the code itself in CANDITRA for the @candidato parameter.
        If TextBox1VPETTac.Text > "0" And TextBox1VPETTac.Text <= "999999" Then
            Dim comando417t As New SqlCommand("SELECT TRTRABAJADOR FROM TRABAJADOR WHERE TRCODIGO = @codigo and trempresa = @empresa and trcentro = @centro", ConexionSYDANIA)
            comando417t.Parameters.AddWithValue("@codigo", TextBox1VPETTac.Text)
            comando417t.Parameters.AddWithValue("@empresa", If(valorEmpresaacu, ""))
            comando417t.Parameters.AddWithValue("@centro", If(valorCentroacu, ""))
            Dim dasd1t As DataTable
            dasd1t = New DataTable
            Dim daptd1t As New SqlDataAdapter(comando417t)
            Try
                daptd1t.Fill(dasd1t)
            Catch ex9 As Exception
                MsgBox("No se ha podido buscar el codigo del trabajador", vbCritical)
                Me.Cursor = Cursors.Default
                Return False
            End Try
            ' With no matching row TTIASGCUR keeps its previous value, but the code filter is
            ' still applied.
            If dasd1t.Rows.Count > 0 Then
                TTIASGCUR = Convert.ToString(dasd1t.Rows(0).Item("TRTRABAJADOR"))
            End If
            CANDITRA = TextBox1VPETTac.Text.Trim
            vaciovatraba3 = " and (trcodigo = @trcodigo and trempresa = @empresa)"
            vaciovacand = " AND CFCANDIDATO = @candidato and CFEMPRESA = @empresa"
        End If
        ' The centre filter is added to both restaurant-based queries in every case.
        Dim vaciocentrarbac As Object = " and centro = @centro"

        Dim fechas, fechas3 As String
        fechas = ""
        ' "Only active" keeps rows starting today or later. Otherwise both the start and end dates
        ' must fall inside the two pickers' range. Each date is the first ten characters of its
        ' culture-formatted text, put directly into the SQL.
        If CheckBoxsoloactv.Checked = True Then
            fechas = " and (FECHAINICIO >= '" & Mid(Date.Now, 1, 10) & "') "
        Else
            fechas = " and (FECHAINICIO >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'  and FECHAFIN <= '" & Mid(DateTimePicker2cur.Value, 1, 10) & "')"
        End If

        Dim vaciocatac As String = ""
        ' When categories are not ignored, a category must be chosen. The same @categoria
        ' parameter matches idcategoria when a client filter is active, and IDDPTO otherwise.
        If CheckBoxigcatcu.Checked = False Then
            If ComboBoxcatcu.Text = "" Then
                MsgBox("Falta seleccionar la categoria")
                Me.Cursor = Cursors.Default
                Return False
            End If
            If TextBox11VPETTac.Text > "0" And TextBox11VPETTac.Text <= "999999" Then
                vaciocatac = " and idcategoria = @categoria"
            Else
                vaciocatac = " and IDDPTO = @categoria"
            End If
        End If

        Dim camposdatos, camposdatos2 As String
        camposdatos = ""
        camposdatos2 = ""
        ' When client columns are hidden, empty placeholders take their place. This keeps the
        ' result at twelve columns so the fixed header indexes below still match.
        If CheckBoxverclicur.Checked = True Then
            camposdatos = ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
            camposdatos2 = ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
        Else
            camposdatos = ",'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE"
            camposdatos2 = ""
        End If

        ' Every parameter is always added; each query uses only those that appear in its
        ' fragments.
        parametrosFiltro("@idcliente") = TextBox11VPETTac.Text.Trim
        parametrosFiltro("@empresa") = If(valorEmpresaacu, "")
        parametrosFiltro("@empre2") = empre2
        parametrosFiltro("@trcodigo") = TextBox1VPETTac.Text.Trim
        parametrosFiltro("@candidato") = If(CANDITRA, "")
        parametrosFiltro("@centro") = If(valorCentroacu, "")
        parametrosFiltro("@categoria") = If(ComboBoxcatcu.SelectedValue, "")

        Dim cadenasql4 As String = ""
        ' Default query: workers on the contract type shown who match the filters, are not in
        ' state F, C or P, and have no CURSOSPRL row for any ticked course in the same company.
        ' Unlike the enrolment check, this exclusion ignores expiry.
        If CheckBoxestructura.Checked = False Then
            cadenasql4 = "SELECT DISTINCT EMPRESA, IDTRABAJADOR, TRCODIGO, TRABAJADOR" & camposdatos & ", 
        IDCATEGORIA, CATEGORIA, MAX(FECHAINICIO) AS FECHAINICIO, MAX(FECHAFIN) AS FECHAFIN FROM PRIVAVIA.DBO.RESTAURACION
        LEFT JOIN NO3001.DBO.TRABAJADOR ON EMPRESA = TREMPRESA AND TRTRABAJADOR = IDTRABAJADOR
        LEFT JOIN PRIVAVIA.DBO.CURSOSPRL ON TRCODIGO = CFCANDIDATO AND CFEMPRESA = TREMPRESA
        WHERE (TIPOCONTRATO IN ('diario de contrato')) 
        " & vaciocatac & " " & vaciovatraba & " " & fechas & " " & vaciocentrarbac & " " & vaciovatraba3 & "
        AND (ESTADO NOT IN ('F', 'C', 'P') OR ESTADO IS NULL)
        AND TRCODIGO not in  (
        SELECT  CFCANDIDATO FROM PRIVAVIA.DBO.CURSOSPRL 
        WHERE    (CFIDCURSO IN (" & idcursoDIN & "))  and (CFEMPRESA = TREMPRESA) " & vaciovacand & ")
            GROUP BY EMPRESA, IDTRABAJADOR, TRCODIGO, TRABAJADOR " & camposdatos2 & ", IDCATEGORIA, CATEGORIA, CFFECHAENVIO
            ORDER BY TRABAJADOR"
        Else
            'Estructura
            cadenasql4 = "select trempresa as EMPRESA,trtrabajador as IDTRABAJADOR,trcodigo,trnombrecompleto as TRABAJADOR,'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE,ctcatepuesto as IDCATEGORIA,'' as CATEGORIA
    ,max(ctfechaini) as FECHAINICIO,max(ctfechafinreal) as fechafin,0 AS CAD,trcentro
    from no3001.dbo.trabajador inner join no3001.dbo.contra on trtrabajador = cttrabajador and ctempresa = trempresa and ctcentro = trcentro
    where ctcentro = 99 and ctfechafinreal is null
    group by trempresa ,trtrabajador,trcodigo,trnombrecompleto ,ctcatepuesto,trcentro
    order by trnombrecompleto"
        End If

        ' Assigned after the structure branch, so this query replaces either one when checked. It
        ' lists workers without a matching contract and not enrolled in the ticked courses; only
        ' the worker-code and candidate filters apply.
        If CheckBoxsincontra.Checked = True Then
            cadenasql4 = "select  trempresa as EMPRESA,trtrabajador as IDTRABAJADOR,trcodigo,trnombrecompleto as TRABAJADOR,'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE,
    '' as IDCATEGORIA,'' as CATEGORIA ,trentrevistafecha as FECHAINICIO,'' as fechafin,0 AS CAD,trcentro
    from no3001.dbo.trabajador where  (trtrabajador not in ( select cttrabajador from no3001.dbo.contra where  trtrabajador = cttrabajador and trempresa = ctempresa and ctcentro = trcentro)
		or trtrabajador not in ( select cttrabajador from no3001.dbo.contra where  trtrabajador = cttrabajador and trempresa = ctempresa and ctcliente = 999999 and ctcentro = trcentro
		and ctfechafinreal is not null))
    and trcodigo not in (SELECT  CFCANDIDATO FROM PRIVAVIA.DBO.CURSOSPRL 
    WHERE    (CFIDCURSO IN (" & idcursoDIN & ")  and (CFEMPRESA = TREMPRESA) " & vaciovacand & "))
		--and trentrevistafecha >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'
    " & vaciovatraba3 & "
    order by trnombrecompleto"

        End If

        Dim datos3 As New SqlCommand(cadenasql4, ConexionPrivavia)
        For Each parametro As KeyValuePair(Of String, Object) In parametrosFiltro
            datos3.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        Dim dapt3 As New SqlDataAdapter(datos3)
        Dim dtsd1t3 As New DataTable
        ' No error handling here: a failed query throws out of BuscaCursos to its caller.
        dapt3.Fill(dtsd1t3)
        DataGridViewtracur.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewtracur.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        Dim contadortrab As Integer = dtsd1t3.Rows.Count
        DataGridViewtracur.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewtracur.DataSource = dtsd1t3
        ' The flag makes sure celdapcu is inserted only once, at index 0. That is why the data
        ' columns are addressed from index 1.
        If contaCOM2ac = 0 Then
            DataGridViewtracur.Columns.Insert(0, celdapcu)
            contaCOM2ac = 1
        End If

        ' Indexes 1–12 follow the column order of the default query; the other two queries return
        ' two more columns (CAD, trcentro) that keep their own names.
        DataGridViewtracur.Columns(1).HeaderText = "EM"
        DataGridViewtracur.Columns(1).Width = 30
        DataGridViewtracur.Columns(2).HeaderText = "SYDANIA"
        DataGridViewtracur.Columns(2).Width = 60
        DataGridViewtracur.Columns(3).HeaderText = "Cand"
        DataGridViewtracur.Columns(3).Width = 60
        DataGridViewtracur.Columns(4).HeaderText = "Trabajador"
        DataGridViewtracur.Columns(4).Width = 180
        DataGridViewtracur.Columns(5).HeaderText = "Cli"
        DataGridViewtracur.Columns(5).Width = 40
        DataGridViewtracur.Columns(6).HeaderText = "Cliente"
        DataGridViewtracur.Columns(6).Width = 180
        DataGridViewtracur.Columns(7).HeaderText = "Sub"
        DataGridViewtracur.Columns(7).Width = 40
        DataGridViewtracur.Columns(8).HeaderText = "Subcliente"
        DataGridViewtracur.Columns(8).Width = 180
        DataGridViewtracur.Columns(9).HeaderText = "Cat"
        DataGridViewtracur.Columns(9).Width = 40
        DataGridViewtracur.Columns(10).HeaderText = "Categoría"
        DataGridViewtracur.Columns(10).Width = 180
        DataGridViewtracur.Columns(11).HeaderText = "Inicio"
        DataGridViewtracur.Columns(11).Width = 80
        DataGridViewtracur.Columns(12).HeaderText = "Fin"
        DataGridViewtracur.Columns(12).Width = 80
        Labelconttra.Text = contadortrab

        '------------DATAGRID DE LA DERECHA-----------------

        Dim cadenasql7 As Object
        ' Right-hand grid: enrolments in the ticked courses for the filtered workers. CAD is the
        ' days left: CFCADUCIDAD 365 sent 30 days ago gives 335, and an expired one is negative.
        cadenasql7 = "SELECT distinct EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Mid(Date.Now, 1, 10) & "') AS CAD,CFIDCURSO
    FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO and cFcentro = trcentro
		inner join RESTAURACION on EMPRESA  = trempresa and IDTRABAJADOR = trtrabajador and trcentro = centro
    where  (TIPOCONTRATO IN ('diario de contrato'))  " & vaciocatac & " " & vaciovatraba & " " & fechas & " " & vaciocentrarbac & " " & vaciovatraba3 & "
    and  " & idcursoDI & "
    AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
    --and ((DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "') > CFCADUCIDAD) OR (DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "') IS NULL))
    AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa and cFcentro = trcentro)

    group by EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
    order by TRABAJADOR"

        'Cambiamos tambien la busqueda de consulta de asignacion de cursos para mostrarlos cuando no tienen el primer contrato
        If CheckBoxsincontra.Checked = True Then

            ' Without-contract variant: it drops the restaurant join, so only the worker-code
            ' filter and the ticked-course condition apply.
            cadenasql7 = "SELECT distinct CFEMPRESA as EMPRESA,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,
    CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Mid(Date.Now, 1, 10) & "') AS CAD,CFIDCURSO
    FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO and cFcentro = trcentro
		where CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa and cFcentro = trcentro)
    " & vaciovatraba3 & " and  " & idcursoDI & "
    
    --and ((DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "') > CFCADUCIDAD) OR (DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "') IS NULL))
   
    group by CFEMPRESA,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
    order by trnombrecompleto"

        End If


        ' Uses the same parameter dictionary as the left-hand query.
        Dim comando433 As New SqlCommand(cadenasql7, ConexionPrivavia)
        For Each parametro As KeyValuePair(Of String, Object) In parametrosFiltro
            comando433.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        Dim dasd1 As DataTable
        Dim daptd1 As New SqlDataAdapter(comando433)
        dasd1 = New DataTable
        daptd1.Fill(dasd1)
        DataGridViewcurasig.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewcurasig.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        Dim contadorcurasig As Integer = dasd1.Rows.Count
        DataGridViewcurasig.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        DataGridViewcurasig.DataSource = dasd1
        ' Same one-time insertion as in the left grid, tracked by its own flag.
        If contaCOM2ac2 = 0 Then
            DataGridViewcurasig.Columns.Insert(0, celdapcu2)
            contaCOM2ac2 = 1
        End If

        DataGridViewcurasig.Columns(1).HeaderText = "EM"
        DataGridViewcurasig.Columns(1).Width = 30
        DataGridViewcurasig.Columns(2).HeaderText = "SYDANIA"
        DataGridViewcurasig.Columns(2).Width = 60
        ' The candidate code and course id columns are hidden but remain in the bound table.
        DataGridViewcurasig.Columns(3).Visible = False
        DataGridViewcurasig.Columns(4).HeaderText = "Trabajador"
        DataGridViewcurasig.Columns(4).Width = 180
        DataGridViewcurasig.Columns(5).HeaderText = "Curso"
        DataGridViewcurasig.Columns(5).Width = 180
        DataGridViewcurasig.Columns(6).HeaderText = "Envio"
        DataGridViewcurasig.Columns(6).Width = 80
        DataGridViewcurasig.Columns(7).HeaderText = "Caduc"
        DataGridViewcurasig.Columns(7).Width = 40
        DataGridViewcurasig.Columns(8).Visible = False

        ' Restores the cursor set by the caller and signals that both grids were refreshed.
        Me.Cursor = Cursors.Default
        Return True
    End Function
End Class
