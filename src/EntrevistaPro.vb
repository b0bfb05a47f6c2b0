' A Windows Forms dialog for one candidate that saves a second-interview assessment and enrols the
' candidate in safety-training courses. On load it fills two grids: courses the candidate can
' still be sent, and courses already assigned with their remaining days. Button1 writes the
' free-text assessment and the star value picked through four mutually exclusive checkboxes to the
' Trabajador row, then closes the form. The picture-box handler sends each selected course to a
' remote enrolment API through Mandacurso2, records new assignments and a trace row, emails the
' access instructions and reloads both grids. Candidate code, company id and user come from shared
' values in AsignacionVariables, so these must be set before the form opens.
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Text


Public Class EntrevistaPro

    ''' <summary>
    ''' Star rating as text, "1" to "4", set by the checkbox click handlers. It stays Nothing until
    ''' a checkbox is clicked, and Button1 then writes an empty string in its place.
    ''' </summary>
    Dim VALORA1 As String
    ''' <summary>
    ''' Timestamp captured once per save so the same value goes to FechaE2.
    ''' </summary>
    Dim FECHAMOD As Date
    Dim contaCOM2ac2c As Integer = 0
    Dim contaCOM2ac2 As Integer = 0
    Dim celdapcuc As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' These connections are never opened explicitly. SqlDataAdapter.Fill opens a closed connection
    ''' and closes it again, which is how the load, refresh and trace queries use them.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Sent as the "Tipo" field of every enrolment request by Mandacurso2. The send handler resets
    ''' it to "I" before each batch.
    ''' </summary>
    Dim TipoAccion = "I"

    ''' <summary>
    ''' Saves the second interview. It maps the company code, checks both required inputs, then runs
    ''' a parameterised UPDATE on its own connection and closes the form only on success.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim respuesta1 As Int32 = 0
        ' Maps the company code to the numeric id used in the course tables. For example "ALD"
        ' gives "5", and any unlisted code falls back to "1".
        Select Case AsignacionVariables.EMPRESA
            Case "ETT"
                AsignacionVariables.emp = "1"
            Case "OUT"
                AsignacionVariables.emp = "3"
            Case "ALD"
                AsignacionVariables.emp = "5"
            Case "RIA"
                AsignacionVariables.emp = "6"
            Case Else
                AsignacionVariables.emp = "1"
        End Select
        ' The text assessment is checked before the stars. Each failure only shows a message and
        ' leaves the form open for correction.
        If TextBox2.Text = "" Then
            MsgBox("FALTA LA VALORACION PERSONAL POR RELLENAR")

        ElseIf CheckBox46.Checked = False And CheckBox47.Checked = False And CheckBox48.Checked = False And CheckBox45.Checked = False Then
            MsgBox("FALTA LA VALORACION DE ESTRELLAS POR RELLENAR")
        Else
            FECHAMOD = DateTime.Now
            ' A local connection, separate from the form's fields, opened explicitly here and
            ' closed after the update.
            Dim cnn As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
                cnn.Open()

            If cnn.State = ConnectionState.Open Then
                ' Entrevista2 is set to the literal 'S'. The rows to update are matched by
                ' trcodigo.
                Dim sqlcommand As New SqlCommand("UPDATE Trabajador 
                                        SET Entrevista2 = 'S',
                                        QuienE2 = @quien, 
                                        FechaE2 = @fecha, 
                                        ObservaE2 = @observa,
                                        ValorEstrella2 = @valor

                                        FROM TRABAJADOR
                                        WHERE trcodigo = @codigo", cnn)
                ' If(..., "") turns a Nothing value into an empty string, because SqlClient treats
                ' a parameter whose Value is Nothing as not supplied.
                sqlcommand.Parameters.AddWithValue("@quien", If(AsignacionVariables.NOMBREACCESO, ""))
                sqlcommand.Parameters.AddWithValue("@fecha", FECHAMOD)
                sqlcommand.Parameters.AddWithValue("@observa", TextBox2.Text)
                sqlcommand.Parameters.AddWithValue("@valor", If(VALORA1, ""))
                sqlcommand.Parameters.AddWithValue("@codigo", If(AsignacionVariables.CodigoCandidato, ""))
                ' Fill is used only to execute the UPDATE. The DataTable stays empty.
                Dim sqldataadapter As New SqlDataAdapter(sqlcommand)
                Dim DataTable As New DataTable
                sqldataadapter.Fill(DataTable)

                cnn.Close()
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
                ' These lines are reached only after a successful update. The connection-failure
                ' branch exits before them, so the form stays open.
                Me.Cursor = Cursors.Default
                Me.Close()

            End If

    End Sub

    ''' <summary>
    ''' The four click handlers make the checkboxes behave like radio buttons. For example, clicking
    ''' CheckBox47 sets VALORA1 to "3" and clears the other three. Clicking a box that is already
    ''' checked unchecks it while VALORA1 keeps its value, so Button1 then reports the stars as
    ''' missing.
    ''' </summary>
    Private Sub CheckBox45_Click(sender As Object, e As EventArgs) Handles CheckBox45.Click
        VALORA1 = "1"
        CheckBox46.Checked = False
        CheckBox47.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox46_Click(sender As Object, e As EventArgs) Handles CheckBox46.Click
        VALORA1 = "2"
        CheckBox45.Checked = False
        CheckBox47.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox47_Click(sender As Object, e As EventArgs) Handles CheckBox47.Click
        VALORA1 = "3"
        CheckBox46.Checked = False
        CheckBox45.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox48_Click(sender As Object, e As EventArgs) Handles CheckBox48.Click
        VALORA1 = "4"
        CheckBox46.Checked = False
        CheckBox47.Checked = False
        CheckBox45.Checked = False
    End Sub

    ''' <summary>
    ''' Closes without saving anything.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the worker name and loads both course grids for the candidate held in CodigoCandidato
    ''' under company emp.
    ''' </summary>
    Private Sub EntrevistaPro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = AsignacionVariables.TRABAJADOR

        celdapcuc.Name = "Selpcux"
        celdapcuc.HeaderText = "S"
        celdapcuc.Width = 25


        ' Lists courses in use (TCPENUSO = 0) whose names contain PRL or RIESGO. It excludes any
        ' course id the candidate already has a matching CURSOSPRL row for under this company.
        ' DISTINCT removes the duplicates the left join yields when a course has many enrolments.
        Dim CRACOURS As New SqlCommand("SELECT distinct TCPNOMBRE,TCPIDCURSO 
		FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO 
		left join PRIVAVIA.dbo.CURSOSPRL on CFIDCURSO = TCPIDCURSO 
		where TCPENUSO = 0 
        and (TCPNOMBRE like '%PRL%' OR TCPNOMBRE like '%RIESGO%')
		and CFIDCURSO not IN (SELECT CFIDCURSO from CURSOSPRL where CFCANDIDATO = @candidato AND CFEMPRESA = @empresa and 
		(CFCURSO like '%PRL%' OR CFCURSO like '%RIESGO%'))", ConexionPrivavia)
        CRACOURS.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
        CRACOURS.Parameters.AddWithValue("@empresa", AsignacionVariables.emp)
        Dim TABCUR1 As New DataTable
        Dim sqlda1 As New SqlDataAdapter(CRACOURS)
        sqlda1.Fill(TABCUR1)
        ' Columns are styled by position: 0 is the name and 1 is the hidden id. The send handler
        ' reads the same values by column name, TCPIDCURSO and TCPNOMBRE, so the SELECT aliases
        ' must not change.
        DataGridViewaccursos.DataSource = TABCUR1
        DataGridViewaccursos.Columns(0).HeaderText = "Curso"
        DataGridViewaccursos.Columns(0).Width = 230
        DataGridViewaccursos.Columns(1).Visible = False

        ' CAD is the remaining validity in days: CFCADUCIDAD minus the days from CFFECHAENVIO to
        ' @hoy. For example, a 30-day course sent 12 days ago shows 18. The worker table is joined
        ' from another database on company and candidate code.
        Dim consulta As String = "SELECT distinct trcodigo,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,@hoy) AS CAD,CFIDCURSO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where  CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where  CFCANDIDATO = trcodigo and CFEMPRESA = trempresa )
        AND CFCANDIDATO = @candidato AND CFEMPRESA = @empresa 
        group by trEMPRESA,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
        order by cfcurso"

        Dim CRACOURS2 As New SqlCommand(consulta, ConexionPrivavia)
        ' @hoy is the first ten characters of the current date converted to text in the machine's
        ' culture. SQL Server then parses that text as a date using its own date-format settings.
        CRACOURS2.Parameters.AddWithValue("@hoy", Mid(Date.Now, 1, 10))
        CRACOURS2.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
        CRACOURS2.Parameters.AddWithValue("@empresa", AsignacionVariables.emp)
        Dim sqlda2 As New SqlDataAdapter(CRACOURS2)
        Dim TABCUR2 As New DataTable
        sqlda2.Fill(TABCUR2)
        Dim numcursos As Integer = TABCUR2.Rows.Count
        DataGridViewcurasig.DataSource = TABCUR2


        ' Column positions follow the SELECT order: trcodigo, cfcurso, send date, CAD and the
        ' course id. The first and last are hidden.
        DataGridViewcurasig.Columns(0).Visible = False
        DataGridViewcurasig.Columns(1).HeaderText = "Curso"
        DataGridViewcurasig.Columns(1).Width = 180
        DataGridViewcurasig.Columns(2).HeaderText = "Envio"
        DataGridViewcurasig.Columns(2).Width = 80
        DataGridViewcurasig.Columns(3).HeaderText = "Caduc"
        DataGridViewcurasig.Columns(3).Width = 40
        DataGridViewcurasig.Columns(4).Visible = False

        ' Clears the default selection of the first row. The send handler processes SelectedRows,
        ' so a preselected row would otherwise be sent without the user choosing it.
        If DataGridViewaccursos.Rows.Count > 0 Then
            DataGridViewaccursos.Rows(0).Selected = False
        End If
    End Sub


    ''' <summary>
    ''' Enrols the candidate in every selected course. For each row it loads the worker, calls the
    ''' enrolment API, inserts a CURSOSPRL row and a trace if the course is not already active, and
    ''' emails the access details. It then closes its connection and reloads both grids. The Async
    ''' Sub lets the API call run without freezing the form.
    ''' </summary>
    Private Async Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click


        Dim result As MsgBoxResult = MsgBox("¿Estas seguro de enviar el curso seleccionado?. Se le enviará un correo con los accesos", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            ' Mandacurso2 reads this field, so it must be set before the loop starts.
            TipoAccion = "I"

            Dim aux1 As Integer = 0
            ' CORREOSCU and TABCUR receive the course name only when a new CURSOSPRL row is
            ' inserted. They are cleared at the end of each row, so each email lists one course
            ' and a row with no insert sends no email.
            Dim CORREOSCU As String = ""
            Dim TABCUR As String = ""
            Dim cursosYaInscritos As String = ""
            Dim contador As Integer = 0
            Dim pasa As Integer = 0
            Dim correocu As String = ""
            Dim nombrecompletocu As String = ""
            Me.Cursor = Cursors.WaitCursor
            ' Opened explicitly and kept open for the whole loop. Every early Exit Sub closes it
            ' first.
            Dim ConexionCursos As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            ConexionCursos.Open()


            For Each fila As DataGridViewRow In DataGridViewaccursos.SelectedRows
                Dim EMP1 As String = AsignacionVariables.emp
                aux1 = aux1 + 1
                ' Read by column name, so these depend on the aliases of the available-courses
                ' query.
                Dim NOMBRECURSO As Object = fila.Cells("TCPNOMBRE").Value
                Dim IDCURSO As Object = fila.Cells("TCPIDCURSO").Value
                ' The worker record is looked up again for each selected row, on the
                ' ConexionSYDANIA field, by candidate code and company.
                Dim Consulta6 As New SqlCommand("select trnif,trnombre,trapellido1,tremail,trpoblacion,trfechanac,trcodigo,trtrabajador from trabajador where trcodigo = @candidato and trempresa = @empresa", ConexionSYDANIA)
                Consulta6.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
                Consulta6.Parameters.AddWithValue("@empresa", If(AsignacionVariables.emp, ""))
                Dim Adaptador6 As New SqlDataAdapter(Consulta6)
                Dim Tabla6 As New DataTable
                Try
                    Adaptador6.Fill(Tabla6)
                Catch ex As Exception
                    MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionCursos.Close()
                    Exit Sub
                End Try
                'SI HAY REGISTROS ES QUE EXISTE 
                If Tabla6.Rows.Count = 0 Then
                    MsgBox("No se ha encontrado el trabajador", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionCursos.Close()
                    Exit Sub
                End If
                Dim FechaNacTexto As String = Convert.ToString(Tabla6.Rows(0).Item("trfechanac"))

                ' Builds the DDMMYYYY password from fixed positions of the date text. This assumes
                ' a day/month/year culture: "31/05/1982 0:00:00" gives "31051982", the format the
                ' email tells the worker to use.
                Dim FECHANAC As String = Mid(FechaNacTexto, 1, 2) + Mid(FechaNacTexto, 4, 2) + Mid(FechaNacTexto, 7, 4)
                Dim NIF As String = Trim(Convert.ToString(Tabla6.Rows(0).Item("trnif")))

                Dim contrase As String = FECHANAC
                nombrecompletocu = Trim(Convert.ToString(Tabla6.Rows(0).Item("trnombre")))
                Dim Apecu As String = Trim(Convert.ToString(Tabla6.Rows(0).Item("trapellido1")))
                correocu = Trim(Convert.ToString(Tabla6.Rows(0).Item("tremail")))
                Dim LOCALUTRA As String = Trim(Convert.ToString(Tabla6.Rows(0).Item("trpoblacion")))
                Dim CODTTI As String = Trim(Convert.ToString(Tabla6.Rows(0).Item("trtrabajador")))
                Dim codigo As String = Trim(Convert.ToString(Tabla6.Rows(0).Item("trcodigo")))


                Dim enrolOk As Boolean = True
                Try
                    ' The API receives the trimmed NIF as the user name and the birth-date digits
                    ' as the password, the same values the email describes.
                    Dim JSONSTRING As String = Await Mandacurso2(Trim(NIF), Trim(contrase), Trim(nombrecompletocu), Trim(Apecu), Trim(correocu), Trim(LOCALUTRA), CStr(IDCURSO))
                    ' The response must be a JSON array of EnrolClass. A single JSON object fails
                    ' to deserialize here with a JsonException, which aborts the batch. A Nothing
                    ' result marks only this row as failed.
                    Dim objects As EnrolClass() = JsonConvert.DeserializeObject(Of EnrolClass())(JSONSTRING)
                    If objects Is Nothing Then
                        enrolOk = False
                        objects = New EnrolClass() {}
                    End If
                    For Each ENROLAMIENTOS As EnrolClass In objects
                        Dim errorno = ENROLAMIENTOS.errorno
                        Dim error_mensaje = ENROLAMIENTOS.error_mensaje

                        ' errorno 1 means success. The first entry with any other value is shown,
                        ' and this row is then skipped without touching the database or sending
                        ' mail.
                        If errorno <> 1 Then
                            MsgBox($"Error {errorno}: {error_mensaje}", MsgBoxStyle.Critical, "Error en respuesta")
                            enrolOk = False
                            Exit For
                        End If
                    Next
                Catch ex As JsonException
                    MsgBox($"Error al procesar la respuesta JSON: {ex.Message}", MsgBoxStyle.Critical, "Error de Deserialización")
                    Me.Cursor = Cursors.Default
                    ConexionCursos.Close()
                    Exit Sub
                Catch ex As Exception
                    MsgBox($"Ocurrió un error: {ex.Message}", MsgBoxStyle.Critical, "Error")
                    Me.Cursor = Cursors.Default
                    ConexionCursos.Close()
                    Exit Sub
                End Try
                If Not enrolOk Then Continue For


                '28/10/2022 ÑAPA PARA QUE NO MANDE MAIL EN CASO DE QUE YA TENGA EL CURSO
                Dim consultaCurso = "SELECT isnull(trtrabajador,0) as SYDANIA, trnombrecompleto,CFCANDIDATO,CFEMPRESA,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFESTADO,CFCADUCIDAD,CFIDCURSO
                            ,(CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, @hoy))) as caducidad
                            FROM PRIVAVIA.dbo.CURSOSPRL
                            left join no3001.dbo.trabajador on trempresa = CFEMPRESA and trcodigo = CFCANDIDATO
                            left join TIPOSCURSOSSHERCO on CFIDCURSO = TCPIDCURSO
                            where (CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, @hoy))) > 1
                            and CFCANDIDATO = @codigo and CFEMPRESA = @empresa and CFIDCURSO = @idcurso
                            order by trtrabajador"

                ' Runs on the explicitly opened ConexionCursos, with the same text date for @hoy
                ' as the grid query.
                Dim Consu7 As New SqlCommand(consultaCurso, ConexionCursos)
                Consu7.Parameters.AddWithValue("@hoy", Mid(Date.Now, 1, 10))
                Consu7.Parameters.AddWithValue("@codigo", codigo)
                Consu7.Parameters.AddWithValue("@empresa", If(EMP1, ""))
                Consu7.Parameters.AddWithValue("@idcurso", If(IDCURSO, ""))
                Dim Adap7 As New SqlDataAdapter(Consu7)
                Dim Tab7 As New DataTable
                Try
                    Adap7.Fill(Tab7)
                Catch ex As Exception
                    MsgBox("Error al comprobar si ya tiene el curso" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionCursos.Close()
                    Exit Sub
                End Try
                Dim CODAUTO As String = ""
                Dim INST As String = ""
                Dim ALTATC As Integer = 0
                ' Sent as CFPRESENCIAL, so courses sent from this form are always recorded as "N".
                Dim PREC As String = "N"
                Dim CPE As String = ""
                ' No active assignment exists, so a new one is inserted and the course name is
                ' queued for the email.
                If Tab7.Rows.Count = 0 Then
                    Dim Consulta5 As New SqlCommand("INSERT INTO CURSOSPRL (CFCANDIDATO,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFIDCURSO,CFEMPRESA,CFPRESENCIAL) 
                                                    VALUES (@candidato,@fecha,@empleado,@curso,@idcurso,@empresa
                                                    ,@presencial)", ConexionCursos)
                    Consulta5.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
                    ' The date is passed as culture-formatted text, and SQL Server converts it to
                    ' the column's type.
                    Consulta5.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
                    Consulta5.Parameters.AddWithValue("@empleado", AsignacionVariables.IDEmpleado)
                    Consulta5.Parameters.AddWithValue("@curso", If(NOMBRECURSO, ""))
                    Consulta5.Parameters.AddWithValue("@idcurso", If(IDCURSO, ""))
                    Consulta5.Parameters.AddWithValue("@empresa", If(AsignacionVariables.emp, ""))
                    Consulta5.Parameters.AddWithValue("@presencial", PREC)

                    Dim Adaptador5 As New SqlDataAdapter(Consulta5)
                    Dim Tabla5 As New DataTable
                    Try
                        Adaptador5.Fill(Tabla5)
                    Catch ex As Exception
                        MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        ConexionCursos.Close()
                        Exit Sub
                    End Try
                    contador = 1
                    ' pasa stays 0 here, so the Else branch appends the course name. Both strings
                    ' are emptied after each row anyway.
                    If pasa = 1 Then
                        TABCUR = NOMBRECURSO & vbLf
                        CORREOSCU = NOMBRECURSO & "<br/>"
                    Else
                        TABCUR = TABCUR & NOMBRECURSO & vbLf
                        CORREOSCU = CORREOSCU & NOMBRECURSO & "<br/>"
                    End If

                    ' INSERTAR TRAZA CUANDO UN USUARIO ME ENVIA UN CURSO

                    Dim Consulta8 As New SqlCommand("INSERT INTO PRIVAVIA.dbo.TRAZAS (TRZTIPO,TRZTIPOACCION,TRZOBSERVACION,TRZFECHA,TRZIDEMPLEADO,TRZIDTRABAJADOR,TRZIDCANDIDATO,TRZEMPRESA) 
                    VALUES(1,1,@curso,@fecha,@empleado,@trabajador,@candidato,@empresa )", ConexionPrivavia)
                    Consulta8.Parameters.AddWithValue("@curso", If(NOMBRECURSO, ""))
                    Consulta8.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
                    Consulta8.Parameters.AddWithValue("@empleado", AsignacionVariables.IDEmpleado)
                    Consulta8.Parameters.AddWithValue("@trabajador", CODTTI)
                    Consulta8.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
                    Consulta8.Parameters.AddWithValue("@empresa", If(AsignacionVariables.emp, ""))
                    Dim Adaptador8 As New SqlDataAdapter(Consulta8)
                    Dim Tabla8 As New DataTable
                    Try
                        Adaptador8.Fill(Tabla8)
                    Catch ex As Exception
                        MsgBox("No se ha podido meter la traza" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                    End Try
                Else
                    ' The course is already active, so TABCUR stays empty and the send guard below
                    ' skips the email for this row.
                    cursosYaInscritos = cursosYaInscritos & vbLf & nombrecompletocu & " " & Apecu & " - Curso " & NOMBRECURSO
                End If
                ' ENVIO DE CORREO CURSO
                Dim aux As Integer = 0
                Dim correo As String = correocu
                Dim Asunto As String = ""
                Dim Cuerpo As String = ""
                Dim Firma As String = ""
                Dim Adjunto As String = ""
                Dim Adjunto2 As String = ""
                Dim FICIMPR As String = ""
                Dim URLFALDON As String = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                Dim URLOK1 As String = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                Dim URLKO1 As String = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
                Dim ANCHOIMG1 As String = "100"
                Dim ALTOIMG1 As String = "100"
                Dim ANCHOIMG2 As String = "800"
                Dim ALTOIMG2 As String = "200"
                Dim nuevaventana As String = "_blank"
                Dim enla1 As String = "http://www.empresa.example/politica-de-privacidad/"
                Dim ta1 As String = "1"

                ' The HTML link to the training login page inserted into step 1 of the
                ' instructions.
                Dim HIPERV As String = "<a href=" & Chr(34) & "https://formacion.example/moodle/login/index.php" & Chr(34) & ">PINCHA AQUI</a>"
                ' ENVIO DE CORREO
                Dim SmtpMail As New SmtpClient()
                Dim MmeMail As New MailMessage
                With SmtpMail
                    .Port = My.Settings.SmtpPort
                    .Host = My.Settings.MailEmpresa
                    .Credentials = New System.Net.NetworkCredential("comunicaciones@empresa.example", My.Settings.ClaveCorreoComunicaciones)
                    .EnableSsl = True
                End With
                With MmeMail
                    .From = New MailAddress("comunicaciones@empresa.example")
                    ' An empty worker email is replaced with a fixed internal address, so the
                    ' message always has a main recipient.
                    If correo = "" Then correo = "informatica@empresa.example"
                    ' An invalid address only warns. The message is still sent, to the Bcc
                    ' recipients only.
                    Try
                        .To.Add(correo)
                    Catch ex As Exception
                        MsgBox("Dirección de correo no válida: " & correo & vbLf & ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                    .Bcc.Add("comunicaciones@empresa.example")
                    .Bcc.Add("rrhh@empresa.example")
                    .Subject = "¡Curso de Formación!"
                    ' ISO-8859-1 body encoding for the accented Spanish text.
                    .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
                    ' The body lists CORREOSCU and tells the worker that the user name is the DNI
                    ' and the password is the DDMMYYYY birth date, matching what was sent to the
                    ' API.
                    .Body = "<strong>¡Bienvenido a la formación de <font color=" & Chr(34) & "#008587" & Chr(34) & ">Privavia</font>, " & Trim(nombrecompletocu) & "!<br/><br/>" &
                             "En el momento de realizar la formación.<br/><br/>" & Trim(CORREOSCU) & " <em>'duración por curso es de 1,30 horas' aprox.</em><br/><br/>" &
                             "Para acceder a tu cuenta privada de formación haz lo siguiente:<br/>" &
                             "     1º Pincha en el siguiente enlace " & HIPERV & "<br/>" &
                             "     2º Inserta tu Usuario que es tu DNI con letra (ejemplo 12345678T).<br/>" &
                             "     3º Inserta la contraseña que es tu fecha de nacimiento (ejemplo 31051982 (DDMMAAAA)).<br/><br/>" &
                             "<em>'Empieza haciendo lo necesario, después lo posible y de repente estar haciendo lo imposible.'</em><br/><br/>" &
                             "Un saludo,<br/>" &
                             "El equipo de <font color=" & Chr(34) & "#008587" & Chr(34) & ">Privavia</font><br/><br/>" &
                             "Para cualquier duda/incidencia, por favor pónganse en contacto con nuestro departamento de soporte.<br/>" &
                             "E-mail: rrhh@empresa.example<br/>" &
                             "Teléfono de contacto 91 000 0000.<br/><br/>" &
                             "Antes de imprimir este correo y sus documentos, piense bien si es realmente necesario."
                    ' Appends the automatic-mail notice, the footer image and the legal text to
                    ' the body.
                    .Body = .Body & "</TABLE><br/>" _
                    & "Gestionado automáticamente por Privavia-Gestión<br/>" _
                    & "Correo enviado automáticamente, no responda a este correo. Su correo no será respondido.<br/>" _
                    & "<font size = " & ta1 & ">" _
                    & "<font face= " & Chr(34) & "Verdana, Arial, Helvetica, sans-serif" & Chr(34) _
                    & "<font color = " & Chr(34) & "Teal" & Chr(34) & ">" _
                    & "<font style = " & Chr(34) & "font-style: italic" & Chr(34) _
                    & "<br/>" _
                    & "<img src= " & URLFALDON & " height=" & ALTOIMG2 & " width=" & ANCHOIMG2 & " /><br/>" _
                    & "AVISO<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. " _
                    & "Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, " _
                    & "distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección " _
                    & "arriba mencionada y borre el mensaje.<br/><br/>PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example</strong>"
                    .IsBodyHtml = True
                    .Priority = System.Net.Mail.MailPriority.Normal
                End With
                Try
                    ' Sends only when this row inserted a new assignment. A re-sent course that is
                    ' still active is enrolled again through the API but gets no email.
                    If TABCUR <> "" Then
                        SmtpMail.Send(MmeMail)
                    End If
                Catch ex As Exception
                    MsgBox("ERROR AL ENVIAR EL CORREO CON LOS ACCESOS" & vbLf & ex.Message, MsgBoxStyle.Critical)
                End Try
                ' Resets the per-row accumulators so the next selected course starts with an empty
                ' list.
                CORREOSCU = ""
                TABCUR = ""
                contador = 0
                MmeMail.Dispose()
                SmtpMail.Dispose()
            Next
            ' The closing comment's manual refresh refers to this block. It repeats the load
            ' queries and column setup, so the two copies must be kept identical.
            ConexionCursos.Close()
            'ACTUALIZAR PLACUR CON NUEVOS CURSOS, A VECES SE NECESITA ACTUALIZAR MANUALMENTE
            Dim CRACOURS As New SqlCommand("SELECT distinct TCPNOMBRE,TCPIDCURSO 
		FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO 
		left join PRIVAVIA.dbo.CURSOSPRL on CFIDCURSO = TCPIDCURSO 
		where TCPENUSO = 0 
        and (TCPNOMBRE like '%PRL%' OR TCPNOMBRE like '%RIESGO%')
		and CFIDCURSO not IN (SELECT CFIDCURSO from CURSOSPRL where CFCANDIDATO = @candidato AND CFEMPRESA = @empresa and 
		(CFCURSO like '%PRL%' OR CFCURSO like '%RIESGO%'))", ConexionPrivavia)
            CRACOURS.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
            CRACOURS.Parameters.AddWithValue("@empresa", AsignacionVariables.emp)
            Dim TABCUR1 As New DataTable
            Dim sqlda1 As New SqlDataAdapter(CRACOURS)
            sqlda1.Fill(TABCUR1)
            DataGridViewaccursos.DataSource = TABCUR1
            DataGridViewaccursos.Columns(0).HeaderText = "Curso"
            DataGridViewaccursos.Columns(0).Width = 230
            DataGridViewaccursos.Columns(1).Visible = False
            Dim consulta As String = "SELECT distinct trcodigo,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,@hoy) AS CAD,CFIDCURSO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where  CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where  CFCANDIDATO = trcodigo and CFEMPRESA = trempresa )
        AND CFCANDIDATO = @candidato AND CFEMPRESA = @empresa 
        group by trEMPRESA,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
        order by cfcurso"

            Dim CRACOURS2 As New SqlCommand(consulta, ConexionPrivavia)
            ' Same text-date conversion as in the load.
            CRACOURS2.Parameters.AddWithValue("@hoy", Mid(Date.Now, 1, 10))
            CRACOURS2.Parameters.AddWithValue("@candidato", AsignacionVariables.CodigoCandidato)
            CRACOURS2.Parameters.AddWithValue("@empresa", AsignacionVariables.emp)
            Dim sqlda2 As New SqlDataAdapter(CRACOURS2)
            Dim TABCUR2 As New DataTable
            sqlda2.Fill(TABCUR2)
            Dim numcursos As Integer = TABCUR2.Rows.Count
            DataGridViewcurasig.DataSource = TABCUR2
            DataGridViewcurasig.Columns(0).Visible = False
            DataGridViewcurasig.Columns(1).HeaderText = "Curso"
            DataGridViewcurasig.Columns(1).Width = 180
            DataGridViewcurasig.Columns(2).HeaderText = "Envio"
            DataGridViewcurasig.Columns(2).Width = 80
            DataGridViewcurasig.Columns(3).HeaderText = "Caduc"
            DataGridViewcurasig.Columns(3).Width = 40
            DataGridViewcurasig.Columns(4).Visible = False

            Me.Cursor = Cursors.Default
            ' Clears the first-row selection again so the next send starts with nothing chosen.
            If DataGridViewaccursos.Rows.Count > 0 Then
                DataGridViewaccursos.Rows(0).Selected = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Posts one enrolment to the remote API and returns its JSON reply as text. It builds a
    ''' dictionary from the arguments plus the Tipo field and the Token setting, and serialises it
    ''' as indented UTF-8 JSON. It returns an empty string for any non-200 status or an empty body,
    ''' and logs and rethrows any exception to the caller.
    ''' </summary>
    Public Async Function Mandacurso2(ByVal usuarioDNI As String, ByVal passFECHANAC As String, ByVal nombrecu As String, ByVal apellidocu As String, ByVal emailcu As String, ByVal Localidadcu As String, ByVal Cursocu As String) As Task(Of String)
        ' Realizar la solicitud asincrónica a la API web
        Dim response = ""
        ' The empty relative URI resolves against BaseAddress set below, so the POST goes to
        ' postUrl itself.
        Dim request = New System.Net.Http.HttpRequestMessage(System.Net.Http.HttpMethod.Post, "")
        Dim jsonRequest As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        Dim encoding As New System.Text.UTF8Encoding()
        Dim UnHashcode As String = My.Settings.TokenCursos
        ' The URL is built from the ApiEmpresa setting followed by a fixed enrol path.
        Dim postUrl As String = My.Settings.ApiEmpresa & "/Moodle/enrol.php"
        Try

            ' A new HttpClient is created for each call and disposed when the Using block ends.
            Using httpClient = New HttpClient()
                httpClient.BaseAddress = New Uri(postUrl)
                httpClient.DefaultRequestHeaders.Accept.Clear()
                httpClient.DefaultRequestHeaders.Accept.Add(New System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"))
                jsonRequest.Clear()
                jsonRequest.Add("Usuario", usuarioDNI)
                jsonRequest.Add("Pass", passFECHANAC)

                jsonRequest.Add("Nombre", nombrecu)
                jsonRequest.Add("Apellido", apellidocu)
                jsonRequest.Add("Email", emailcu)
                jsonRequest.Add("Localidad", Localidadcu)
                jsonRequest.Add("Curso", Cursocu)

                ' Taken from the form field TipoAccion, which the send handler sets to "I".
                jsonRequest.Add("Tipo", TipoAccion)

                ' A freshly built dictionary is never DBNull.Value and has no Token key yet, so
                ' the token from settings is always added.
                If jsonRequest IsNot DBNull.Value Then
                    If jsonRequest.ContainsKey("Token") = False Then
                        jsonRequest.Add("Token", UnHashcode)
                    End If
                End If

                Dim serializadorRequest = New JsonSerializerSettings With {
                  .PreserveReferencesHandling = PreserveReferencesHandling.Objects,
                   .Formatting = Formatting.Indented
               }
                Dim jsonRequestTXT = JsonConvert.SerializeObject(jsonRequest, serializadorRequest)

                request.Content = New StringContent(jsonRequestTXT, encoding, "application/json")
                ' ConfigureAwait(False) lets the rest of this method continue on a thread-pool
                ' thread rather than the form's UI thread.
                Dim result As HttpResponseMessage = Await httpClient.SendAsync(request).ConfigureAwait(False)
                Dim jsonResponse As String
                ' Only 200 OK is accepted. Any other status, including other success codes, shows
                ' a message and returns an empty string.
                If result.StatusCode = HttpStatusCode.OK Then
                    ' Leer el contenido del cuerpo de la solicitud
                    If result.Content IsNot Nothing Then
                        ' Leer el contenido del cuerpo de la solicitud de forma asincrónica
                        jsonResponse = Await result.Content.ReadAsStringAsync()
                        ' The JSON is parsed and turned back into text, so the caller receives
                        ' normalised JSON. Convert.ToString of Nothing yields an empty string.
                        response = Convert.ToString(Newtonsoft.Json.JsonConvert.DeserializeObject(jsonResponse))
                    End If
                Else
                    MsgBox("error al recibir el status code" & vbLf & result.StatusCode)
                End If

            End Using
            ' Still empty unless a 200 response with a body was read.
            Return response

        Catch ex As Exception
            ' Writes the message to the console and rethrows it unchanged. The caller's general
            ' catch then shows it and ends the batch.
            Console.WriteLine(ex.Message)
            Throw
        End Try

    End Function

End Class
