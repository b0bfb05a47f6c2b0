' Searches course enrolments and lets the user act on one of them. The search click turns the
' filter controls into a parameterised query over courses, teachers, course types, promotions,
' enrolment details, workers and payments, then binds, formats and colours DataGridView2ncul.
' Typing four or more characters of a name lists matching workers; clicking one puts the worker
' code into TextBox1VPETTl, which the next search uses as a filter. The two action clicks require
' exactly one selected cell in the Sel column and hand that row's values to other forms through
' AsignacionVariables. State shared between handlers lives in form fields such as valorEmpresal,
' FechaSalida2l, codtra and primerdcl.
Imports System.Data.SqlClient

Partial Public Class ListadoCursos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the search: builds the filter from the controls, runs a two-branch query, binds the
    ''' result and formats the grid.
    ''' </summary>
    Private Sub PictureBox1ncul_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1ncul.Click
        Me.Cursor = Cursors.WaitCursor
        ' The unbound selection column is named Seldc; PictureBox1_Click and PictureBox2_Click
        ' find selected cells by that name.
        celdadcl.Name = "Seldc"
        celdadcl.HeaderText = "Sel"
        celdadcl.Width = 42

        Dim dia As String
        Dim mes As String
        Dim año As String
        ' Mid turns the picker's Date into its string form under the current culture and cuts
        ' fixed positions: characters 1–2, 4–5 and 7–10. With a dd/MM/yyyy form this reads day,
        ' month and year and rejoins them with slashes, dropping the time part; other short-date
        ' formats give other pieces.
        dia = Mid(DateTimePicker1ncul.Value, 1, 2)
        mes = Mid(DateTimePicker1ncul.Value, 4, 2)
        año = Mid(DateTimePicker1ncul.Value, 7, 4)
        FechaSalida2l = dia & "/" & mes & "/" & año

        ' Maps the chosen company name to the code sent as @empresa, e.g. "EDUCA" gives "4". Any
        ' other text leaves valorEmpresal at its earlier value.
        Select Case ComboBox4VPETTl.Text
            Case "ETT"
                valorEmpresal = "1"
            Case "OUTSOURCING"
                valorEmpresal = "3"
            Case "ALDETALLE"
                valorEmpresal = "5"
            Case "RIARYS"
                valorEmpresal = "6"
            Case "EDUCA"
                valorEmpresal = "4"
        End Select

        ' A checked checkbox means no restriction on that field. The promotion condition starts
        ' with "and" rather than "where", so it extends the ON clause of the last join in each
        ' branch, and every later condition is then appended with "and" into that same clause.
        ' Because those joins are inner joins, rows are filtered the same way a where would filter
        ' them.
        Dim filtro As String = ""
        If CheckBox3ncul.Checked = False Then
            filtro = " and CUIDPROMO = @promo"
        End If
        If CheckBox2ncul.Checked = False Then
            If filtro = "" Then
                filtro = " where CUIDTIPOCURSO = @tipocurso"
            Else
                filtro = filtro & " and CUIDTIPOCURSO = @tipocurso"
            End If
        End If
        If CheckBox1ncul.Checked = False Then
            If filtro = "" Then
                filtro = " where CUIDPROF = @prof"
            Else
                filtro = filtro & " and CUIDPROF = @prof"
            End If
        End If
        ' The worker filter matches code and company together, the same pair the worker join uses.
        If TextBox1VPETTl.Text <> "" Then
            If filtro = "" Then
                filtro = " where DCCODTRA = @codtra and DCEMPRESA = @empresa"
            Else
                filtro = filtro & " and DCCODTRA = @codtra and DCEMPRESA = @empresa"
            End If
        End If
        If TextBox1ncul.Text <> "" Then
            If filtro = "" Then
                filtro = " where CUNOMBRECURSO like '%' + @nombrecurso + '%'"
            Else
                filtro = filtro & " and CUNOMBRECURSO like '%' + @nombrecurso + '%'"
            End If
        End If
        ' With the date filter on, a course matches when the chosen date lies between its start
        ' and end dates, both included.
        If CheckBox5ncul.Checked = False Then
            If filtro = "" Then
                filtro = " where @fecha between CUFECHAINICIO  and CUFECHAFIN "
            Else
                filtro = filtro & " and @fecha between CUFECHAINICIO  and CUFECHAFIN"
            End If
        End If

        ' The query below is a union all of two branches, and each enrolment lands in one branch,
        ' not both. The first joins CURSOSPAGO, so it holds enrolments with at least one payment,
        ' summing TCUPAGO into Pagado and giving resto as DCPRECIO minus that sum. The second
        ' keeps only enrolments with no payment row, through this NOT EXISTS on its dt alias, with
        ' Pagado 0 and resto equal to DCPRECIO. filtro2 carries the same conditions as filtro plus
        ' that test.
        Dim filtro2 As String = ""
        If filtro = "" Then
            filtro2 = "where NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)"
        Else
            filtro2 = filtro & " and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)"
        End If

        ' CUID is left-padded to four characters, so 7 becomes "0007". SYDANIA4 is a scalar subquery,
        ' so more than one worker in company 4 with the same trnumss makes the query fail.
        Dim sel As String = "SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
		,DCOBSERVACION,dcid,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,trtrabajador,(SELECT trtrabajador FROM [no3001].[dbo].[trabajador]
		where trempresa = 4 and trnumss = cu.trnumss) as SYDANIA4,CUIDTIPOCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        " & filtro & "
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],CUPRECIO,[DCPRECIO], 
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,
        DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,trtrabajador,DCIDCURSO,trcodigo,trnumss,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,CUIDTIPOCURSO
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
		,DCOBSERVACION,dcid,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,trtrabajador,(SELECT trtrabajador FROM [no3001].[dbo].[trabajador]
		where trempresa = 4 and trnumss = cu.trnumss) as SYDANIA4,CUIDTIPOCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		" & filtro2 & "
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,trnombrecompleto,
        DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,trtrabajador,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,CUIDTIPOCURSO
        order by [CUNOMBRECURSO]"
        ' Every parameter is added even when its condition is absent from the filter, since unused
        ' parameters are simply not referenced. All values go as strings, so @fecha is the
        ' slash-joined text built above and the server converts it when comparing it with the date
        ' columns.
        Dim cmd As SqlCommand
        cmd = New SqlCommand(sel, ConexionPrivavia)
        cmd.Parameters.AddWithValue("@promo", Convert.ToString(ComboBox4ncul.SelectedValue))
        cmd.Parameters.AddWithValue("@tipocurso", Trim(Convert.ToString(ComboBox2ncul.SelectedValue)))
        cmd.Parameters.AddWithValue("@prof", Convert.ToString(ComboBox1ncul.SelectedValue))
        cmd.Parameters.AddWithValue("@codtra", Trim(TextBox1VPETTl.Text))
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
        cmd.Parameters.AddWithValue("@nombrecurso", Trim(TextBox1ncul.Text))
        cmd.Parameters.AddWithValue("@fecha", Convert.ToString(FechaSalida2l))
        Dim da As SqlDataAdapter
        da = New SqlDataAdapter(cmd)
        Dim dt As DataTable
        dt = New DataTable()
        Try
            ' Fill opens and closes ConexionPrivavia itself when it is closed. On any failure the
            ' message is shown, the wait cursor is cleared and the grid keeps its previous
            ' contents.
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Return
        End Try
        ' Shows the number of rows found, one per enrolment.
        Label2.Text = dt.Rows.Count

        DataGridView2ncul.DataSource = dt
        ' primerdcl makes sure the unbound selection column is inserted only on the first search.
        ' It sits at index 0, so each query column appears one index higher in the grid: CUID
        ' (query column 0) is grid column 1, and dcid (16) is grid column 17.
        If primerdcl = 0 Then
            DataGridView2ncul.Columns.Insert(0, celdadcl)
            primerdcl = 1
        End If
        ' These indexes follow the SELECT column order plus one, so adding, removing or reordering
        ' a selected column shifts every later index. Column 42 shows trtrabajador, 43 the
        ' SYDANIA4 lookup and 44 CUIDTIPOCURSO.
        DataGridView2ncul.Columns(1).HeaderText = "Nº"
        DataGridView2ncul.Columns(1).Width = 40
        DataGridView2ncul.Columns(2).HeaderText = "Tipo curso"
        DataGridView2ncul.Columns(2).Width = 130
        DataGridView2ncul.Columns(3).HeaderText = "Nombre"
        DataGridView2ncul.Columns(3).Width = 180
        DataGridView2ncul.Columns(4).HeaderText = "Inicio"
        DataGridView2ncul.Columns(4).Width = 80
        DataGridView2ncul.Columns(5).HeaderText = "Fin"
        DataGridView2ncul.Columns(5).Width = 80
        DataGridView2ncul.Columns(6).HeaderText = "Trabajador"
        DataGridView2ncul.Columns(6).Width = 200
        DataGridView2ncul.Columns(7).HeaderText = "Precio"
        DataGridView2ncul.Columns(7).Width = 50
        DataGridView2ncul.Columns(8).HeaderText = "Dto"
        DataGridView2ncul.Columns(8).Width = 40
        DataGridView2ncul.Columns(9).HeaderText = "PrecioF"
        DataGridView2ncul.Columns(9).Width = 50
        DataGridView2ncul.Columns(10).HeaderText = "Pagado"
        DataGridView2ncul.Columns(10).Width = 50
        DataGridView2ncul.Columns(11).HeaderText = "Resto"
        DataGridView2ncul.Columns(11).Width = 50
        DataGridView2ncul.Columns(12).HeaderText = "Promocion"
        DataGridView2ncul.Columns(12).Width = 100
        DataGridView2ncul.Columns(13).HeaderText = "P"
        DataGridView2ncul.Columns(13).Width = 30
        DataGridView2ncul.Columns(14).HeaderText = "T"
        DataGridView2ncul.Columns(14).Width = 30
        DataGridView2ncul.Columns(15).HeaderText = "Profesor"
        DataGridView2ncul.Columns(15).Width = 150
        DataGridView2ncul.Columns(16).HeaderText = "Observacion"
        DataGridView2ncul.Columns(16).Width = 400
        DataGridView2ncul.Columns(17).Visible = False
        DataGridView2ncul.Columns(18).HeaderText = "NotaP"
        DataGridView2ncul.Columns(18).Width = 40
        DataGridView2ncul.Columns(19).HeaderText = "NotaT"
        DataGridView2ncul.Columns(19).Width = 40
        DataGridView2ncul.Columns(20).HeaderText = "ED"
        DataGridView2ncul.Columns(20).Width = 30
        DataGridView2ncul.Columns(21).HeaderText = "SGR"
        DataGridView2ncul.Columns(21).Width = 30
        DataGridView2ncul.Columns(22).Visible = False
        DataGridView2ncul.Columns(23).Visible = False
        DataGridView2ncul.Columns(24).Visible = False
        DataGridView2ncul.Columns(25).HeaderText = "DNI"
        DataGridView2ncul.Columns(25).Width = 80
        DataGridView2ncul.Columns(26).Visible = False
        DataGridView2ncul.Columns(27).Visible = False
        DataGridView2ncul.Columns(28).Visible = False
        DataGridView2ncul.Columns(29).HeaderText = "Horas"
        DataGridView2ncul.Columns(29).Width = 50
        DataGridView2ncul.Columns(30).Visible = False
        DataGridView2ncul.Columns(31).Visible = False
        DataGridView2ncul.Columns(32).Visible = False
        DataGridView2ncul.Columns(33).Visible = False
        DataGridView2ncul.Columns(34).Visible = False
        DataGridView2ncul.Columns(35).Visible = False
        DataGridView2ncul.Columns(36).Visible = False
        DataGridView2ncul.Columns(37).Visible = False
        DataGridView2ncul.Columns(38).Visible = False
        DataGridView2ncul.Columns(39).Visible = False
        DataGridView2ncul.Columns(40).Visible = False
        DataGridView2ncul.Columns(41).HeaderText = "Petición"
        DataGridView2ncul.Columns(41).Width = 50
        DataGridView2ncul.Columns(42).HeaderText = "SYDANIA"
        DataGridView2ncul.Columns(42).Width = 50
        DataGridView2ncul.Columns(43).HeaderText = "SYDANIA4"
        DataGridView2ncul.Columns(43).Width = 50
        DataGridView2ncul.Columns(44).Visible = False
        ' Colours headers 0 through 43; column 44 is hidden.
        For tb = 0 To 43
            DataGridView2ncul.Columns(tb).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Rows with a NULL resto get no colouring at all, the diploma cell included. A resto of
        ' zero, meaning fully paid, is green; any other amount, negative ones included, is coral.
        ' The diploma cell is green only when DCENVIADODIPLOMA is "S".
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("Resto").Value Is DBNull.Value Then
            Else
                If row.Cells("Resto").Value = "0" Then
                    row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("Resto").Style.BackColor = Color.LightCoral
                End If
                If Convert.ToString(row.Cells("DCENVIADODIPLOMA").Value) = "S" Then
                    row.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightCoral
                End If
            End If
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps FechaSalida2l in step with the picker using the same position-based split as the
    ''' search, which recomputes it anyway before querying.
    ''' </summary>
    Private Sub DateTimePicker1ncul_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1ncul.ValueChanged
        Dim dia As String
        Dim mes As String
        Dim año As String
        dia = Mid(DateTimePicker1ncul.Value, 1, 2)
        mes = Mid(DateTimePicker1ncul.Value, 4, 2)
        año = Mid(DateTimePicker1ncul.Value, 7, 4)
        FechaSalida2l = dia & "/" & mes & "/" & año
    End Sub

    ''' <summary>
    ''' Live worker lookup by name. It queries only once the text has four or more characters, skips
    ''' workers marked trestructura 'S' or blocked, and restricts them to the company in
    ''' valorEmpresal. In this file that field is set only when the search runs, so the lookup uses
    ''' the company of the last search.
    ''' </summary>
    Private Sub TextBox2VPETTl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2VPETTl.TextChanged
        Me.TopMost = True
        If Len(TextBox2VPETTl.Text) > 3 Then
            ListBox1VPETTl.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Dim cmdbuscarTRABxnom As SqlCommand
            cmdbuscarTRABxnom = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRcodigo FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + '%') and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            cmdbuscarTRABxnom.Parameters.AddWithValue("@nombre", TextBox2VPETTl.Text)
            cmdbuscarTRABxnom.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
            Dim dasobNOMBRE As SqlDataAdapter
            dasobNOMBRE = New SqlDataAdapter(cmdbuscarTRABxnom)
            Dim dtsobNOMBRE As DataTable
            dtsobNOMBRE = New DataTable()
            Try
                dasobNOMBRE.Fill(dtsobNOMBRE)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar a los trabajadores", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Return
            End Try
            ' The list shows full names and yields the worker code as its value, which
            ' ListBox1VPETT_Click reads.
            With ListBox1VPETTl
                .DataSource = dtsobNOMBRE
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRCODIGO"
                .Text = "Selecciona Trabajador"
            End With
            ' The connection is closed after the fill, whatever state Fill left it in.
            ConexionSYDANIA.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Picking a worker from the suggestions puts its code into TextBox1VPETTl, which the search
    ''' uses with the company as the worker filter, then reloads the worker's full name.
    ''' </summary>
    Private Sub ListBox1VPETT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1VPETTl.Click
        ' Nothing is changed when no item is selected.
        If ListBox1VPETTl.SelectedValue Is Nothing Then Exit Sub
        codtra = ListBox1VPETTl.SelectedValue
        TextBox1VPETTl.Text = codtra

        Me.Cursor = Cursors.WaitCursor

        Dim cmdRISInom As SqlCommand
        cmdRISInom = New SqlCommand("SELECT TRcodigo,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRcodigo = @codigo and trEMPRESA = @empresa", ConexionSYDANIA)
        cmdRISInom.Parameters.AddWithValue("@codigo", Convert.ToString(codtra))
        cmdRISInom.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
        Dim daRISInom As SqlDataAdapter
        daRISInom = New SqlDataAdapter(cmdRISInom)
        Dim dtRISInom As DataTable
        dtRISInom = New DataTable()
        Try
            daRISInom.Fill(dtRISInom)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Return
        End Try
        ' An unknown code leaves the code in TextBox1VPETTl and the list still visible.
        If dtRISInom.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Setting the name raises TextChanged, which reruns the lookup and shows the list again,
        ' so the list has to be hidden after this line.
        TextBox2VPETTl.Text = Convert.ToString(dtRISInom.Rows(0)("TRNOMBRECOMPLETO"))
        ListBox1VPETTl.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the modify-course dialog for one enrolment. A row counts as chosen when its cell in
    ''' the Sel column is selected in the grid, not by any checked value, and exactly one such row
    ''' is required.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim counter As Integer
        counter = 0

        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("Seldc").Selected = True Then
                counter = counter + 1
            End If
        Next

        If counter = 0 Then
            MsgBox("No hay nada seleccionado")
            Exit Sub
        Else
            If counter > 1 Then
                MsgBox("Selecciona solo uno")
                Exit Sub
            End If
        End If

        ' The chosen row's values go into AsignacionVariables before ModificarCurso opens modally,
        ' so the dialog can read them. The count check above means the dialog opens only once.
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("Seldc").Selected = True Then
                AsignacionVariables.datolistcur1 = Trim(row.Cells("dcid").Value)
                AsignacionVariables.datolistcur2 = Trim(row.Cells("trnombrecompleto").Value)
                AsignacionVariables.datolistcur3 = Trim(row.Cells("CUNOMBRECURSO").Value)
                AsignacionVariables.datolistcur4 = Trim(row.Cells("PRONOMBRE").Value)
                AsignacionVariables.datolistcur5 = Trim(row.Cells("CUFECHAINICIO").Value)
                AsignacionVariables.datolistcur6 = Trim(row.Cells("DCNOTAP").Value)
                AsignacionVariables.datolistcur7 = Trim(row.Cells("DCNOTAT").Value)
                AsignacionVariables.datolistcur8 = Trim(row.Cells("DCENVIADODIPLOMA").Value)
                AsignacionVariables.datolistcur9 = Trim(row.Cells("DCSEGURO").Value)
                AsignacionVariables.datolistcur10 = Trim(row.Cells("DCOBSERVACION").Value)
                AsignacionVariables.datolistcur11 = Trim(row.Cells("DCENVCONV").Value)
                ModificarCurso.ShowDialog()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same single-selection rule as PictureBox1_Click, then passes the row's worker
    ''' code, company and name through AsignacionVariables and shows Cursos without waiting for it.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

        Dim counter As Integer
        counter = 0

        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("Seldc").Selected = True Then
                counter = counter + 1
            End If
        Next

        If counter = 0 Then
            MsgBox("No hay nada seleccionado")
            Exit Sub
        Else
            If counter > 1 Then
                MsgBox("Selecciona solo uno")
                Exit Sub
            End If
        End If

        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("Seldc").Selected = True Then
                AsignacionVariables.CodigoCandidato = Trim(row.Cells("DCCODTRA").Value)
                AsignacionVariables.emp = Trim(row.Cells("DCEMPRESA").Value)
                AsignacionVariables.NomCandidato = Trim(row.Cells("trnombrecompleto").Value)
            End If
        Next

        Cursos.Show()
    End Sub

End Class
