' Windows Forms screen for assigning client/sub-client pairs to coordinators, where each
' assignment is a row in CLIASIGCOORDINADOR. The coordinator grid is filled once on load. Clicking
' a coordinator's row header fills two grids for the company picked in the combo: pairs nobody
' holds, and pairs held by that coordinator. The two image buttons insert or delete assignment
' rows through the Privavia connection, then reload both grids through the SYDANIA connection with
' the same queries the row-header click uses. The three list DataTables live as long as the form,
' so every reload clears their rows first, and search filters on their default views carry over;
' valorEmpresa, set by the combo handler, feeds @empresa in every list query.
Imports System.Data.SqlClient
Public Class ControlCoordinadores
    ''' <summary>
    ''' Coordinators read from EMPLEADO. This table is filled once in Load and afterwards only
    ''' filtered through its default view by TextBoxusu.
    ''' </summary>
    Dim dt52co As New DataTable
    ''' <summary>
    ''' Pairs that no coordinator holds, bound to DataGridViewcoocli. The same object is emptied and
    ''' refilled on each reload, so the row filter typed in TextBoxclid stays on its default view
    ''' across reloads.
    ''' </summary>
    Dim dt52coc As New DataTable
    ''' <summary>
    ''' Pairs held by the selected coordinator, bound to DataGridViewccoag. It carries the hidden
    ''' cacid column that the remove handler uses to delete assignment rows.
    ''' </summary>
    Dim dt52cocg As New DataTable
    ''' <summary>
    ''' Holds whichever grid's DataSource is being emptied. It points at dt52coc or dt52cocg
    ''' themselves, not at a copy, so clearing its rows empties the shared field.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Loads the coordinator list once, through the Privavia connection. Employees with any of the
    ''' listed NivelAcceso values are left out. The Id column is hidden but later read by name to
    ''' identify the coordinator.
    ''' </summary>
    Private Sub ControlCoordinadores_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sqlconection As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        sqlconection.Open()

        If sqlconection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' An employee whose NivelAcceso is NULL is also left out, because each <> comparison with
        ' NULL is not true in SQL.
        Dim sqlcon As SqlCommand = New SqlCommand("SELECT Id,Nombre,Correo,DPTO
        FROM [PRIVAVIA].[dbo].[EMPLEADO]
        where NivelAcceso <> 7 and NivelAcceso <> 20 and NivelAcceso <> 10 and NivelAcceso <> 5 and NivelAcceso <> 12 and NivelAcceso <> 3 
        and NivelAcceso <> 1 and NivelAcceso <> 6 
        order by Nombre", sqlconection)
        Dim daSql As SqlDataAdapter = New SqlDataAdapter(sqlcon)
        ' If Fill fails, the grid gets no data source. The add and remove handlers then find no
        ' CurrentRow and exit at their first check.
        Try
            daSql.Fill(dt52co)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los coordinadores", MsgBoxStyle.Critical)
            sqlconection.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Columns are set by position in the SELECT order Id, Nombre, Correo, DPTO. Reordering the
        ' SELECT changes which column is hidden. The click handlers still find Id and Nombre by
        ' name.
        DataGridViewCoo.DataSource = dt52co
        DataGridViewCoo.Columns(0).Visible = False
        DataGridViewCoo.Columns(1).HeaderText = "Usuario"
        DataGridViewCoo.Columns(1).Width = 100
        DataGridViewCoo.Columns(2).HeaderText = "Correo"
        DataGridViewCoo.Columns(2).Width = 150
        DataGridViewCoo.Columns(3).HeaderText = "Dpto"
        DataGridViewCoo.Columns(3).Width = 100
        ' Rows.Count counts every row in the table, not only the filtered view, so this total does
        ' not change when TextBoxusu filters the grid.
        Labelcu.Text = dt52co.Rows.Count
        ' The loop runs 0 to 3, which covers all four columns of the query.
        For i = 0 To 3
            DataGridViewCoo.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        sqlconection.Close()
    End Sub

    ''' <summary>
    ''' Only sets valorEmpresa. The grids are not reloaded here, so a new company takes effect on
    ''' the next row-header click, add or remove. Any item not in the list, including no selection
    ''' at all, falls back to "1".
    ''' </summary>
    Private Sub ComboBox4VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEmpCoo.SelectedIndexChanged
        Select Case ComboBoxEmpCoo.SelectedItem
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "EVVOMEX"
                valorEmpresa = "5"
            Case "GALVONOR"
                valorEmpresa = "6"
            Case Else
                valorEmpresa = "1"

        End Select
    End Sub

    ''' <summary>
    ''' Clicking a coordinator's row header loads two lists through the SYDANIA connection: pairs not
    ''' assigned to anyone, and pairs assigned to this coordinator. CLIASIGCOORDINADOR is reached by
    ''' its three-part PRIVAVIA name, so that database must be reachable from the SYDANIA connection.
    ''' </summary>
    Private Sub DataGridViewCoo_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewCoo.RowHeaderMouseClick
        ' The Id text is converted to Integer implicitly, so an empty or non-numeric Id throws
        ' here, before any connection is opened.
        Dim coorsel As Integer = 0
        coorsel = Trim(Convert.ToString(DataGridViewCoo.CurrentRow.Cells("Id").Value))
        ' Looking up a DataGridView column by name ignores case, so "nombre" finds the Nombre
        ' column.
        Labelcosel.Text = Trim(Convert.ToString(DataGridViewCoo.CurrentRow.Cells("nombre").Value))


        Dim sqlconection As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        sqlconection.Open()

        If sqlconection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Fill appends to a DataTable that already has rows, so both bound tables are emptied
        ' before the two queries run. On the first click the grids have no data source yet, the
        ' casts give Nothing and the clears are skipped.
        dtLimpia = DataGridViewcoocli.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        dtLimpia = DataGridViewccoag.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If


        ' A client/sub-client pair counts as available only if no coordinator at all holds it,
        ' because the subquery does not filter on CACIDEMPLEADO. The match key joins the four
        ' codes as text separated by '|'. For example, client 1234, sub-client 5, company 1 and
        ' centre 2 give "1234|5|1|2". The conditions on blocked flags, company, sub-client 0, centre
        ' 99 and client 999999 are repeated in the subquery and in the assigned-list query. They
        ' must stay the same in all three, or a pair can show in both lists or in neither.
        Dim sqlcon As SqlCommand = New SqlCommand("SELECT CLCODIGO,cclcentrocliente,clempresa,clcentro,'' as empresa, '' as centro, cast(CLCODIGO as NVARCHAR) + ' ' + clnombre as Cliente       
        , cast(cclcentrocliente as NVARCHAR) + ' ' + cclnombre as Subcliente      
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro    
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99  and clcodigo <> 999999   
        and cast(CLCODIGO as NVARCHAR) + '|' + cast(cclcentrocliente as NVARCHAR) + '|' + cast(clempresa as NVARCHAR) + '|' + cast(clcentro as NVARCHAR) 
        not in (SELECT cast(CLCODIGO as NVARCHAR) + '|' + cast(cclcentrocliente as NVARCHAR) + '|' + cast(clempresa as NVARCHAR) + '|' + cast(clcentro as NVARCHAR)        
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro 
        inner join PRIVAVIA.dbo.CLIASIGCOORDINADOR on CACEMPRESA = clempresa and CACCENTRO = clcentro and CACIDCLIENTE = clcodigo and CACIDSUBCLIENTE = cclcentrocliente   
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99 and clcodigo <> 999999  )     
        order by clnombre,cclnombre", sqlconection)
        ' Before any combo selection valorEmpresa is Nothing. A parameter whose value is Nothing
        ' counts as not supplied and makes the command fail, so an empty string is sent instead.
        sqlcon.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        Dim daSql As SqlDataAdapter = New SqlDataAdapter(sqlcon)
        Try
            ' If this fill fails, both grids stay emptied, and the assigned list is not loaded for
            ' this coordinator.
            daSql.Fill(dt52coc)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, MsgBoxStyle.Critical)
            sqlconection.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Positions follow the SELECT. Columns 0–3 are the key codes: hidden, but read by name in
        ' the add handler. Columns 4 and 5 are the empty label columns filled below, and 6 and 7
        ' are the display texts; the Subcliente column is headed "Departamento".
        DataGridViewcoocli.DataSource = dt52coc
        DataGridViewcoocli.Columns(0).Visible = False
        DataGridViewcoocli.Columns(1).Visible = False
        DataGridViewcoocli.Columns(2).Visible = False
        DataGridViewcoocli.Columns(3).Visible = False
        DataGridViewcoocli.Columns(4).HeaderText = "Emp"
        DataGridViewcoocli.Columns(4).Width = 40
        DataGridViewcoocli.Columns(5).HeaderText = "Cen"
        DataGridViewcoocli.Columns(5).Width = 40
        DataGridViewcoocli.Columns(6).HeaderText = "Cliente"
        DataGridViewcoocli.Columns(6).Width = 130
        DataGridViewcoocli.Columns(7).HeaderText = "Departamento"
        DataGridViewcoocli.Columns(7).Width = 180
        For i = 0 To 7
            DataGridViewcoocli.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Looping over grid rows only reaches the rows the current filter shows. So the filter is
        ' saved and cleared, every row gets its labels, and the filter is put back. For example, a
        ' saved "Cliente LIKE '%12%'" is restored after labelling. Writing to a bound cell stores
        ' the label in the DataTable row.
        Dim filtro As String = dt52coc.DefaultView.RowFilter
        dt52coc.DefaultView.RowFilter = ""
        For Each fila As DataGridViewRow In DataGridViewcoocli.Rows
            ' Maps the company and centre codes to short labels. For example, clempresa 3 and
            ' clcentro 19 give Emp "OUT" and Cen "GUA". A code not listed leaves the label as the
            ' '' the query returned.
            Select Case fila.Cells("clempresa").Value
                Case "1"
                    fila.Cells("empresa").Value = "ETT"
                Case "3"
                    fila.Cells("empresa").Value = "OUT"
                Case "5"
                    fila.Cells("empresa").Value = "ALD"
                Case "6"
                    fila.Cells("empresa").Value = "RIA"
            End Select
            Select Case fila.Cells("clcentro").Value
                Case "1"
                    fila.Cells("centro").Value = "MAD"
                Case "2"
                    fila.Cells("centro").Value = "MAG"
                Case "3"
                    fila.Cells("centro").Value = "SEV"
                Case "19"
                    fila.Cells("centro").Value = "GUA"
            End Select
        Next
        dt52coc.DefaultView.RowFilter = filtro

        ' Uses the same filters as the available-list query, plus CACIDEMPLEADO, so the two grids
        ' split the company's eligible pairs between them. The join gives one row per assignment
        ' row, so a pair stored twice for this coordinator is listed twice. cacid is the
        ' assignment row's key, which the remove handler needs.
        Dim sqlcong As SqlCommand = New SqlCommand("SELECT CLCODIGO,cclcentrocliente,clempresa,clcentro,'' as empresa, '' as centro, cast(CLCODIGO as NVARCHAR) + ' ' + clnombre as Cliente    
        , cast(cclcentrocliente as NVARCHAR) + ' ' + cclnombre as Subcliente,cacid            
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro    
        inner join PRIVAVIA.dbo.CLIASIGCOORDINADOR on CACEMPRESA = clempresa and CACCENTRO = clcentro and CACIDCLIENTE = clcodigo and CACIDSUBCLIENTE = cclcentrocliente  
        WHERE (CLBLOQUEADO = 'N' and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99 and clcodigo <> 999999 and CACIDEMPLEADO = @coordinador  
        order by clnombre", sqlconection)
        sqlcong.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        ' coorsel is the Id read when the header was clicked, so this list belongs to the
        ' coordinator named in Labelcosel.
        sqlcong.Parameters.AddWithValue("@coordinador", CStr(coorsel))
        Dim daSqlg As SqlDataAdapter = New SqlDataAdapter(sqlcong)
        Try
            daSqlg.Fill(dt52cocg)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, MsgBoxStyle.Critical)
            sqlconection.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewccoag.DataSource = dt52cocg
        DataGridViewccoag.Columns(0).Visible = False
        DataGridViewccoag.Columns(1).Visible = False
        DataGridViewccoag.Columns(2).Visible = False
        DataGridViewccoag.Columns(3).Visible = False
        DataGridViewccoag.Columns(4).HeaderText = "Emp"
        DataGridViewccoag.Columns(4).Width = 40
        DataGridViewccoag.Columns(5).HeaderText = "Cen"
        DataGridViewccoag.Columns(5).Width = 40
        DataGridViewccoag.Columns(6).HeaderText = "Cliente"
        DataGridViewccoag.Columns(6).Width = 130
        DataGridViewccoag.Columns(7).HeaderText = "Departamento"
        DataGridViewccoag.Columns(7).Width = 180

        ' cacid, column 8, is hidden but must stay in the grid, because the remove handler reads
        ' it by name from each selected row.
        DataGridViewccoag.Columns(8).Visible = False

        For i = 0 To 7
            DataGridViewccoag.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Same save, clear and restore of the row filter as above, here for the TextBoxclia filter
        ' on the assigned list.
        Dim filtrog As String = dt52cocg.DefaultView.RowFilter
        dt52cocg.DefaultView.RowFilter = ""
        For Each fila As DataGridViewRow In DataGridViewccoag.Rows
            Select Case fila.Cells("clempresa").Value
                Case "1"
                    fila.Cells("empresa").Value = "ETT"
                Case "3"
                    fila.Cells("empresa").Value = "OUT"
                Case "5"
                    fila.Cells("empresa").Value = "ALD"
                Case "6"
                    fila.Cells("empresa").Value = "RIA"
            End Select
            Select Case fila.Cells("clcentro").Value
                Case "1"
                    fila.Cells("centro").Value = "MAD"
                Case "2"
                    fila.Cells("centro").Value = "MAG"
                Case "3"
                    fila.Cells("centro").Value = "SEV"
                Case "19"
                    fila.Cells("centro").Value = "GUA"
            End Select
        Next
        dt52cocg.DefaultView.RowFilter = filtrog

        ' Both counts use Rows.Count, so they give the totals from the queries, whatever the
        ' search boxes currently filter.
        Labelca.Text = dt52cocg.Rows.Count
        Labelcd.Text = dt52coc.Rows.Count
        ' The SYDANIA connection is closed here on success; the failure branches above close it
        ' themselves before leaving.
        sqlconection.Close()

    End Sub

    ''' <summary>
    ''' Assigns every selected available row to the coordinator in the current row of the
    ''' coordinator grid, read at click time. If the current row has moved since the lists were
    ''' loaded, the pairs go to that other coordinator. Inserts go through the Privavia connection,
    ''' and the reload goes through SYDANIA.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Without a current coordinator row there is nobody to assign the pairs to, so the click
        ' does nothing.
        If DataGridViewCoo.CurrentRow Is Nothing Then Exit Sub
        Dim coorsel As Integer = 0
        coorsel = Trim(Convert.ToString(DataGridViewCoo.CurrentRow.Cells("Id").Value))

        ' Two connections are open at the same time. The inserts go through Privavia, and the
        ' reload queries go through SYDANIA.
        Dim sqlconectionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        sqlconectionPrivavia.Open()

        If sqlconectionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim sqlconection As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        sqlconection.Open()

        If sqlconection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' SelectedRows only holds whole selected rows, so cells selected on their own add nothing.
        ' Each pair is inserted separately. If one insert fails the loop stops: the earlier
        ' inserts stay in the table, and the grids are not reloaded.
        For Each fila As DataGridViewRow In DataGridViewcoocli.SelectedRows
            ' Read again for every row. CurrentRow does not change while the loop runs, so every
            ' pair goes to the same coordinator.
            coorsel = Trim(Convert.ToString(DataGridViewCoo.CurrentRow.Cells("Id").Value))
            Dim clempresa As Integer = 0
            ' The hidden key columns are read by name, so they must stay in the available grid.
            ' Each value is converted to Integer before the Try, so a non-numeric value throws
            ' without reaching the catch below.
            clempresa = Trim(Convert.ToString(fila.Cells("clempresa").Value))
            Dim clcentro As Integer = 0
            clcentro = Trim(Convert.ToString(fila.Cells("clcentro").Value))
            Dim clcodigo As Integer = 0
            clcodigo = Trim(Convert.ToString(fila.Cells("clcodigo").Value))
            Dim clcentrocliente As Integer = 0
            clcentrocliente = Trim(Convert.ToString(fila.Cells("cclcentrocliente").Value))

            ' The table name has no database prefix, so it resolves in the database of the
            ' Privavia connection. The list queries read PRIVAVIA.dbo.CLIASIGCOORDINADOR through
            ' SYDANIA, so both must name the same table for added pairs to move from one grid to
            ' the other.
            Dim sqlconv As SqlCommand = New SqlCommand("insert into CLIASIGCOORDINADOR (CACIDEMPLEADO,CACIDCLIENTE,CACIDSUBCLIENTE,CACEMPRESA,CACCENTRO)
        values (@coordinador,@cliente,@subcliente,@empresa,@centro)", sqlconectionPrivavia)
            ' After the reload, an inserted pair drops out of the available list, because that
            ' list's subquery excludes pairs held by any coordinator.
            sqlconv.Parameters.AddWithValue("@coordinador", CStr(coorsel))
            sqlconv.Parameters.AddWithValue("@cliente", CStr(clcodigo))
            sqlconv.Parameters.AddWithValue("@subcliente", CStr(clcentrocliente))
            sqlconv.Parameters.AddWithValue("@empresa", CStr(clempresa))
            sqlconv.Parameters.AddWithValue("@centro", CStr(clcentro))
            Dim daSqlv As SqlDataAdapter = New SqlDataAdapter(sqlconv)
            Dim dt As DataTable = New DataTable()
            Try
                ' Fill runs the insert; dt gets no rows and is thrown away.
                daSqlv.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido añadir a los clientes asignados" & vbLf & ex.Message, MsgBoxStyle.Critical)
                sqlconectionPrivavia.Close()
                sqlconection.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Next
        sqlconectionPrivavia.Close()


        ' The grids are emptied only after all inserts succeed, because Fill below appends to the
        ' same tables.
        dtLimpia = DataGridViewcoocli.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        dtLimpia = DataGridViewccoag.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If


        ' A copy of the row-header query. Its filters must stay identical to that copy, to the
        ' subquery, and to the assigned-list query.
        Dim sqlcon As SqlCommand = New SqlCommand("SELECT CLCODIGO,cclcentrocliente,clempresa,clcentro,'' as empresa, '' as centro, cast(CLCODIGO as NVARCHAR) + ' ' + clnombre as Cliente       
        , cast(cclcentrocliente as NVARCHAR) + ' ' + cclnombre as Subcliente      
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro    
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99  and clcodigo <> 999999   
        and cast(CLCODIGO as NVARCHAR) + '|' + cast(cclcentrocliente as NVARCHAR) + '|' + cast(clempresa as NVARCHAR) + '|' + cast(clcentro as NVARCHAR) 
        not in (SELECT cast(CLCODIGO as NVARCHAR) + '|' + cast(cclcentrocliente as NVARCHAR) + '|' + cast(clempresa as NVARCHAR) + '|' + cast(clcentro as NVARCHAR)        
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro 
        inner join PRIVAVIA.dbo.CLIASIGCOORDINADOR on CACEMPRESA = clempresa and CACCENTRO = clcentro and CACIDCLIENTE = clcodigo and CACIDSUBCLIENTE = cclcentrocliente   
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99 and clcodigo <> 999999  )     
        order by clnombre,cclnombre", sqlconection)
        sqlcon.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        Dim daSql As SqlDataAdapter = New SqlDataAdapter(sqlcon)
        Try
            ' If the reload fails, the inserts are already stored, and the grids stay empty until
            ' the next row-header click.
            daSql.Fill(dt52coc)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewcoocli.DataSource = dt52coc
        DataGridViewcoocli.Columns(0).Visible = False
        DataGridViewcoocli.Columns(1).Visible = False
        DataGridViewcoocli.Columns(2).Visible = False
        DataGridViewcoocli.Columns(3).Visible = False
        DataGridViewcoocli.Columns(4).HeaderText = "Emp"
        DataGridViewcoocli.Columns(4).Width = 40
        DataGridViewcoocli.Columns(5).HeaderText = "Cen"
        DataGridViewcoocli.Columns(5).Width = 40
        DataGridViewcoocli.Columns(6).HeaderText = "Cliente"
        DataGridViewcoocli.Columns(6).Width = 130
        DataGridViewcoocli.Columns(7).HeaderText = "Departamento"
        DataGridViewcoocli.Columns(7).Width = 180
        For i = 0 To 7
            DataGridViewcoocli.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' The TextBoxclid filter survives the reload, because dt52coc is the same object whose
        ' default view holds it.
        Dim filtro As String = dt52coc.DefaultView.RowFilter
        dt52coc.DefaultView.RowFilter = ""
        For Each fila As DataGridViewRow In DataGridViewcoocli.Rows
            Select Case fila.Cells("clempresa").Value
                Case "1"
                    fila.Cells("empresa").Value = "ETT"
                Case "3"
                    fila.Cells("empresa").Value = "OUT"
                Case "5"
                    fila.Cells("empresa").Value = "ALD"
                Case "6"
                    fila.Cells("empresa").Value = "RIA"
            End Select
            Select Case fila.Cells("clcentro").Value
                Case "1"
                    fila.Cells("centro").Value = "MAD"
                Case "2"
                    fila.Cells("centro").Value = "MAG"
                Case "3"
                    fila.Cells("centro").Value = "SEV"
                Case "19"
                    fila.Cells("centro").Value = "GUA"
            End Select
        Next
        dt52coc.DefaultView.RowFilter = filtro

        Dim sqlcong As SqlCommand = New SqlCommand("SELECT CLCODIGO,cclcentrocliente,clempresa,clcentro,'' as empresa, '' as centro, cast(CLCODIGO as NVARCHAR) + ' ' + clnombre as Cliente    
        , cast(cclcentrocliente as NVARCHAR) + ' ' + cclnombre as Subcliente,cacid            
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro    
        inner join PRIVAVIA.dbo.CLIASIGCOORDINADOR on CACEMPRESA = clempresa and CACCENTRO = clcentro and CACIDCLIENTE = clcodigo and CACIDSUBCLIENTE = cclcentrocliente  
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99 and clcodigo <> 999999 and CACIDEMPLEADO = @coordinador  
        order by clnombre", sqlconection)
        sqlcong.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        ' coorsel holds the value read last in the loop, or the one read at the top if no rows
        ' were selected. So the assigned grid shows the coordinator who just received the pairs.
        sqlcong.Parameters.AddWithValue("@coordinador", CStr(coorsel))
        Dim daSqlg As SqlDataAdapter = New SqlDataAdapter(sqlcong)
        Try
            daSqlg.Fill(dt52cocg)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewccoag.DataSource = dt52cocg
        DataGridViewccoag.Columns(0).Visible = False
        DataGridViewccoag.Columns(1).Visible = False
        DataGridViewccoag.Columns(2).Visible = False
        DataGridViewccoag.Columns(3).Visible = False
        DataGridViewccoag.Columns(4).HeaderText = "Emp"
        DataGridViewccoag.Columns(4).Width = 40
        DataGridViewccoag.Columns(5).HeaderText = "Cen"
        DataGridViewccoag.Columns(5).Width = 40
        DataGridViewccoag.Columns(6).HeaderText = "Cliente"
        DataGridViewccoag.Columns(6).Width = 130
        DataGridViewccoag.Columns(7).HeaderText = "Departamento"
        DataGridViewccoag.Columns(7).Width = 180

        DataGridViewccoag.Columns(8).Visible = False

        For i = 0 To 7
            DataGridViewccoag.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        Dim filtrog As String = dt52cocg.DefaultView.RowFilter
        dt52cocg.DefaultView.RowFilter = ""
        For Each fila As DataGridViewRow In DataGridViewccoag.Rows
            Select Case fila.Cells("clempresa").Value
                Case "1"
                    fila.Cells("empresa").Value = "ETT"
                Case "3"
                    fila.Cells("empresa").Value = "OUT"
                Case "5"
                    fila.Cells("empresa").Value = "ALD"
                Case "6"
                    fila.Cells("empresa").Value = "RIA"
            End Select
            Select Case fila.Cells("clcentro").Value
                Case "1"
                    fila.Cells("centro").Value = "MAD"
                Case "2"
                    fila.Cells("centro").Value = "MAG"
                Case "3"
                    fila.Cells("centro").Value = "SEV"
                Case "19"
                    fila.Cells("centro").Value = "GUA"
            End Select
        Next
        dt52cocg.DefaultView.RowFilter = filtrog

        ' The counts are refreshed from the new totals, so the labels match the grids after the
        ' move.
        Labelca.Text = dt52cocg.Rows.Count
        Labelcd.Text = dt52coc.Rows.Count
        sqlconectionPrivavia.Close()
        sqlconection.Close()

    End Sub

    ''' <summary>
    ''' Deletes the assignment rows selected in the assigned grid by their cacid, then reloads both
    ''' grids for the current coordinator. A removed pair returns to the available list only if no
    ''' other assignment row still holds it, because the available query excludes pairs held by any
    ''' coordinator.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If DataGridViewCoo.CurrentRow Is Nothing Then Exit Sub
        Dim coorsel As Integer = 0
        coorsel = Trim(Convert.ToString(DataGridViewCoo.CurrentRow.Cells("Id").Value))

        Dim sqlconectionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        sqlconectionPrivavia.Open()

        If sqlconectionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim sqlconection As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        sqlconection.Open()

        If sqlconection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' Each delete runs on its own. The first failure stops the loop, the rows already deleted
        ' stay deleted, and the grids are not reloaded.
        For Each fila As DataGridViewRow In DataGridViewccoag.SelectedRows
            coorsel = Trim(Convert.ToString(DataGridViewCoo.CurrentRow.Cells("Id").Value))
            Dim cacid As Integer = 0
            ' cacid comes from the hidden column 8 and is converted to Integer, so it must be
            ' numeric.
            cacid = Trim(Convert.ToString(fila.Cells("cacid").Value))

            ' The delete matches on cacid alone and does not check the coordinator. It is limited
            ' to the current coordinator's rows only because the assigned grid lists nothing else.
            Dim sqlvol As SqlCommand = New SqlCommand("delete from CLIASIGCOORDINADOR where cacid = @cacid", sqlconectionPrivavia)
            sqlvol.Parameters.AddWithValue("@cacid", CStr(cacid))
            Dim daSqlv As SqlDataAdapter = New SqlDataAdapter(sqlvol)
            Dim dt As DataTable = New DataTable()
            Try
                ' Fill runs the delete; dt receives no rows.
                daSqlv.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido eliminar de los clientes asignados" & vbLf & ex.Message, MsgBoxStyle.Critical)
                sqlconectionPrivavia.Close()
                sqlconection.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Next
        sqlconectionPrivavia.Close()
        ' The tables are emptied before refilling, for the same reason as in the add handler: Fill
        ' appends rather than replaces.
        dtLimpia = DataGridViewcoocli.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        dtLimpia = DataGridViewccoag.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If


        ' A third copy of the available-pairs query; keep it identical to the others.
        Dim sqlcon As SqlCommand = New SqlCommand("SELECT CLCODIGO,cclcentrocliente,clempresa,clcentro,'' as empresa, '' as centro, cast(CLCODIGO as NVARCHAR) + ' ' + clnombre as Cliente       
        , cast(cclcentrocliente as NVARCHAR) + ' ' + cclnombre as Subcliente      
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro    
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99  and clcodigo <> 999999   
        and cast(CLCODIGO as NVARCHAR) + '|' + cast(cclcentrocliente as NVARCHAR) + '|' + cast(clempresa as NVARCHAR) + '|' + cast(clcentro as NVARCHAR) 
        not in (SELECT cast(CLCODIGO as NVARCHAR) + '|' + cast(cclcentrocliente as NVARCHAR) + '|' + cast(clempresa as NVARCHAR) + '|' + cast(clcentro as NVARCHAR)        
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro 
        inner join PRIVAVIA.dbo.CLIASIGCOORDINADOR on CACEMPRESA = clempresa and CACCENTRO = clcentro and CACIDCLIENTE = clcodigo and CACIDSUBCLIENTE = cclcentrocliente   
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99 and clcodigo <> 999999  )     
        order by clnombre,cclnombre", sqlconection)
        sqlcon.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        Dim daSql As SqlDataAdapter = New SqlDataAdapter(sqlcon)
        Try
            daSql.Fill(dt52coc)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewcoocli.DataSource = dt52coc
        DataGridViewcoocli.Columns(0).Visible = False
        DataGridViewcoocli.Columns(1).Visible = False
        DataGridViewcoocli.Columns(2).Visible = False
        DataGridViewcoocli.Columns(3).Visible = False
        DataGridViewcoocli.Columns(4).HeaderText = "Emp"
        DataGridViewcoocli.Columns(4).Width = 40
        DataGridViewcoocli.Columns(5).HeaderText = "Cen"
        DataGridViewcoocli.Columns(5).Width = 40
        DataGridViewcoocli.Columns(6).HeaderText = "Cliente"
        DataGridViewcoocli.Columns(6).Width = 130
        DataGridViewcoocli.Columns(7).HeaderText = "Departamento"
        DataGridViewcoocli.Columns(7).Width = 180
        For i = 0 To 7
            DataGridViewcoocli.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        Dim filtro As String = dt52coc.DefaultView.RowFilter
        dt52coc.DefaultView.RowFilter = ""
        For Each fila As DataGridViewRow In DataGridViewcoocli.Rows
            Select Case fila.Cells("clempresa").Value
                Case "1"
                    fila.Cells("empresa").Value = "ETT"
                Case "3"
                    fila.Cells("empresa").Value = "OUT"
                Case "5"
                    fila.Cells("empresa").Value = "ALD"
                Case "6"
                    fila.Cells("empresa").Value = "RIA"
            End Select
            Select Case fila.Cells("clcentro").Value
                Case "1"
                    fila.Cells("centro").Value = "MAD"
                Case "2"
                    fila.Cells("centro").Value = "MAG"
                Case "3"
                    fila.Cells("centro").Value = "SEV"
                Case "19"
                    fila.Cells("centro").Value = "GUA"
            End Select
        Next
        dt52coc.DefaultView.RowFilter = filtro

        ' The same assigned-list query as the other handlers. The cacid column is required,
        ' because later removals read it from the grid.
        Dim sqlcong As SqlCommand = New SqlCommand("SELECT CLCODIGO,cclcentrocliente,clempresa,clcentro,'' as empresa, '' as centro, cast(CLCODIGO as NVARCHAR) + ' ' + clnombre as Cliente    
        , cast(cclcentrocliente as NVARCHAR) + ' ' + cclnombre as Subcliente, cacid            
        FROM CLIENTES inner join cencli on clcodigo = cclcodigo and clempresa = cclempresa and clcentro = cclcentro    
        inner join PRIVAVIA.dbo.CLIASIGCOORDINADOR on CACEMPRESA = clempresa and CACCENTRO = clcentro and CACIDCLIENTE = clcodigo and CACIDSUBCLIENTE = cclcentrocliente  
        WHERE (CLBLOQUEADO = 'N'  and cCLBLOQUEADO = 'N') AND CLEMPRESA = @empresa and cclcentrocliente <> 0 and clcentro <> 99 and clcodigo <> 999999 and CACIDEMPLEADO = @coordinador  
        order by clnombre", sqlconection)
        sqlcong.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        sqlcong.Parameters.AddWithValue("@coordinador", CStr(coorsel))
        Dim daSqlg As SqlDataAdapter = New SqlDataAdapter(sqlcong)
        Try
            daSqlg.Fill(dt52cocg)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewccoag.DataSource = dt52cocg
        DataGridViewccoag.Columns(0).Visible = False
        DataGridViewccoag.Columns(1).Visible = False
        DataGridViewccoag.Columns(2).Visible = False
        DataGridViewccoag.Columns(3).Visible = False
        DataGridViewccoag.Columns(4).HeaderText = "Emp"
        DataGridViewccoag.Columns(4).Width = 40
        DataGridViewccoag.Columns(5).HeaderText = "Cen"
        DataGridViewccoag.Columns(5).Width = 40
        DataGridViewccoag.Columns(6).HeaderText = "Cliente"
        DataGridViewccoag.Columns(6).Width = 130
        DataGridViewccoag.Columns(7).HeaderText = "Departamento"
        DataGridViewccoag.Columns(7).Width = 180

        DataGridViewccoag.Columns(8).Visible = False

        For i = 0 To 7
            DataGridViewccoag.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        Dim filtrog As String = dt52cocg.DefaultView.RowFilter
        dt52cocg.DefaultView.RowFilter = ""
        For Each fila As DataGridViewRow In DataGridViewccoag.Rows
            Select Case fila.Cells("clempresa").Value
                Case "1"
                    fila.Cells("empresa").Value = "ETT"
                Case "3"
                    fila.Cells("empresa").Value = "OUT"
                Case "5"
                    fila.Cells("empresa").Value = "ALD"
                Case "6"
                    fila.Cells("empresa").Value = "RIA"
            End Select
            Select Case fila.Cells("clcentro").Value
                Case "1"
                    fila.Cells("centro").Value = "MAD"
                Case "2"
                    fila.Cells("centro").Value = "MAG"
                Case "3"
                    fila.Cells("centro").Value = "SEV"
                Case "19"
                    fila.Cells("centro").Value = "GUA"
            End Select
        Next
        dt52cocg.DefaultView.RowFilter = filtrog

        ' The totals reflect the deletions, so Labelca goes down and Labelcd goes up by the number
        ' of freed pairs.
        Labelca.Text = dt52cocg.Rows.Count
        Labelcd.Text = dt52coc.Rows.Count
        sqlconectionPrivavia.Close()
        sqlconection.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Filters only the grid view of dt52co; Labelcu keeps the unfiltered total. Single quotes are
    ''' doubled so the text stays inside the filter literal. For example, typing D'A gives Nombre
    ''' LIKE '%D''A%'.
    ''' </summary>
    Private Sub TextBoxusu_TextChanged(sender As Object, e As EventArgs) Handles TextBoxusu.TextChanged
        If TextBoxusu.Text <> "" Then
            dt52co.DefaultView.RowFilter = "Nombre LIKE '%" & Trim(TextBoxusu.Text).Replace("'", "''") & "%'"
        Else
            dt52co.DefaultView.RowFilter = ""
        End If
    End Sub

    ''' <summary>
    ''' Cliente holds the code, a space and the name, so typing "1234" matches a row shown as "1234
    ''' " followed by the name, and a name fragment works too. The sub-client text is not searched.
    ''' The filter lasts across reloads, because the table object is kept.
    ''' </summary>
    Private Sub TextBoxclid_TextChanged(sender As Object, e As EventArgs) Handles TextBoxclid.TextChanged
        If TextBoxclid.Text <> "" Then
            dt52coc.DefaultView.RowFilter = "Cliente LIKE '%" & Trim(TextBoxclid.Text).Replace("'", "''") & "%'"
        Else
            dt52coc.DefaultView.RowFilter = ""
        End If

    End Sub

    ''' <summary>
    ''' Same search as TextBoxclid, but on the assigned list. It lasts across reloads, because
    ''' dt52cocg is reused.
    ''' </summary>
    Private Sub TextBoxclia_TextChanged(sender As Object, e As EventArgs) Handles TextBoxclia.TextChanged
        If TextBoxclia.Text <> "" Then
            dt52cocg.DefaultView.RowFilter = "Cliente LIKE '%" & Trim(TextBoxclia.Text).Replace("'", "''") & "%'"
        Else
            dt52cocg.DefaultView.RowFilter = ""
        End If
    End Sub

    ''' <summary>
    ''' Emptying the box raises TextChanged, which clears the coordinator filter.
    ''' </summary>
    Private Sub Buttonlimp_Click(sender As Object, e As EventArgs) Handles Buttonlimp.Click
        TextBoxusu.Text = ""
    End Sub

    ''' <summary>
    ''' Emptying the box raises TextChanged, which clears the available-list filter.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBoxclid.Text = ""

    End Sub

    ''' <summary>
    ''' Emptying the box raises TextChanged, which clears the assigned-list filter.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBoxclia.Text = ""
    End Sub

End Class
