' Removes the checked course assignments from workers and then reloads both grids of the form. One
' Click handler runs in two phases. First it walks the checked rows of DataGridViewcurasig, reads
' each worker's personal data, awaits Mandacurso2 with action "D", and deletes the matching
' CURSOSPRL row and writes a trace row only when every returned EnrolClass entry has errorno 1.
' Then it builds filter fragments from the form's combos, text boxes and check boxes. With them it
' refills DataGridViewtracur with workers and DataGridViewcurasig with the existing assignments of
' the selected courses. Form fields such as valorCentroacu, valorEmpresaacu, TTIASGCUR and
' CANDITRA are read and written along the way.
Partial Public Class AsignarCursos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid that the delete phase reads is the same grid that the second phase rebinds at the
    ''' end, so the refresh shows the assignments left after the deletions.
    ''' </summary>
    Private Async Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        Cursor = Cursors.WaitCursor
        DataGridViewtracur.ClearSelection()
        DataGridViewtracur.Select()
        ' TipoAccion is a form field and is handed on to Mandacurso2 for each row, so it must be
        ' set before the loop starts.
        TipoAccion = "D"
        Dim contador As Integer = 0
        Dim empresaant As String = ""
        Dim cursoant As String = ""
        Dim trabajadorant As String = ""
        Dim empant As Integer = 0
        ' This separate connection serves the existing-assignment check and the delete. Each early
        ' Exit Sub in the loop closes it, and so does the normal end of the loop.
        Dim conexionCursos As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conexionCursos.Open()

        For Each row As DataGridViewRow In DataGridViewcurasig.Rows
            ' The check cell is converted with CType, and rows whose check cell is false are
            ' skipped entirely.
            Dim pcunoau As Boolean = CType(row.Cells("Selpcu2").Value, Boolean)
            If pcunoau Then

                Dim estrabaau = row.Cells("empresa").Value
                Dim trcodigo = row.Cells("trcodigo").Value
                contador += 1
                Dim emailtraau As String = ""
                Dim nombretrabajadoraut As String = ""
                Dim empresaaut As Integer = 0
                ' The worker lookup is filtered by valorCentroacu as it stands when the handler
                ' starts. The centre chosen in ComboBoxcentcu is copied into that field only
                ' later, for the refresh queries.
                Dim consultaaut As New SqlClient.SqlCommand("select trnif,trnombre,trapellido1,tremail,trpoblacion,trfechanac,trcodigo from trabajador where trempresa = @trempresa and trcodigo = @trcodigo and trcentro = " & valorCentroacu & "", ConexionSYDANIA)
                consultaaut.Parameters.AddWithValue("@trempresa", estrabaau)
                consultaaut.Parameters.AddWithValue("@trcodigo", trcodigo)
                Dim Adaptadoraut As New SqlClient.SqlDataAdapter(consultaaut)
                Dim Dtaut As New DataTable

                Try
                    Adaptadoraut.Fill(Dtaut)
                Catch ex As Exception
                    MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    conexionCursos.Close()
                    Exit Sub
                End Try
                Dim fechanactexf As String
                ' Rows(0) requires the lookup to return at least one row for the selected company
                ' and code.
                fechanactexf = Convert.ToString(Dtaut.Rows(0).Item("trfechanac"))
                ' This keeps characters 1–2, 4–5 and 7–10 of the text form of the birth date, so a
                ' day/month/year text loses its separators and any time part.
                Dim fixedDateb As String = Mid(fechanactexf, 1, 2) & Mid(fechanactexf, 4, 2) & Mid(fechanactexf, 7, 4)
                Dim nifaut As String = Trim(Convert.ToString(Dtaut.Rows(0).Item("trnif")))
                Dim fechanaut As String = fixedDateb

                nombretrabajadoraut = Trim(Convert.ToString(Dtaut.Rows(0).Item("trnombre")))
                Dim apetraut1 As String = Trim(Convert.ToString(Dtaut.Rows(0).Item("trapellido1")))
                emailtraau = Trim(Convert.ToString(Dtaut.Rows(0).Item("tremail")))
                Dim poblatraut As String = Trim(Convert.ToString(Dtaut.Rows(0).Item("trpoblacion")))
                Dim cursoanual = row.Cells("CFCURSO").Value
                Dim cursoanutti = row.Cells("CFIDCURSO").Value

                Dim trcodigorel As String = Trim(Convert.ToString(Dtaut.Rows(0).Item("trcodigo")))

                ' Every text field is trimmed before the await. The raw response string is then
                ' parsed as a JSON array of EnrolClass.
                Dim strrespuesta As String = Await Mandacurso2(Trim(nifaut), Trim(fechanaut), Trim(nombretrabajadoraut), Trim(apetraut1), Trim(emailtraau), Trim(poblatraut), cursoanutti, estrabaau, trcodigorel, TipoAccion, valorCentroacu)

                Dim alumnoaut As EnrolClass()
                alumnoaut = Newtonsoft.Json.JsonConvert.DeserializeObject(Of EnrolClass())(strrespuesta)
                Dim alum As EnrolClass()
                alum = alumnoaut
                Dim errono As String
                Dim error_mensaje As String
                Dim i As Integer
                ' When the response parses to Nothing, the upper bound is -1 and the loop does not
                ' run. Otherwise it stops at the first entry whose errorno is not 1, leaving that
                ' entry's message in error_mensaje.
                For i = 0 To If(alumnoaut Is Nothing, 0, alumnoaut.Length) - 1
                    errono = alum.ElementAt(i).errorno
                    error_mensaje = alum.ElementAt(i).error_mensaje
                    If errono <> 1 Then
                        Exit For
                    End If
                Next
                ' Because of OrElse, errono is compared only when the array has entries. On any
                ' failure the row is skipped with Continue For, so nothing is deleted locally for
                ' it.
                If alumnoaut Is Nothing OrElse alumnoaut.Length = 0 OrElse errono <> 1 Then
                    MsgBox("ERROR AL ELIMINAR EL CURSO AL TRABAJADOR" & vbLf & error_mensaje, MsgBoxStyle.Critical)
                    Continue For
                End If
                ' This looks the assignment up in CURSOSPRL on conexionCursos before deleting. The
                ' candidate code comes from the worker lookup, not from the grid cell.
                Dim consultatraaut1 As New SqlClient.SqlCommand("SELECT isnull(trtrabajador,0) as SYDANIA, trnombrecompleto,CFCANDIDATO,CFEMPRESA,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFESTADO,CFCADUCIDAD,CFIDCURSO
                            ,(CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "'))) as caducidad
                            FROM PRIVAVIA.dbo.CURSOSPRL
                            left join no3001.dbo.trabajador on trempresa = CFEMPRESA and trcodigo = CFCANDIDATO and cFcentro = trcentro
                            left join TIPOSCURSOSSHERCO on CFIDCURSO = TCPIDCURSO
                            where CFCANDIDATO = @candidato and CFEMPRESA = @empresa and CFIDCURSO = @idcurso
                            order by trtrabajador", conexionCursos)
                consultatraaut1.Parameters.AddWithValue("@candidato", trcodigorel)
                consultatraaut1.Parameters.AddWithValue("@empresa", estrabaau)
                consultatraaut1.Parameters.AddWithValue("@idcurso", cursoanutti)
                Dim AdaptadoraAUT1 As New SqlClient.SqlDataAdapter(consultatraaut1)
                Dim DtAutt1 As New DataTable
                Try
                    AdaptadoraAUT1.Fill(DtAutt1)
                Catch ex As Exception
                    MsgBox("Error al comprobar si ya tiene el curso" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    conexionCursos.Close()
                    Exit Sub
                End Try
                ' The delete and the trace row happen only when the assignment exists. With no
                ' matching row, the remote removal has still happened, but nothing changes
                ' locally.
                If DtAutt1.Rows.Count >= 1 Then
                    Dim consultacursoaut As New SqlClient.SqlCommand("delete from CURSOSPRL where CFCANDIDATO = @candidato and CFIDCURSO = @idcurso and CFEMPRESA = @empresa and CFcentro = " & valorCentroacu & "", conexionCursos)
                    consultacursoaut.Parameters.AddWithValue("@candidato", trcodigorel)
                    consultacursoaut.Parameters.AddWithValue("@idcurso", cursoanutti)
                    consultacursoaut.Parameters.AddWithValue("@empresa", estrabaau)
                    Dim consultacursoAU As New SqlClient.SqlDataAdapter(consultacursoaut)
                    Dim dtconsaut As New DataTable
                    Try
                        ' Fill runs the DELETE statement. The statement returns no result set, so
                        ' dtconsaut stays empty and serves only as a target.
                        consultacursoAU.Fill(dtconsaut)

                    Catch ex As Exception
                        MsgBox("ERROR AL ELIMINAR EL CURSO AL TRABAJADOR" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        conexionCursos.Close()
                        Exit Sub
                    End Try
                    ' This insert goes through ConexionPrivavia, not conexionCursos. A failure
                    ' here only shows a message, and the loop goes on with the next row even
                    ' though the assignment is already deleted.
                    Dim consultatracur As New SqlClient.SqlCommand("INSERT INTO PRIVAVIA.dbo.TRAZAS (TRZTIPO,TRZTIPOACCION,TRZOBSERVACION,TRZFECHA,TRZIDEMPLEADO,TRZIDTRABAJADOR,TRZIDCANDIDATO,TRZEMPRESA) 
                            VALUES(1,2,@observacion,'" & Date.Now & "','" & AsignacionVariables.IDEmpleado & "',@idtrabajador,@idcandidato,@empresa )", ConexionPrivavia)
                    ' The trace stores the course name from the CFCURSO cell as its observation.
                    ' The grid's trcodigo cell is stored as the worker id, and the looked-up code
                    ' as the candidate.
                    consultatracur.Parameters.AddWithValue("@observacion", cursoanual)
                    consultatracur.Parameters.AddWithValue("@idtrabajador", trcodigo)
                    consultatracur.Parameters.AddWithValue("@idcandidato", trcodigorel)
                    consultatracur.Parameters.AddWithValue("@empresa", estrabaau)
                    Dim adaptatracur As New SqlClient.SqlDataAdapter(consultatracur)
                    Dim dtttraaut As New DataTable
                    Try
                        adaptatracur.Fill(dtttraaut)
                    Catch ex As Exception
                        MsgBox("No se ha podido meter la traza" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                    End Try
                End If
            End If
        Next
        conexionCursos.Close()


        ' The second phase starts here. It runs even when nothing was checked in
        ' DataGridViewcurasig, so the button also works as a plain refresh.
        Dim contaraut As Integer = 0
        Dim cursoaut As String = ""
        Dim filtrocursotraaut2 As String = ""
        Dim cursosselaut As New List(Of Object)

        ' Each checked course gets a numbered parameter name. For two checked courses, cursoaut
        ' becomes "@curso0,@curso1" and filtrocursotraaut2 becomes "((CFIDCURSO = @curso0) or
        ' CFIDCURSO = @curso1)".
        For Each row As DataGridViewRow In DataGridViewaccursos.Rows
            Dim actpcuau As Boolean = CType(row.Cells("Selpcu2c").Value, Boolean)
            If actpcuau Then
                contaraut = contaraut + 1
                Dim nombreparamcurso As String = "@curso" & (contaraut - 1)
                cursosselaut.Add(row.Cells("TCPIDCURSO").Value)
                If contaraut = 1 Then

                    cursoaut = nombreparamcurso
                    filtrocursotraaut2 = "CFIDCURSO = " & nombreparamcurso
                Else
                    cursoaut = cursoaut & "," & nombreparamcurso
                    filtrocursotraaut2 = filtrocursotraaut2 & " or CFIDCURSO = " & nombreparamcurso
                End If
                ' The fragment is re-wrapped on every pass, so the whole OR chain stays in
                ' parentheses when it is later joined with AND conditions.
                filtrocursotraaut2 = "(" & filtrocursotraaut2 & ")"
            End If
        Next

        ' Any deletions above are already done by this point. This check only stops the refresh.
        If contaraut = 0 Then
            MsgBox("Falta seleccionar algun curso")
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' The centre name is mapped to the code kept in valorCentroacu. Text that matches no case
        ' leaves the previous value in place.
        Select Case ComboBoxcentcu.Text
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
        ' The company name is mapped the same way into valorEmpresaacu, which is spliced into
        ' several query fragments below.
        Select Case ComboBox4empcu.Text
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
        Dim datosemptraau2 As String = ""
        Dim delegaautt2 As String = ""
        Dim zonaautt2 As String = ""

        ' The delegation is left-padded to three characters: "7" becomes "007" and "42" becomes
        ' "042". Text longer than three characters leaves delegaautt2 empty.
        If Len(TextBox11VPETTac.Text) = 2 Then delegaautt2 = "0" & TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 1 Then delegaautt2 = "00" & TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 3 Then delegaautt2 = TextBox11VPETTac.Text.Trim

        ' This compares text, not numbers. Empty text is not greater than "0", so an empty box
        ' falls through to the company-only filter.
        If TextBox11VPETTac.Text > "0" And TextBox11VPETTac.Text <= "999999" Then
            ' When a client value is given, rows match either by client id and company, or by a
            ' ZONA whose first character is the company code and whose next three characters equal
            ' the padded delegation.
            datosemptraau2 = " and ((IDCLIENTE = @idcliente and EMPRESA = '" & valorEmpresaacu & "' ) or (SUBSTRING(ZONA,1,1) = '" & valorEmpresaacu & "' AND SUBSTRING(zona,2,3) = @delegacion and EMPRESA = 1) )"

        Else
            datosemptraau2 = " and EMPRESA = '" & valorEmpresaacu & "'"
        End If
        Dim datostraau2 As String = ""
        If TextBox1VPETTac.Text > "0" And TextBox1VPETTac.Text <= "999999" Then
            ' The worker's TRTRABAJADOR goes into TTIASGCUR only when the code is found. CANDITRA
            ' is set either way.
            Dim consultacodtraau As New SqlClient.SqlCommand("SELECT TRTRABAJADOR FROM TRABAJADOR WHERE TRCODIGO = @trcodigo and trempresa = " & valorEmpresaacu & " and trcentro = " & valorCentroacu & "", ConexionSYDANIA)
            consultacodtraau.Parameters.AddWithValue("@trcodigo", TextBox1VPETTac.Text)
            Dim dtcodtraau As New DataTable
            Dim adaptacodtraau As New SqlClient.SqlDataAdapter(consultacodtraau)
            Try
                adaptacodtraau.Fill(dtcodtraau)
            Catch ex As Exception
                MsgBox("No se ha podido buscar el codigo del trabajador", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If dtcodtraau.Rows.Count > 0 Then
                TTIASGCUR = Convert.ToString(dtcodtraau.Rows(0).Item("TRTRABAJADOR"))
            End If
            CANDITRA = TextBox1VPETTac.Text
            datostraau2 = " and (TRCODIGO = @trcodigo and trempresa = '" & valorEmpresaacu & "' and trcentro = " & valorCentroacu & ")"
            ' zonaautt2 narrows the NOT IN subquery of the worker query to this candidate, company
            ' and centre.
            zonaautt2 = " AND CFCANDIDATO = @candidato"
            zonaautt2 = zonaautt2 & " and CFEMPRESA = " & valorEmpresaacu
            zonaautt2 = zonaautt2 & " and CFcentro = " & valorCentroacu & ""
        End If
        Dim centrotraautt2

        centrotraautt2 = " and centro = '" & valorCentroacu & "'"

        Dim filtrofechas As String
        filtrofechas = ""
        ' Mid keeps the first ten characters of the date's text form, so only the date part
        ' reaches the SQL literal.
        If CheckBoxsoloactv.Checked Then
            filtrofechas = " and (FECHAINICIO >= '" & Mid(Date.Now, 1, 10) & "') "
        Else
            filtrofechas = " and (FECHAINICIO >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'  and FECHAFIN <= '" & Mid(DateTimePicker2cur.Value, 1, 10) & "')"
        End If

        Dim filtrocatgautt2 As String = ""
        If CheckBoxigcatcu.Checked = False Then
            If ComboBoxcatcu.Text = "" Then
                MsgBox("Falta seleccionar la categoria")
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' The same @categoria parameter filters idcategoria when a client value is given, and
            ' IDDPTO otherwise.
            If TextBox11VPETTac.Text > "0" And TextBox11VPETTac.Text <= "999999" Then
                filtrocatgautt2 = " and idcategoria = @categoria"
            Else
                filtrocatgautt2 = " and IDDPTO = @categoria"
            End If
        End If
        Dim cmpautcli As String
        Dim cmpautclib As String
        ' When client data is hidden, blank aliased columns keep the same column order. The fixed
        ' column indexes used for the headers below stay valid either way.
        If CheckBoxverclicur.Checked Then
            cmpautcli = ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
            cmpautclib = ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
        Else
            cmpautcli = ",'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE"
            cmpautclib = ""
        End If

        Dim consultacancaut2 As String = ""
        ' The default query lists workers from RESTAURACION with the given contract type and an
        ' ESTADO outside F, C and P. It leaves out any worker who already has one of the selected
        ' courses.
        If CheckBoxestructura.Checked = False Then
            consultacancaut2 = "SELECT DISTINCT EMPRESA, IDTRABAJADOR, TRCODIGO, TRABAJADOR" & cmpautcli & ", 
            IDCATEGORIA, CATEGORIA, MAX(FECHAINICIO) AS FECHAINICIO, MAX(FECHAFIN) AS FECHAFIN FROM PRIVAVIA.DBO.RESTAURACION
            LEFT JOIN NO3001.DBO.TRABAJADOR ON EMPRESA = TREMPRESA AND TRTRABAJADOR = IDTRABAJADOR
            LEFT JOIN PRIVAVIA.DBO.CURSOSPRL ON TRCODIGO = CFCANDIDATO AND CFEMPRESA = TREMPRESA
            WHERE (TIPOCONTRATO IN ('diario de contrato')) 
            " & filtrocatgautt2 & " " & datosemptraau2 & " " & filtrofechas & " " & centrotraautt2 & "  " & datostraau2 & "
            AND (ESTADO NOT IN ('F', 'C', 'P') OR ESTADO IS NULL)
            AND TRCODIGO not in  (
            SELECT  CFCANDIDATO FROM PRIVAVIA.DBO.CURSOSPRL 
            WHERE     (CFIDCURSO IN (" & cursoaut & "))  and (CFEMPRESA = TREMPRESA) " & zonaautt2 & ")
                GROUP BY EMPRESA, IDTRABAJADOR, TRCODIGO, TRABAJADOR " & cmpautclib & ", IDCATEGORIA, CATEGORIA, CFFECHAENVIO
                ORDER BY TRABAJADOR"


        Else
            ' With CheckBoxestructura checked, the list comes instead from open contracts at
            ' centre 99. The category and date filters are not used.
            consultacancaut2 = "select trempresa as EMPRESA,trtrabajador as IDTRABAJADOR,trcodigo,trnombrecompleto as TRABAJADOR,'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE,ctcatepuesto as IDCATEGORIA,'' as CATEGORIA
        ,max(ctfechaini) as FECHAINICIO,max(ctfechafinreal) as fechafin,0 AS CAD
        from NO3001.DBO.trabajador inner join NO3001.DBO.contra on trtrabajador = cttrabajador and ctempresa = trempresa and ctcentro = trcentro
        where ctcentro = 99 and ctfechafinreal is null
        group by trempresa ,trtrabajador,trcodigo,trnombrecompleto ,ctcatepuesto
        order by trnombrecompleto"

        End If
        ' CheckBoxsincontra overrides both branches above and lists workers with no contract row,
        ' optionally limited to one worker code.
        If CheckBoxsincontra.Checked Then
            consultacancaut2 = "select  trempresa as EMPRESA,trtrabajador as IDTRABAJADOR,trcodigo,trnombrecompleto as TRABAJADOR,'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE,
        '' as IDCATEGORIA,'' as CATEGORIA ,trentrevistafecha as FECHAINICIO,'' as fechafin,0 AS CAD
        from NO3001.DBO.trabajador where trtrabajador not in ( select cttrabajador from  NO3001.DBO.contra where  trtrabajador = cttrabajador and trempresa = ctempresa and ctcentro = trcentro)
		--and trentrevistafecha >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'
        " & datostraau2 & "
        order by trnombrecompleto"
        End If
        ' Every parameter is added whatever fragments ended up in the text, so each optional
        ' filter finds its value.
        Dim consultaraau2 As New SqlClient.SqlCommand(consultacancaut2, ConexionPrivavia)
        consultaraau2.Parameters.AddWithValue("@idcliente", TextBox11VPETTac.Text.Trim)
        consultaraau2.Parameters.AddWithValue("@delegacion", delegaautt2)
        consultaraau2.Parameters.AddWithValue("@trcodigo", TextBox1VPETTac.Text.Trim)
        consultaraau2.Parameters.AddWithValue("@candidato", TextBox1VPETTac.Text)
        ' Nothing is replaced by DBNull.Value, so the parameter still carries a value when no
        ' category is selected.
        consultaraau2.Parameters.AddWithValue("@categoria", If(ComboBoxcatcu.SelectedValue, DBNull.Value))
        For indcurso As Integer = 0 To cursosselaut.Count - 1
            consultaraau2.Parameters.AddWithValue("@curso" & indcurso, If(cursosselaut(indcurso), DBNull.Value))
        Next
        Dim AdaptadorCurc1 As New SqlClient.SqlDataAdapter(consultaraau2)
        Dim DtCurc1 As New DataTable
        AdaptadorCurc1.Fill(DtCurc1)
        DataGridViewtracur.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewtracur.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        Dim contaraut2 As Integer = 0
        contaraut2 = DtCurc1.Rows.Count
        DataGridViewtracur.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewtracur.DataSource = DtCurc1
        ' The check column celdapcu is inserted only once per form instance. It stays at index 0
        ' after later rebinds, so data columns start at index 1.
        If contaCOM2ac = 0 Then
            Me.DataGridViewtracur.Columns.Insert(0, celdapcu)
            contaCOM2ac = 1
        End If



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
        Labelconttra.Text = contaraut2
        Dim consultacursostratt2
        ' CAD is the days left before expiry. With CFCADUCIDAD 365 and a send date 100 days back,
        ' CAD is 265.
        consultacursostratt2 = "SELECT distinct EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Mid(Date.Now, 1, 10) & "') AS CAD,CFIDCURSO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO and cFcentro = trcentro
		inner join RESTAURACION on EMPRESA  = trempresa and IDTRABAJADOR = trtrabajador and centro = trcentro
        where  (TIPOCONTRATO IN ('diario de contrato'))  " & filtrocatgautt2 & " " & datosemptraau2 & " " & filtrofechas & " " & centrotraautt2 & " " & datostraau2 & "
        and  " & filtrocursotraaut2 & "
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        --and ((DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "') > CFCADUCIDAD) OR (DATEDIFF(day, CFFECHAENVIO, '" & Mid(Date.Now, 1, 10) & "') IS NULL))
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa and cFcentro = trcentro)

        group by EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
        order by TRABAJADOR"
        Dim consultacursostra2 As New SqlClient.SqlCommand(consultacursostratt2, ConexionPrivavia)
        consultacursostra2.Parameters.AddWithValue("@idcliente", TextBox11VPETTac.Text.Trim)
        consultacursostra2.Parameters.AddWithValue("@delegacion", delegaautt2)
        consultacursostra2.Parameters.AddWithValue("@trcodigo", TextBox1VPETTac.Text.Trim)
        consultacursostra2.Parameters.AddWithValue("@candidato", TextBox1VPETTac.Text)
        consultacursostra2.Parameters.AddWithValue("@categoria", If(ComboBoxcatcu.SelectedValue, DBNull.Value))
        For indcurso As Integer = 0 To cursosselaut.Count - 1
            consultacursostra2.Parameters.AddWithValue("@curso" & indcurso, If(cursosselaut(indcurso), DBNull.Value))
        Next
        Dim Adaptadorcurs2 As New SqlClient.SqlDataAdapter(consultacursostra2)
        Dim DtCurc2 As New DataTable
        ' The result binds to DataGridViewcurasig. Its empresa, trcodigo, CFCURSO and CFIDCURSO
        ' cells are the ones the delete phase reads by name.
        Adaptadorcurs2.Fill(DtCurc2)
        DataGridViewcurasig.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewcurasig.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        Dim contaraut3 As Integer = 0
        contaraut3 = DtCurc2.Rows.Count
        DataGridViewcurasig.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewcurasig.DataSource = DtCurc2
        ' celdapcu2 is the Selpcu2 check column that the delete phase reads, and it is inserted
        ' only once for the same reason as celdapcu.
        If contaCOM2ac2 = 0 Then
            Me.DataGridViewcurasig.Columns.Insert(0, celdapcu2)
            contaCOM2ac2 = 1
        End If

        DataGridViewcurasig.Columns(1).HeaderText = "EM"
        DataGridViewcurasig.Columns(1).Width = 30
        DataGridViewcurasig.Columns(2).HeaderText = "SYDANIA"
        DataGridViewcurasig.Columns(2).Width = 60
        ' The trcodigo and CFIDCURSO columns are hidden but stay bound, so the delete phase can
        ' still read their values.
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
        Cursor = Cursors.Default
    End Sub


End Class
