' Windows form for enrolling workers in courses: the user picks a company and a centre, finds a
' worker or client by typing part of a name, ticks courses, and then loads the matching
' categories. The company and centre combo texts become code strings in the shared fields
' valorEmpresaacu and valorCentroacu, and each search or click handler recomputes them before it
' queries. Name searches run on the SYDANIA connection, while the client detail, category and list
' queries run on the Privavia connection. Typing fills a pop-up list, and clicking an entry fills
' the name and code boxes. The client click then combines those boxes, the date checkboxes and the
' ticked courses into the category query, so it depends on the load handler having built the
' course grid first.
Imports System.Data.SqlClient

Partial Public Class AsignarCursos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both connections stay closed between queries, because SqlDataAdapter.Fill opens a closed
    ''' connection itself and closes it again when it is done.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' These fields have no type, so they are Object and start as Nothing. A Select Case whose
    ''' combo text matches no case leaves the previous code in place, so a later query can reuse a
    ''' stale company or centre.
    ''' </summary>
    Dim valorEmpresaacu, valorCentroacu
    Dim TipoAccion = "I"
    Dim CANDITRA, TTIASGCUR As String
    Dim contaCOM2ac As Integer = 0
    Dim contaCOM2ac2 As Integer = 0
    ''' <summary>
    ''' Each grid needs its own column instance, because a DataGridViewColumn can belong to only one
    ''' grid at a time. The load handler names these columns, and the grid handlers look them up by
    ''' those names.
    ''' </summary>
    Dim celdapcu As New DataGridViewCheckBoxColumn
    Dim celdapcu2 As New DataGridViewCheckBoxColumn
    Dim celdapcu2c As New DataGridViewCheckBoxColumn


    ''' <summary>
    ''' Resolves the codes and reads the chosen client's name and code. It then builds the category
    ''' query from the client or worker filter, the date filter and the ticked courses, and binds
    ''' the result to ComboBoxcatcu.
    ''' </summary>
    Private Sub ListBox3VPETT_Click(sender As Object, e As EventArgs) Handles ListBox3VPETTac.Click
        Dim codigoCliente = ListBox3VPETTac.SelectedValue
        Me.Cursor = Cursors.WaitCursor

        ' Each city maps to a fixed code string, for example "Sevilla" to "3". A text outside this
        ' list keeps whatever code was last stored.
        Select Case ComboBoxcentcu.Text
            Case Is = "Madrid"
                valorCentroacu = "1"
            Case Is = "Guadalajara"
                valorCentroacu = "19"
            Case Is = "Malaga"
                valorCentroacu = "2"
            Case Is = "Sevilla"
                valorCentroacu = "3"
            Case Is = "Servicios internos"
                valorCentroacu = "99"
            Case Is = "Barcelona"
                valorCentroacu = "8"
            Case Is = "Bilbao"
                valorCentroacu = "48"
            Case Is = "Valencia"
                valorCentroacu = "46"
        End Select


        Select Case ComboBox4empcu.Text
            Case Is = "ETT"
                valorEmpresaacu = "1"
            Case Is = "OUTSOURCING"
                valorEmpresaacu = "3"
            Case Is = "ALDETALLE"
                valorEmpresaacu = "5"
            Case Is = "RIARYS"
                valorEmpresaacu = "6"
            Case Is = "HORECA"
                valorEmpresaacu = "9"
        End Select

        'buscar cliente nombre
        Dim comando As SqlCommand
        ' The client code is sent as a parameter, while the company and centre codes are written
        ' into the text as quoted literals. Because of the inner join, a client with no cencli row
        ' returns nothing.
        comando = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @clcodigo and CLEMPRESA = '" & valorEmpresaacu & "' AND CLCENTRO = '" & valorCentroacu & "'", ConexionPrivavia)
        comando.Parameters.AddWithValue("@clcodigo", Convert.ToString(codigoCliente))
        Dim adaptador = New SqlDataAdapter(comando)
        Dim tabla = New DataTable()
        ' Clearing TextBox8VPETTac fires its TextChanged handler with empty text, and that handler
        ' only resets the cursor because the length is not above 2.
        Try
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            TextBox8VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Exit Sub
        End Try

        Try
            ' If no client matches, Rows(0) throws. Both boxes are then cleared and the
            ' search stops.
            TextBox8VPETTac.Text = Convert.ToString(tabla.Rows(0).Item("CLNOMBRE"))
            ' Writing the name into TextBox8VPETTac re-runs the client search and shows
            ' ListBox3VPETTac again. This is why the list is hidden once more at the end of this
            ' handler.
            TextBox11VPETTac.Text = Convert.ToString(tabla.Rows(0).Item("CLCODIGO"))
        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            TextBox8VPETTac.Text = ""
            TextBox11VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Exit Sub
        End Try

        ' Pads the client code to three characters: "7" becomes "007", "42" becomes "042" and
        ' "123" stays as it is. A code of four or more characters leaves CCLIENTE3 empty. The
        ' length is measured before trimming, so a surrounding space changes which case applies.
        Dim CCLIENTE3 As String = ""
        If Len(TextBox11VPETTac.Text) = 2 Then CCLIENTE3 = "0" + TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 1 Then CCLIENTE3 = "00" + TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 3 Then CCLIENTE3 = TextBox11VPETTac.Text.Trim
        'buscar cliente nombre


        'cliente
        Dim filclin As String = ""
        Dim dondecl As String = ""

        ' This is a text comparison, not a numeric one. "" fails because it sorts before "0",
        ' while "1000000" passes because '1' sorts before '9'. When it passes, workers match
        ' either the client id or a zone whose characters 2 to 4 equal the padded code.
        If TextBox11VPETTac.Text > "0" And TextBox11VPETTac.Text <= "999999" Then
            dondecl = " and (IDCLIENTE = @idcliente or SUBSTRING(zona,2,3) = @ccliente3)"
        End If
        Dim dondecl2 As String = ""

        ' A worker code replaces the client filter instead of being added to it. When both boxes
        ' are filled, only the worker and company condition applies.
        If TextBox1VPETTac.Text > "0" And TextBox1VPETTac.Text <= "999999" Then
            dondecl = " and (trcodigo = @trcodigo and trempresa = '" & valorEmpresaacu & "')"
            filclin = ""
        End If
        Dim filcen = " and centro = '" & valorCentroacu & "'"

        'CheckBoxsoloactv
        Dim filfec, filfec2 As String
        'solo mostrar los activos
        filfec = ""
        ' When checked, only workers starting today or later qualify. Otherwise the start must
        ' fall on or after the first picker and the end on or before the second. The pickers are
        ' read even when they are hidden, so unchecking both checkboxes still filters by their
        ' current values.
        If CheckBoxsoloactv.Checked Then
            ' Mid takes the first ten characters of the date's string form under the current
            ' culture. SQL Server then parses that text under its own date settings.
            filfec = " and (FECHAINICIO >= '" + Mid(Date.Now, 1, 10) + "') "
        Else
            filfec = " and (FECHAINICIO >= '" + Mid(DateTimePicker1cur.Value, 1, 10) + "'  and FECHAFIN <= '" + Mid(DateTimePicker2cur.Value, 1, 10) + "')"
        End If

        Dim busTRA As String = "" 'FILTRAR POR JEFE

        Dim contarcursos As Integer
        Dim wwscu, wwspcu, wwscucr, wwspcucr As String 'variables filtro cursos 

        'START BUSCAR nombre cursos 

        contarcursos = 0
        wwscu = ""
        wwspcu = ""
        Dim parametroscursos As New System.Collections.Generic.List(Of SqlParameter)
        For Each fila As DataGridViewRow In DataGridViewaccursos.Rows
            ' An unbound checkbox cell that was never clicked holds Nothing, and CBool(Nothing) is
            ' False, so such a row counts as unticked.
            Dim sel2 = CBool(fila.Cells("Selpcu2c").Value)

            If sel2 = True Then
                contarcursos = contarcursos + 1
                ' Each ticked course gets a numbered parameter (@cfcurso1, @cfcurso2, …) that
                ' carries its TCPNOMBRE. This keeps course names out of the SQL text.
                Dim nombreparamcurso As String = "@cfcurso" & contarcursos
                parametroscursos.Add(New SqlParameter(nombreparamcurso, Convert.ToString(fila.Cells("TCPNOMBRE").Value)))
                If contarcursos = 1 Then
                    wwscu = "CFCURSO = " & nombreparamcurso
                    wwspcu = "CFCURSO = " & nombreparamcurso
                Else
                    wwscu = wwscu + " and CFCURSO = " & nombreparamcurso
                    wwspcu = wwspcu + " or CFCURSO = " & nombreparamcurso
                End If
                ' The clause is re-wrapped on each ticked course, so the parentheses nest. For
                ' courses A then B, wwspcu becomes "((CFCURSO = @cfcurso1) or CFCURSO =
                ' @cfcurso2)" and wwscu uses "and" in place of "or".
                wwscu = "(" & wwscu & ")"
                wwspcu = "(" & wwspcu & ")"
            End If
        Next
        ' At least one course must be ticked. Otherwise the client name is cleared and the search
        ' ends before any category query runs.
        If contarcursos = 0 Then
            MsgBox("Falta seleccionar algun curso", MsgBoxStyle.OkOnly, Nothing)
            TextBox8VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim consulta As Object
        ' The query returns one row per category of the daily-contract workers that pass the
        ' filters. ESTADO must be anything other than F, C or P, and NULL is allowed explicitly
        ' because "<>" against NULL is never true.
        consulta = "select distinct idcategoria,categoria from restauracion
        left join no3001.dbo.trabajador on EMPRESA = trempresa and trtrabajador = IDTRABAJADOR
        --left join CURSOSPRL cr on " + wwspcu + "
        where  (TIPOCONTRATO = 'diario de contrato') " + busTRA + " " + dondecl + " " + filfec + " " &
        filcen & "
        and EMPRESA = '" & valorEmpresaacu & "' and centro = " & valorCentroacu & "
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        
        group by IDCATEGORIA,CATEGORIA
        order by CATEGORIA"

        Dim comandot = New SqlCommand(consulta, ConexionPrivavia)
        ' All three parameters are added every time, even though dondecl references at most two of
        ' them and sometimes none.
        comandot.Parameters.AddWithValue("@idcliente", TextBox11VPETTac.Text.Trim)
        comandot.Parameters.AddWithValue("@ccliente3", CCLIENTE3)
        comandot.Parameters.AddWithValue("@trcodigo", TextBox1VPETTac.Text.Trim)
        comandot.Parameters.AddRange(parametroscursos.ToArray())
        Dim adaptadort = New SqlDataAdapter(comandot)
        Dim tablat = New DataTable()
        Try
            adaptadort.Fill(tablat)
        Catch ex As Exception
            MsgBox("Error al buscar las categorias del cliente", MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            TextBox8VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Exit Sub
        End Try
        ' ComboBoxcatcu is bound here to categories (value idcategoria), but elsewhere to
        ' departments (value IDDPTO). What SelectedValue means depends on which handler filled the
        ' combo last.
        With ComboBoxcatcu
            .DataSource = tablat
            .DisplayMember = "categoria"
            .ValueMember = "idcategoria"
            .Text = "Selecciona categoría"
        End With

        ListBox3VPETTac.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the chosen client and returns ComboBoxcatcu to the department list. There is no Try
    ''' here, so a failed Fill raises the exception unhandled.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' PESTAÑA 5
        TextBox8VPETTac.Text = "" 'nombre cliente
        TextBox11VPETTac.Text = "" 'codigo cliente
        ListBox3VPETTac.Visible = False

        Dim comando = New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
        Dim tabla = New DataTable()
        Dim adaptador = New SqlDataAdapter(comando)
        adaptador.Fill(tabla)

        With ComboBoxcatcu
            .DataSource = tabla
            .DisplayMember = "DPTOACCESO"
            .ValueMember = "IDDPTO"
            .Text = ""
        End With
    End Sub

    ''' <summary>
    ''' Only the worker name, code and pop-up list are cleared. The NIF box keeps its last value.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'buscar trabajador nombre:
        TextBox2VPETTac.Text = ""
        TextBox1VPETTac.Text = ""
        ListBox1VPETTac.Visible = False
    End Sub

    ''' <summary>
    ''' Ticks every row of the worker grid through the Selpcu column, which exists only after that
    ''' grid has been filled.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' PESTAÑA 5
        For Each fila As DataGridViewRow In DataGridViewtracur.Rows
            fila.Cells("selpcu").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking. Only when no client code is present does it put
    ''' ComboBoxcatcu back to departments, replacing any categories loaded earlier.
    ''' </summary>
    Private Sub CheckBoxigcatcu_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxigcatcu.CheckedChanged
        ' PESTAÑA 5
        If TextBox11VPETTac.Text.Trim = "" Then
            Dim comando = New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
            Dim tabla = New DataTable()
            Dim adaptador = New SqlDataAdapter(comando)
            adaptador.Fill(tabla)

            With ComboBoxcatcu
                .DataSource = tabla
                .DisplayMember = "DPTOACCESO"
                .ValueMember = "IDDPTO"
                .Text = ""
            End With
        Else

        End If
    End Sub

    ''' <summary>
    ''' Columns, lists and the available courses. The courses get the tick column Selpcu2c that the
    ''' search, the client pick and both PREP buttons read; the worker grids get Selpcu and Selpcu2
    ''' when they are first filled.
    ''' </summary>
    Private Sub AsignarCursos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' VarAcceso is compared as a string. Only that one value reveals CheckBoxestructura.
        If AsignacionVariables.VarAcceso = "10" Then
            CheckBoxestructura.Visible = True
        End If
        ' Calling the handler directly fills the centre list for whatever company text is present
        ' at load time.
        ComboBox4empcu_SelectedIndexChanged(sender, e)

        celdapcu.Name = "Selpcu"
        celdapcu.HeaderText = "S"
        celdapcu.Width = 25
        celdapcu2.Name = "Selpcu2"
        celdapcu2.HeaderText = "S"
        celdapcu2.Width = 25
        celdapcu2c.Name = "Selpcu2c"
        celdapcu2c.HeaderText = "S"
        celdapcu2c.Width = 25

        Me.Cursor = Cursors.WaitCursor
        Dim comando = New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
        Dim tabla = New DataTable()
        Dim adaptador = New SqlDataAdapter(comando)
        ' If the first query fails, loading stops before the course grid is built. The grid then
        ' has no rows, so the client click finds no ticked course and stops.
        Try
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        With ComboBoxcatcu
            .DataSource = tabla
            .DisplayMember = "DPTOACCESO"
            .ValueMember = "IDDPTO"
            .Text = ""
        End With

        ' The name is concatenated in SQL. Under SQL Server's default null handling, a NULL first
        ' name or surname makes the whole display name NULL.
        Dim comandoprof As New SqlCommand("SELECT [PROFID],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE FROM [PRIVAVIA].[dbo].[PROFESORES] order by profnombre", ConexionPrivavia)
        Dim tablaprof As New DataTable
        Dim adaptadorprof As New SqlDataAdapter(comandoprof)
        adaptadorprof.Fill(tablaprof)
        With ComboBoxprof
            .DataSource = tablaprof
            .DisplayMember = "PROFNOMBRE"
            .ValueMember = "PROFID"
            .Text = ""
        End With

        ' Only courses with TCPENUSO = 0 are offered. Their TCPNOMBRE is the value the course
        ' parameters carry.
        Dim comandocur As New SqlCommand("SELECT TCPNOMBRE,TCPIDCURSO FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO where TCPENUSO = 0 order by TCPNOMBRE", ConexionPrivavia)
        Dim tablacur As New DataTable
        Dim adaptadorcur As New SqlDataAdapter(comandocur)
        adaptadorcur.Fill(tablacur)
        DataGridViewaccursos.DataSource = tablacur
        ' Inserting the tick column at index 0 shifts the bound columns. Column 1 becomes
        ' TCPNOMBRE (titled "Curso") and column 2 becomes TCPIDCURSO, which is hidden but still
        ' readable.
        DataGridViewaccursos.Columns.Insert(0, celdapcu2c)
        DataGridViewaccursos.Columns(1).HeaderText = "Curso"
        DataGridViewaccursos.Columns(1).Width = 200
        DataGridViewaccursos.Columns(2).Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the pending workers (middle) and the assigned courses (right) from the filters and the
    ''' ticked courses, with the queries PictureBox3PREP runs after enrolling.
    ''' </summary>
    Private Sub BtnBuscarCursos_Click(sender As Object, e As EventArgs) Handles BtnBuscarCursos.Click
        Me.Cursor = Cursors.WaitCursor
        BuscaCursos()
    End Sub

    ''' <summary>
    ''' Checking this box unchecks the other box and hides the date range. Unchecking does nothing,
    ''' so both boxes can end up off, and the client click then filters by the pickers.
    ''' </summary>
    Private Sub CheckBoxsoloactv_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsoloactv.CheckedChanged
        If CheckBoxsoloactv.Checked = True Then
            CheckBoxvertodoscu.Checked = False
            Labelhascu.Visible = False
            Labelcudes.Visible = False
            DateTimePicker1cur.Visible = False
            DateTimePicker2cur.Visible = False
            CheckBoxsincontra.Checked = False
            Labelentre.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The mirror of the handler above: it shows the pickers and their labels, but Labelentre stays
    ''' hidden in both handlers.
    ''' </summary>
    Private Sub CheckBoxvertodoscu_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxvertodoscu.CheckedChanged
        If CheckBoxvertodoscu.Checked = True Then
            CheckBoxsoloactv.Checked = False
            Labelhascu.Visible = True
            Labelcudes.Visible = True
            DateTimePicker1cur.Visible = True
            DateTimePicker2cur.Visible = True
            CheckBoxsincontra.Checked = False
            Labelentre.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each company offers only its own centres. Guadalajara and Servicios internos have codes in
    ''' the lookups, but no case here adds them. Clearing TextBox8VPETTac also empties the client
    ''' name.
    ''' </summary>
    Private Sub ComboBox4empcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4empcu.SelectedIndexChanged
        TextBox8VPETTac.Text = ""
        Select Case ComboBox4empcu.Text
            Case "ETT"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Items.Add("Bilbao")
            Case "OUTSOURCING"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
            Case "RIARYS"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
            Case "HORECA"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Bilbao")
            Case "ALDETALLE"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Valencia")
        End Select
    End Sub

    ''' <summary>
    ''' A tick is committed at once, so the loops that read the tick columns see the click.
    ''' </summary>
    Private Sub DataGridViewaccursos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewaccursos.CellContentClick
        If e.ColumnIndex = DataGridViewaccursos.Columns("Selpcu2c").Index Then
            DataGridViewaccursos.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Commits a Selpcu click straight away so that later reads of the column see the new value,
    ''' the same way the course grid does.
    ''' </summary>
    Private Sub DataGridViewtracur_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewtracur.CellContentClick
        If e.ColumnIndex = DataGridViewtracur.Columns("Selpcu").Index Then
            DataGridViewtracur.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' DataGridViewcurasig is read-only, so its tick is flipped here.
    ''' </summary>
    Private Sub DataGridViewcurasig_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewcurasig.CellContentClick
        ' RowIndex -1 means a header click, which this check skips. For a cell that was never set,
        ' Nothing becomes False and the click stores True.
        If e.RowIndex >= 0 And e.ColumnIndex = DataGridViewcurasig.Columns("Selpcu2").Index Then
            DataGridViewcurasig.Rows(e.RowIndex).Cells("Selpcu2").Value = Not CBool(DataGridViewcurasig.Rows(e.RowIndex).Cells("Selpcu2").Value)
        End If
    End Sub

    ''' <summary>
    ''' The worker search starts at the fourth character. Structure workers and blocked workers are
    ''' excluded, and a NULL flag counts as allowed.
    ''' </summary>
    Private Sub TextBox2VPETTac_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTac.TextChanged
        Me.TopMost = True
        If Len(TextBox2VPETTac.Text) > 3 Then
            Select Case ComboBox4empcu.Text
                Case "ETT" : valorEmpresaacu = "1"
                Case "OUTSOURCING" : valorEmpresaacu = "3"
                Case "ALDETALLE" : valorEmpresaacu = "5"
                Case "RIARYS" : valorEmpresaacu = "6"
                Case "HORECA" : valorEmpresaacu = "9"
            End Select
            Select Case ComboBoxcentcu.Text
                Case "Madrid" : valorCentroacu = "1"
                Case "Guadalajara" : valorCentroacu = "19"
                Case "Malaga" : valorCentroacu = "2"
                Case "Sevilla" : valorCentroacu = "3"
                Case "Servicios internos" : valorCentroacu = "99"
                Case "Barcelona" : valorCentroacu = "8"
                Case "Bilbao" : valorCentroacu = "48"
                Case "Valencia" : valorCentroacu = "46"
            End Select

            ListBox1VPETTac.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' The typed text is a parameter, but it sits inside LIKE, so a % or _ in it still acts
            ' as a wildcard.
            Dim comando As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR,trcodigo,trnif FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa and TRcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            comando.Parameters.AddWithValue("@nombre", TextBox2VPETTac.Text)
            comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacu))
            comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacu))
            Dim tabla As New DataTable
            Dim adaptador As New SqlDataAdapter(comando)
            Try
                adaptador.Fill(tabla)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox1VPETTac
                .DataSource = tabla
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "trcodigo"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The list holds trcodigo, the candidate code that the search and both PREP buttons filter on.
    ''' </summary>
    Private Sub ListBox1VPETTac_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTac.Click
        ' The code box is filled before the lookup, so when no row matches, the code stays set
        ' while the name box keeps the text the user typed.
        TextBox1VPETTac.Text = Convert.ToString(ListBox1VPETTac.SelectedValue)
        Me.Cursor = Cursors.WaitCursor
        Dim comando As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO,trnif FROM dbo.Trabajador 
        WHERE trcodigo = @codigo and trEMPRESA = @empresa and TRcentro = @centro", ConexionSYDANIA)
        comando.Parameters.AddWithValue("@codigo", TextBox1VPETTac.Text)
        comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacu))
        comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacu))
        Dim tabla As New DataTable
        Dim adaptador As New SqlDataAdapter(comando)
        Try
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If tabla.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Writing the full name fires TextBox2VPETTac_TextChanged, which searches again and shows
        ' ListBox1VPETTac. The list is hidden a few lines later.
        TextBox2VPETTac.Text = Convert.ToString(tabla.Rows(0).Item("TRNOMBRECOMPLETO"))
        TextBox1VPETTac.Text = Convert.ToString(tabla.Rows(0).Item("trcodigo"))
        TextBoxtrnif.Text = Convert.ToString(tabla.Rows(0).Item("trnif"))
        ListBox1VPETTac.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Client search from the third character; the list holds CLCODIGO, which the click on
    ''' ListBox3VPETTac looks up.
    ''' </summary>
    Private Sub TextBox8VPETTac_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTac.TextChanged
        ' Unlike the worker search, this requires CLBLOQUEADO = 'N' exactly, so clients with a
        ' NULL flag are not listed.
        If Len(TextBox8VPETTac.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3VPETTac.Visible = True
            Me.TopMost = True
            Select Case ComboBoxcentcu.Text
                Case "Madrid" : valorCentroacu = "1"
                Case "Guadalajara" : valorCentroacu = "19"
                Case "Malaga" : valorCentroacu = "2"
                Case "Sevilla" : valorCentroacu = "3"
                Case "Servicios internos" : valorCentroacu = "99"
                Case "Barcelona" : valorCentroacu = "8"
                Case "Bilbao" : valorCentroacu = "48"
                Case "Valencia" : valorCentroacu = "46"
            End Select
            Select Case ComboBox4empcu.Text
                Case "ETT" : valorEmpresaacu = "1"
                Case "OUTSOURCING" : valorEmpresaacu = "3"
                Case "ALDETALLE" : valorEmpresaacu = "5"
                Case "RIARYS" : valorEmpresaacu = "6"
                Case "HORECA" : valorEmpresaacu = "9"
            End Select

            ' This reads the unqualified CLIENTES on the SYDANIA connection, while the client
            ' click reads no3001.dbo.clientes on the Privavia connection. A code shown here is
            ' therefore looked up in a different table.
            Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacu))
            comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacu))
            comando.Parameters.AddWithValue("@nombre", TextBox8VPETTac.Text)
            Dim tabla As New DataTable
            Dim adaptador As New SqlDataAdapter(comando)
            Try
                adaptador.Fill(tabla)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox3VPETTac
                .DataSource = tabla
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
        End If
        ' Runs on every keystroke, including text too short to search, so the cursor is always
        ' reset.
        Me.Cursor = Cursors.Default
    End Sub
End Class
