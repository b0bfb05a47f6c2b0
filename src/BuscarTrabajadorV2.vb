' Searches for day-shift workers to propose for a client, category and date range, and hands the
' chosen worker back to PonTrabajadorMensual. On load, the form fills the client and category
' lists and preselects the entries that match shared variables such as CliTraMensual,
' CatTraMensual and finiTraMensual. The search button combines those choices and the filter check
' boxes into one SQL query and binds the result to the grid. Clicking a row header looks the
' worker up by company and code, and opens AlertaIncidencia when the worker's social security
' number has recorded incidents. The assign button writes the current row's worker code into
' PonTrabajadorMensual and closes the form.
Imports System.Data.SqlClient

Public Class BuscarTrabajadorV2
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)
        Turnos = TextBox1BTLIB.Text
    End Sub

    ''' <summary>
    ''' Each check box either adds a SQL fragment or leaves an empty string, and the fragments are
    ''' spliced into one query text. Every value the user chose goes in as a parameter, so all
    ''' eleven parameters are added whatever boxes are checked, even when the text does not
    ''' reference some of them.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2BTLIB.Click
        ' The search is run for the dates, client and category on the screen; the client gives
        ' the company and branch, the category its department.
        Dim filaCliente As DataRowView = ComboBoxClienteBTLIB.SelectedItem
        Dim filaCategoria As DataRowView = ComboBoxCategoriaBTLIB.SelectedItem
        ' Nothing here means no item is selected, which is what Load leaves when the shared values
        ' match no list entry.
        If filaCliente Is Nothing Or filaCategoria Is Nothing Then
            MsgBox("Selecciona el cliente y la categoría", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' .Date drops the pickers' time of day, so @fini and @ffin are midnight; if FECHAINICIO
        ' carries a time, a contract starting later on the end day falls outside FECHAINICIO <=
        ' @ffin.
        Dim fini As Date = DateTimePicker1BTLIB.Value.Date
        Dim ffin As Date = DateTimePicker2BTLIB.Value.Date
        Dim liinner As String = ""
        VerBuscarPT = 1

        Dim CarnetCoche As String = ""
        ' Checked keeps only workers whose trvehiculopropio is 'S'.
        If CheckBoxCoche.Checked Then
            CarnetCoche = " and trvehiculopropio = 'S'"
        End If

        Dim cliente As Object = " and idcliente = @cliente"
        ' Checked removes the client filter from the main WHERE, but @cliente is still read by the
        ' per-client veto check further down.
        If CheckBoxcliente.Checked Then
            cliente = ""
        End If

        Dim Scliente As String = ""
        ' Load checks this box, so by default no sub-client filter applies; unchecked, rows must
        ' match SubCliTraMensual.
        If CheckBoxsub.Checked = False Then
            Scliente = " and idsubcliente = @subcliente"
        Else
            Scliente = ""
        End If
        Dim cat As String = ""
        ' Checked compares the category with the row's own value instead of the requested one, and
        ' the UltimoContrato subquery then looks only at contracts in that same category.
        If CheckBoxcatVPETTBT.Checked Then
            cat = " and IDCATEGORIA = rr.IDCATEGORIA "
        Else
            cat = " and IDCATEGORIA = @categoria"
        End If
        'TRATAMIENTO HORA CASO DISCONTINUO
        Dim StrLiDis As String = ""
        If CheckBox3BTLIB.Checked Then
            StrLiDis = ""
            liinner = ""
        Else
        End If
        'FIN TRATAMIENTO  DISCONTINUO
        Dim strMensual As Object
        ' Unless checked, excludes anyone who holds, in the same company, a contract of another
        ' type that spans 30 days or more and starts in the month and year of @fini. For example,
        ' a search starting mid-month drops a worker whose monthly contract began on the first of
        ' that month.
        If CheckBoxmensual.Checked Then
            strMensual = ""
        Else
            strMensual = " AND idtrabajador not IN (select idtrabajador from Restauracion where TIPOCONTRATO not IN ('DIARIO DE CONTRATO', 'PRESENCIA SIN')
            AND DATEDIFF(DAY, FECHAINICIO, FECHAFIN) >= 30 AND MONTH(fechainicio)= MONTH(@fini) AND YEAR(fechainicio)= YEAR(@fini)
            AND (ESTADO NOT IN ('F', 'C', 'P') OR ESTADO IS NULL) AND IDTRABAJADOR = RR.IDTRABAJADOR AND EMPRESA = RR.EMPRESA)"
        End If
        Dim strLibre As Object
        ' The rest window runs from the day after the start date to five days after it, both ends
        ' included. For example, a start on the 10th gives the 11th to the 15th.
        Dim s As Date = (DateAdd("d", 1, fini))
        ' Mid keeps the first 10 characters of the date as written by the current culture, so the
        ' value is the date without its time only where that format takes exactly 10 characters.
        Dim r As String = Mid(DateAdd("d", 5, fini), 1, 10)
        ' Unless checked, drops workers with more than five daily contracts starting inside the
        ' rest window; five or fewer keep them in the list. The server converts the text '5' to a
        ' number for the comparison.
        If CheckBoxlibra.Checked Then
            strLibre = ""
        Else
            strLibre = "  AND idtrabajador not IN (select idtrabajador from Restauracion where ( FECHAINICIO >= @libraDesde AND  FECHAINICIO < DATEADD(DAY, 1, @libraHasta) )  and IDTRABAJADOR > 0 
            AND (ESTADO NOT IN ('F', 'C', 'P') OR ESTADO IS NULL) and TIPOCONTRATO IN ('DIARIO DE CONTRATO', 'PRESENCIA SIN')
            group by idtrabajador
            HAVING COUNT (*)  > '5')"
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Turnos becomes @turnos, the minimum number of daily shifts a worker must have to be
        ' listed.
        Turnos = TextBox1BTLIB.Text

        ' cADENAsiNcATE keeps Cadena1 as it was before cadenaUbicaciones is appended. Neither
        ' string is used by the query below, and each click appends cadenaUbicaciones once more.
        cADENAsiNcATE = Cadena1
        If Cadena1 = "" Then
            Cadena1 = cadenaUbicaciones
        Else
            Cadena1 = Cadena1 & " " & cadenaUbicaciones
        End If

        Dim ConexionRe As New SqlConnection(CadenaConexionPrivavia)
        Try
            ConexionRe.Open()

            If ConexionRe.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim normalYpromo As Object = ""
            ' Checked keeps only workers flagged trfijodiscontinuo = 'S'.
            If CheckBox1fd.Checked Then
                normalYpromo = " and trfijodiscontinuo = 'S'"
            End If
            Dim s120 As String = Mid(DateAdd("d", -120, fini), 1, 10)
            ' Counts each worker's daily contracts (Turnos) from the start of the previous year up
            ' to @ffin, within the client's company and branch and the category's department,
            ' ignoring states F, C and P. A worker is dropped if they already hold a daily
            ' contract between @fini and @ffin, if their last-ending contract has a cause other
            ' than 94 or empty, or if their social security number has an NTS incident or a VETADO
            ' incident for this company, branch and client.
            Dim sCORRECION As Object = "select idtrabajador,trnombrecompleto,IDCATEGORIA, CATEGORIA, cliente,subcliente,COUNT (*) as Turnos, 
            (SELECT MAX(FECHAINICIO) FROM Restauracion WHERE idtrabajador = RR.IDTRABAJADOR AND EMPRESA = RR.EMPRESA and FECHAINICIO <= getdate()
			and TIPOCONTRATO not IN ('DIARIO DE CONTRATO', 'PRESENCIA SIN') and CENTRO = RR.CENTRO " & cat & " ) AS UltimoContrato,empresa
            from Restauracion RR
            inner join no3001.dbo.trabajador on EMPRESA = trempresa and idtrabajador = trtrabajador and trcentro = centro      
            where ( year(FECHAINICIO) >= (year(GETDATE()) - 1) AND  FECHAINICIO <= @ffin)  
            and TIPOCONTRATO IN ('DIARIO DE CONTRATO', 'PRESENCIA SIN')
            and (trabajador is not null and trabajador <> '')      
            AND (EMPRESA = @empresa AND CENTRO = @centro)   
            " & cliente & "
             and iddpto = @dpto    
            AND (ESTADO NOT IN ('F', 'C', 'P') OR ESTADO IS NULL)
            " & cat & "
            " & normalYpromo & "
            " & Scliente & "
            --RANGO DE HORAS
            " & StrLiDis & "
            --****************
             --Que tenga coche
            " & CarnetCoche & "
            --****************
                        --QUE NO SALGAN LOS MENSUALES
            " & strMensual & "
            --****************

            -- COMPROBAMOS QUE NO tiene presencia ese dia
            AND idtrabajador not IN (select idtrabajador from Restauracion where ( FECHAINICIO >= @fini AND  FECHAINICIO <= @ffin) and IDTRABAJADOR > 0 
            AND (ESTADO NOT IN ('F', 'C', 'P') OR ESTADO IS NULL) and TIPOCONTRATO IN ('DIARIO DE CONTRATO', 'PRESENCIA SIN')) 
            -- *************************************************

            -- COMPROBAMOS QUE EL CONTRATO ES VALIDO
            AND idtrabajador IN (select cttrabajador from no3001.dbo.CONTRA where (ctcausabaja = '94' OR ctcausabaja IS NULL) AND ISNULL(CTFECHAFINREAL,ctfechafinprev) 
            = (SELECT MAX(ISNULL(CTFECHAFINREAL,ctfechafinprev)) FROM NO3001.DBO.contra WHERE cttrabajador = RR.IDTRABAJADOR AND RR.EMPRESA = ctempresa and rr.centro = ctcentro))
            -- *************************************************
            
            -- COMPROBAMOS QUE NO ESTE LIBRANDO
            " & strLibre & "  
            -- *************************************************

            -- COMPROBAMOS QUE VETADO
            AND TRNUMSS not IN (select SSTRABAJADOR from IncidenciasTrabajador where TIPOINCIDENCIA = 'NTS')
            -- *************************************************
             -- COMPROBAMOS QUE ESTA VETADO EN ESE CLIENTE
            AND TRNUMSS not IN (select SSTRABAJADOR from IncidenciasTrabajador where TIPOINCIDENCIA = 'VETADO' AND EMPRESA = @empresa AND CENTRO = @centro AND IDCLIENTE = @cliente)
            -- *************************************************

            group by idtrabajador,trnombrecompleto,IDCATEGORIA, CATEGORIA, cliente,empresa,BBDD,subcliente,centro       
            HAVING COUNT (*)  >= @turnos        
            ORDER BY  Turnos DESC,UltimoContrato DESC"

            ' HAVING keeps counts of at least @turnos; rows come most shifts first, then by the
            ' most recent non-daily contract. The nine selected columns arrive in the order the
            ' grid setup relies on by index: code, name, category id, category, client,
            ' sub-client, Turnos, UltimoContrato and company.
            Dim sqlCmd As New SqlCommand(sCORRECION, ConexionRe)
            sqlCmd.Parameters.AddWithValue("@cliente", "" & filaCliente("clcodigo"))
            sqlCmd.Parameters.AddWithValue("@subcliente", "" & SubCliTraMensual)
            sqlCmd.Parameters.AddWithValue("@categoria", "" & filaCategoria("cacodigo"))
            ' Dates are sent as text in the local culture's format and converted by the server, so
            ' both sides must read dates the same way.
            sqlCmd.Parameters.AddWithValue("@fini", "" & fini)
            sqlCmd.Parameters.AddWithValue("@ffin", "" & ffin)
            sqlCmd.Parameters.AddWithValue("@libraDesde", CStr(s))
            sqlCmd.Parameters.AddWithValue("@libraHasta", r)
            sqlCmd.Parameters.AddWithValue("@empresa", "" & filaCliente("clempresa"))
            sqlCmd.Parameters.AddWithValue("@centro", "" & filaCliente("clcentro"))
            sqlCmd.Parameters.AddWithValue("@dpto", "" & filaCategoria("iddpto"))
            sqlCmd.Parameters.AddWithValue("@turnos", "" & Turnos)
            Dim TablaINTTI As New DataTable
            Dim sqlAdp2 As New SqlDataAdapter(sqlCmd)
            ' The timeout is in seconds and takes effect because it is set before Fill runs the
            ' command.
            sqlCmd.CommandTimeout = 1000
            sqlAdp2.Fill(TablaINTTI)
            DataGridView1BTLIB.DataSource = TablaINTTI

            ' Columns 2 (category id) and 8 (company) are hidden but kept; the row header handler
            ' reads columns 0, 1 and 8.
            DataGridView1BTLIB.Columns(0).HeaderText = "SYDANIA"
            DataGridView1BTLIB.Columns(0).Width = 50
            DataGridView1BTLIB.Columns(1).HeaderText = "Trabajador"
            DataGridView1BTLIB.Columns(1).Width = 230
            DataGridView1BTLIB.Columns(2).Visible = False
            DataGridView1BTLIB.Columns(3).HeaderText = "Categoría"
            DataGridView1BTLIB.Columns(3).Width = 130
            DataGridView1BTLIB.Columns(4).HeaderText = "Cliente"
            DataGridView1BTLIB.Columns(4).Width = 230
            DataGridView1BTLIB.Columns(5).HeaderText = "Subcliente"
            DataGridView1BTLIB.Columns(5).Width = 150
            DataGridView1BTLIB.Columns(6).HeaderText = "Turnos"
            DataGridView1BTLIB.Columns(6).Width = 50
            DataGridView1BTLIB.Columns(7).HeaderText = "Ultimo"
            DataGridView1BTLIB.Columns(7).Width = 100
            DataGridView1BTLIB.Columns(8).Visible = False

            Label14BTLIB.Text = DataGridView1BTLIB.Rows.Count.ToString

            ConexionRe.Close()
        Catch ex As Exception
            Throw ex
        Finally
            ' Finally closes the connection and resets the cursor even when the query fails;
            ' closing an already closed connection does nothing.
            ConexionRe.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Accepts exactly one selected row; writing the worker code into PonTrabajadorMensual's text
    ''' box is how the choice leaves this form.
    ''' </summary>
    Private Sub PictureBoxasignar_Click(sender As Object, e As EventArgs) Handles PictureBoxasignar.Click
        Dim contadorrowSelecionadotmp As Integer = 0
        ' Every row in SelectedRows is selected, so the counter ends equal to SelectedRows.Count.
        For Each row As DataGridViewRow In DataGridView1BTLIB.SelectedRows
            If row.Selected = True Then
                contadorrowSelecionadotmp = contadorrowSelecionadotmp + 1
            End If
        Next
        If contadorrowSelecionadotmp = 0 Then
            MsgBox("No se ha seleccionado ningun", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If contadorrowSelecionadotmp > 1 Then
            MsgBox("Se han seleccionado varios trabajadores, solo uno por favor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            ' The code is read by column name from CurrentRow; idTRABAJADOR is the first column of
            ' the search result.
            PonTrabajadorMensual.TextBox1ptm.Text = Trim(Convert.ToString(DataGridView1BTLIB.CurrentRow.Cells("idTRABAJADOR").Value))

            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Shared by Load, for the categories, and by the row header handler, for the incidents, for
    ''' the whole life of the form.
    ''' </summary>
    Dim ConexionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Holds the grid's bound table only so that Load can empty it.
    ''' </summary>
    Dim dtLimpia As New DataTable

    Private Sub BuscarTrabajadorV2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On the first load the grid has no source and the cast gives Nothing; when the form is
        ' reused, rows from the last search are removed.
        dtLimpia = DataGridView1BTLIB.DataSource
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()

        ' With these defaults, each load applies the client, category, monthly and rest filters
        ' and no sub-client filter.
        CheckBoxcliente.Checked = False
        CheckBox3BTLIB.Checked = False
        CheckBoxcatVPETTBT.Checked = False
        CheckBoxsub.Checked = True
        CheckBoxlibra.Checked = False
        CheckBoxmensual.Checked = False

        ' The clients, and the categories with their department, to search for. The request that
        ' presenciassincontrato's selection hands over (through PonTrabajadorMensual) is shown in
        ' the fields; from the menu the user fills them.
        Dim tablaClientes As New DataTable
        ' Clients come from the SYDANIA database through a connection of their own, which Fill
        ' opens and closes.
        Dim cmdClientes As New SqlCommand("SELECT clcodigo, CLNOMBRE, clempresa, clcentro FROM clientes ORDER BY CLNOMBRE", New SqlConnection(CadenaConexionSYDANIA))
        Call New SqlDataAdapter(cmdClientes).Fill(tablaClientes)
        ComboBoxClienteBTLIB.DataSource = tablaClientes
        ComboBoxClienteBTLIB.DisplayMember = "CLNOMBRE"
        ComboBoxClienteBTLIB.SelectedIndex = -1
        ' Preselects the client whose code, company and branch match the shared values; if several
        ' match the last one wins, and if none does the combo stays empty and the search refuses
        ' to run.
        For i = 0 To tablaClientes.Rows.Count - 1
            If Convert.ToString(tablaClientes.Rows(i)("clcodigo")) = CliTraMensual And Convert.ToString(tablaClientes.Rows(i)("clempresa")) = valorEmpresaPS And Convert.ToString(tablaClientes.Rows(i)("clcentro")) = valorCentroPS Then
                ComboBoxClienteBTLIB.SelectedIndex = i
            End If
        Next
        Dim tablaCategorias As New DataTable
        ' The database name is built from ModoSG, and the join with EnlaceDptoCat can list a
        ' category once per linked department.
        Dim cmdCategorias As New SqlCommand("SELECT cacodigo, canombre, iddpto FROM [no3" & ModoSG & "].[dbo].[catego] INNER JOIN EnlaceDptoCat ON IDCATEGORIA = cacodigo ORDER BY canombre", ConexionPrivavia)
        Call New SqlDataAdapter(cmdCategorias).Fill(tablaCategorias)
        ComboBoxCategoriaBTLIB.DataSource = tablaCategorias
        ComboBoxCategoriaBTLIB.DisplayMember = "canombre"
        ComboBoxCategoriaBTLIB.SelectedIndex = -1
        ' Matching on the code alone picks the last matching row, so its department is the one
        ' later sent as @dpto.
        For i = 0 To tablaCategorias.Rows.Count - 1
            If Convert.ToString(tablaCategorias.Rows(i)("cacodigo")) = CatTraMensual Then
                ComboBoxCategoriaBTLIB.SelectedIndex = i
            End If
        Next
        ' Only the start value is checked; ffinTraMensual is converted without a check.
        If IsDate(finiTraMensual) Then
            DateTimePicker1BTLIB.Value = CDate(finiTraMensual)
            DateTimePicker2BTLIB.Value = CDate(ffinTraMensual)
        End If
    End Sub
    ''' <summary>
    ''' Stores the clicked worker's company, code and name in shared variables, then reads the
    ''' social security number, name and NIF from Trabajador.
    ''' </summary>
    Private Sub DataGridView1BTLIB_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1BTLIB.RowHeaderMouseClick
        VarEmpresa = Trim(Convert.ToString(DataGridView1BTLIB.CurrentRow.Cells(8).Value))
        ResTrabajadorSYDANIA = Trim(Convert.ToString(DataGridView1BTLIB.CurrentRow.Cells(0).Value))
        ResTrabajador = Trim(Convert.ToString(DataGridView1BTLIB.CurrentRow.Cells(1).Value))
        Dim ConexionSYDANIA45 As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        ConexionSYDANIA45.Open()
        If ConexionSYDANIA45.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim sqlCmd5 As New SqlClient.SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trempresa = @empresa", ConexionSYDANIA45)
        sqlCmd5.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
        sqlCmd5.Parameters.AddWithValue("@empresa", VarEmpresa)
        Dim sqlAdp6 As New SqlClient.SqlDataAdapter(sqlCmd5)
        Dim TablaINTTI45 As New DataTable
        sqlAdp6.Fill(TablaINTTI45)

        ' Rows(0) expects the worker to be found by code and company; with a null TRNUMSS the
        ' incident check is skipped and NumSS and DNI keep their earlier values.
        If Not TablaINTTI45.Rows(0)("TRNUMSS") Is DBNull.Value Then
            NumSS = Convert.ToString(TablaINTTI45.Rows(0)("TRNUMSS"))
            ' The name from Trabajador replaces the one copied from the grid.
            ResTrabajador = Convert.ToString(TablaINTTI45.Rows(0)("TRNOMBRECOMPLETO"))
            DNI = Convert.ToString(TablaINTTI45.Rows(0)("TRNIF"))

            If ConexionSYDANIA45.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' ConexionPrivavia is never opened here. Fill opens a closed connection and closes it
            ' again afterwards.
            Dim sqlCmd35 As New SqlClient.SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM PRIVAVIA.dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss", ConexionPrivavia)
            sqlCmd35.Parameters.AddWithValue("@numss", NumSS)
            Dim sqlAdp45 As New SqlClient.SqlDataAdapter(sqlCmd35)
            Dim TablaINTTI_x5 As New DataTable
            sqlAdp45.Fill(TablaINTTI_x5)

            ' An incident of any type triggers the alert; the rows themselves are not passed on
            ' from here.
            If TablaINTTI_x5.Rows.Count > 0 Then
                AlertaIncidencia.Show()
            End If
        End If
        ConexionSYDANIA45.Close()
        Me.Cursor = Cursors.Default
    End Sub
End Class
