' Lists, for each client and subclient of the centro chosen in ComboBox5, how many contracts fall
' in the range of the two date pickers and how many have presen records marked punteada, facturada
' or traspasada in that range. A client filter can be set in two ways: type a code in TextBox11
' and press Enter, or type part of a name in TextBox8 and pick from ListBox3. Both paths store the
' code in the shared Cli value, which Button1_Click reads. Button1_Click runs a four-part UNION
' and then folds the rows of each client/subclient pair into one visible row. The picker handlers
' stop the start date from going past the end date.
Imports System.Data.SqlClient
Public Class PendientesFacturar
    ''' <summary>
    ''' Holds either a dd/mm/yyyy text or a yyyymmdd text, depending on which handler last wrote it;
    ''' Button1_Click rebuilds it before it is used in the query.
    ''' </summary>
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida3B As String
    Dim FechaSalida2B As String
    ''' <summary>
    ''' Offset from the current grid row to the row being compared in the merge loop; it steps from
    ''' 1 up to 3 as matching rows are absorbed.
    ''' </summary>
    Dim pos = 1
    ''' <summary>
    ''' Count shown in Label1 after the merge; each loop pass adds one plus the number of extra rows
    ''' folded in.
    ''' </summary>
    Dim cuantos = 0
    ''' <summary>
    ''' SQL text appended to every branch of the summary query, holding the empresa/centro filter
    ''' and, when TextBox11 is not empty, the client filter.
    ''' </summary>
    Dim CadenaCliente


    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs)

        Dim Cadena1
        Dim Cadena2
        Dim Cadena3
        ' Mid reads the date's text form, so characters 1–2, 4–5 and 7–10 are day, month and year
        ' only when that text is laid out as dd/MM/yyyy.
        Cadena1 = DateTimePicker1.Value
        Cadena2 = Mid(Cadena1, 1, 2)
        Cadena3 = Mid(Cadena1, 4, 2)
        Dim Cadena4 = Mid(Cadena1, 7, 4)
        FechaSalida2 = Cadena2 & "/" & Cadena3 & "/" & Cadena4

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim Cadena1
        Dim Cadena2
        Dim Cadena3
        Dim Cadena1B
        Dim Cadena2B
        Dim Cadena3B
        ' Day, month and year are cut by character position from each picker's text form, which
        ' assumes a two-digit day, a two-digit month and a four-digit year.
        Cadena1 = Mid(DateTimePicker1.Value, 1, 2)
        Cadena1B = Mid(DateTimePicker2.Value, 1, 2)

        Cadena2 = Mid(DateTimePicker1.Value, 4, 2)
        Cadena2B = Mid(DateTimePicker2.Value, 4, 2)

        Cadena3 = Mid(DateTimePicker1.Value, 7, 4)
        Cadena3B = Mid(DateTimePicker2.Value, 7, 4)

        ' Both picker values are copied to AsignacionVariables so other code can read the chosen
        ' range.
        AsignacionVariables.FiltroAdminData1 = DateTimePicker1.Value
        AsignacionVariables.FiltroAdminData2 = DateTimePicker2.Value
        cuantos = 0
        FechaSalida2 = Cadena1 & "/" & Cadena2 & "/" & Cadena3
        FechaSalida3B = Cadena1B & "/" & Cadena2B & "/" & Cadena3B
        ' Each of the four listed items sets a centro code, with empresa "1"; any other selection
        ' leaves valorCentro and valorEmpresa as they were.
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
        End Select

        ' The filter uses Cli, not the text in TextBox11, so it applies the last code confirmed by
        ' the TextBox11 or ListBox3 Enter handlers.
        If TextBox11.Text <> "" Then
            CadenaCliente = " and contra.ctcliente = '" & Cli & "'" & " and (contra.ctempresa = '" & valorEmpresa & "' AND contra.ctcentro = '" & valorCentro & "')"


        Else
            CadenaCliente = " and (contra.ctempresa = '" & valorEmpresa & "' AND contra.ctcentro = '" & valorCentro & "')"

        End If


        Cursor = Cursors.WaitCursor
        Dim conexion As New SqlConnection(CadenaConexionSYDANIA)
        Try
        conexion.Open()

        ' Each UNION branch fills one count column and puts '0' in the other three. The first
        ' branch counts contracts whose start or expected end date lies in the range. The other
        ' three count contracts that have a real end date and at least one presen row in the range
        ' flagged 'S' for punteada, facturada or traspasada. The ORDER BY on client and subclient
        ' places a pair's rows next to each other, which the merge loop below depends on.
        Dim sqlcommand1 As New SqlCommand("SELECT ctcliente,clnombre, ctcencli, cclnombre, COUNT(*) AS Contratos,'0'  AS Punteadas, '0' AS Facturadas,'0' as Traspasadas
      FROM contra inner join clientes on clientes.clcodigo = contra.ctcliente 
	  and clientes.clempresa = contra.ctempresa and clientes.clcentro = contra.ctcentro inner join cencli on contra.ctcencli = cencli.cclcentrocliente
	  and contra.ctempresa = cencli.cclempresa and contra.ctcentro = cencli.cclcentro and contra.ctcliente = cencli.cclcodigo 
      WHERE (((ctfechaini >= @desde) AND (ctfechaini <= @hasta)) or ((ctfechafinprev >= @desde) AND (ctfechafinprev <= @hasta)))  
      and contra.ctempresa = '1' and CLBLOQUEADO = 'N' " & CadenaCliente & "
	  GROUP BY ctcliente,clnombre, ctcencli, cclnombre
	  union
	  
	  SELECT  ctcliente,clnombre, ctcencli, cclnombre,'0' AS Contratos,COUNT(contra.ctcontrato) as Punteadas, '0' AS Facturadas, '0' as Traspasadas
      FROM contra left join clientes on clientes.clcodigo = contra.ctcliente 
	  and clientes.clempresa = contra.ctempresa and clientes.clcentro = contra.ctcentro left join cencli on contra.ctcencli = cencli.cclcentrocliente
	  and contra.ctempresa = cencli.cclempresa and contra.ctcentro = cencli.cclcentro and contra.ctcliente = cencli.cclcodigo
      WHERE contra.ctempresa = '1' and CLBLOQUEADO = 'N' and
	  exists (select distinct prcontrato from presen where 
	  (presen.prfecha >= @desde) AND (presen.prfecha <= @hasta) AND (presen.prpunteada = 'S') and presen.prcontrato = contra.ctcontrato and ctfechafinreal is not null) " & CadenaCliente & "
	  GROUP BY ctcliente,clnombre, ctcencli, cclnombre

	  union
	  
	  SELECT  ctcliente,clnombre, ctcencli, cclnombre,'0' AS Contratos, '0' as Punteadas,COUNT(*) AS Facturadas, '0' as Traspasadas
      FROM contra left join clientes on clientes.clcodigo = contra.ctcliente 
	  and clientes.clempresa = contra.ctempresa and clientes.clcentro = contra.ctcentro left join cencli on contra.ctcencli = cencli.cclcentrocliente
	  and contra.ctempresa = cencli.cclempresa and contra.ctcentro = cencli.cclcentro and contra.ctcliente = cencli.cclcodigo
      WHERE contra.ctempresa = '1' and CLBLOQUEADO = 'N' and
	  exists (select distinct prcontrato from presen where 
	  (presen.prfecha >= @desde) AND (presen.prfecha <= @hasta) AND (presen.prfacturada = 'S') and presen.prcontrato = contra.ctcontrato and ctfechafinreal is not null) " & CadenaCliente & "
	  GROUP BY ctcliente,clnombre, ctcencli, cclnombre

	  union
	  
	  SELECT  ctcliente,clnombre, ctcencli, cclnombre,'0' AS Contratos, '0' as Punteadas, '0' AS Facturadas,COUNT(*) AS Traspasadas
      FROM contra left join clientes on clientes.clcodigo = contra.ctcliente 
	  and clientes.clempresa = contra.ctempresa and clientes.clcentro = contra.ctcentro left join cencli on contra.ctcencli = cencli.cclcentrocliente
	  and contra.ctempresa = cencli.cclempresa and contra.ctcentro = cencli.cclcentro and contra.ctcliente = cencli.cclcodigo
      WHERE contra.ctempresa = '1' and CLBLOQUEADO = 'N' and
	  exists (select distinct prcontrato from presen where 
	  (presen.prfecha >= @desde) AND (presen.prfecha <= @hasta) AND (presen.prtraspasada = 'S') and presen.prcontrato = contra.ctcontrato and ctfechafinreal is not null) " & CadenaCliente & "
	  GROUP BY ctcliente,clnombre, ctcencli, cclnombre

	  order by contra.ctcliente, contra.ctcencli", conexion)
        ' Both bounds are sent as dd/mm/yyyy text, and the server converts them when comparing
        ' them with the date columns.
        sqlcommand1.Parameters.AddWithValue("@desde", FechaSalida2)
        sqlcommand1.Parameters.AddWithValue("@hasta", FechaSalida3B)

        Dim da3 As New SqlDataAdapter(sqlcommand1)
        Dim tabla3 As New DataTable
        da3.Fill(tabla3)
        DataGridView1.DataSource = tabla3
        ' The column indexes follow the SELECT list order, so changing the query's columns means
        ' updating these eight header and width settings as well.
        DataGridView1.Columns(0).HeaderText = "Nº cli"
        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).HeaderText = "Cliente"
        DataGridView1.Columns(1).Width = 150
        DataGridView1.Columns(2).HeaderText = "Nº sub"
        DataGridView1.Columns(2).Width = 40
        DataGridView1.Columns(3).HeaderText = "Subcliente"
        DataGridView1.Columns(3).Width = 150

        DataGridView1.Columns(4).HeaderText = "Cont"
        DataGridView1.Columns(4).Width = 40
        DataGridView1.Columns(5).HeaderText = "Punt."
        DataGridView1.Columns(5).Width = 40
        DataGridView1.Columns(6).HeaderText = "Fac"
        DataGridView1.Columns(6).Width = 40
        DataGridView1.Columns(7).HeaderText = "Tras"
        DataGridView1.Columns(7).Width = 40

        ' This first shows the raw row count before merging; it is replaced by cuantos once the
        ' loop ends.
        Label1.Text = DataGridView1.Rows.Count.ToString
        Catch
            Cursor = Cursors.Default
            Throw
        Finally
            conexion.Close()
        End Try

        pos = 1

        ' Row v absorbs up to three following rows (v+1, v+2, v+3), one per UNION branch, whenever
        ' they share its ctcliente and ctcencli. A matched row's nonzero counts are copied into
        ' row v and the matched row is hidden. For example, rows (3,0,0,0), (0,2,0,0), (0,0,1,0)
        ' for one pair become a visible (3,2,1,0), with pos ending at 3. Changing v inside the
        ' loop skips the absorbed rows.
        For v As Integer = 0 To DataGridView1.RowCount - 1
            ' These bounds checks come before every look-ahead so that Rows(v + pos) is never read
            ' past the last row.
            If v + pos >= DataGridView1.RowCount Then
                Exit For
            End If

            cuantos = cuantos + 1

            If (DataGridView1.Rows(v).Cells("ctcliente").Value = DataGridView1.Rows(v + pos).Cells("ctcliente").Value) And (DataGridView1.Rows(v).Cells("ctcencli").Value = DataGridView1.Rows(v + pos).Cells("ctcencli").Value) Then
                ' Only a count above "0" overwrites row v's cell, so the '0' placeholders from
                ' other branches never clear a real count.
                If DataGridView1.Rows(v + pos).Cells("Contratos").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Contratos").Value = DataGridView1.Rows(v + pos).Cells("Contratos").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Punteadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Punteadas").Value = DataGridView1.Rows(v + pos).Cells("Punteadas").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Facturadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Facturadas").Value = DataGridView1.Rows(v + pos).Cells("Facturadas").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Traspasadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Traspasadas").Value = DataGridView1.Rows(v + pos).Cells("Traspasadas").Value
                End If
                DataGridView1.Rows(v + pos).Visible = False
                ' pos moves on only after a match, so the next check looks one row further ahead.
                ' When there is no match, pos stays the same, and the next check compares the same
                ' row again and fails again.
                pos = 2
            End If
            If v + pos >= DataGridView1.RowCount Then
                Exit For
            End If
            If (DataGridView1.Rows(v).Cells("ctcliente").Value = DataGridView1.Rows(v + pos).Cells("ctcliente").Value) And (DataGridView1.Rows(v).Cells("ctcencli").Value = DataGridView1.Rows(v + pos).Cells("ctcencli").Value) Then
                If DataGridView1.Rows(v + pos).Cells("Contratos").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Contratos").Value = DataGridView1.Rows(v + pos).Cells("Contratos").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Punteadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Punteadas").Value = DataGridView1.Rows(v + pos).Cells("Punteadas").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Facturadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Facturadas").Value = DataGridView1.Rows(v + pos).Cells("Facturadas").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Traspasadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Traspasadas").Value = DataGridView1.Rows(v + pos).Cells("Traspasadas").Value
                End If
                DataGridView1.Rows(v + pos).Visible = False
                pos = 3
            End If
            If v + pos >= DataGridView1.RowCount Then
                Exit For
            End If
            If (DataGridView1.Rows(v).Cells("ctcliente").Value = DataGridView1.Rows(v + pos).Cells("ctcliente").Value) And (DataGridView1.Rows(v).Cells("ctcencli").Value = DataGridView1.Rows(v + pos).Cells("ctcencli").Value) Then
                If DataGridView1.Rows(v + pos).Cells("Contratos").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Contratos").Value = DataGridView1.Rows(v + pos).Cells("Contratos").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Punteadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Punteadas").Value = DataGridView1.Rows(v + pos).Cells("Punteadas").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Facturadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Facturadas").Value = DataGridView1.Rows(v + pos).Cells("Facturadas").Value
                End If
                If DataGridView1.Rows(v + pos).Cells("Traspasadas").Value > "0" Then
                    DataGridView1.Rows(v).Cells("Traspasadas").Value = DataGridView1.Rows(v + pos).Cells("Traspasadas").Value
                End If
                ' pos is not raised here because three look-aheads are the most one pair can have
                ' across the four branches.
                DataGridView1.Rows(v + pos).Visible = False

            End If
            ' Together with the loop's own step, this moves v past the rows just absorbed. cuantos
            ' grows by the same amount, so each pass adds pos to it in total.
            v = v + (pos - 1)
            cuantos = cuantos + (pos - 1)
            pos = 1
            ' This check runs with pos reset to 1, so the loop stops when no row is left after v
            ' to compare against.
            If v + pos >= DataGridView1.RowCount Then
                Exit For
            End If
        Next
        Label1.Text = cuantos

        Cursor = Cursors.Default

    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub DateTimePicker1_ValueChanged_1(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim Cadena1
        Dim Cadena1B
        Dim Cadena2
        Dim Cadena2B
        Dim Cadena3
        Dim Cadena3B
        Cadena1 = Mid(DateTimePicker1.Value, 1, 2)
        Cadena1B = Mid(DateTimePicker2.Value, 1, 2)
        Cadena2 = Mid(DateTimePicker1.Value, 4, 2)
        Cadena2B = Mid(DateTimePicker2.Value, 4, 2)
        Cadena3 = Mid(DateTimePicker1.Value, 7, 4)
        Cadena3B = Mid(DateTimePicker2.Value, 7, 4)


        ' Writing the dates as yyyymmdd makes a plain string comparison follow calendar order,
        ' because every part has a fixed width.
        FechaSalida2 = Cadena3 & Cadena2 & Cadena1
        FechaSalida3 = Cadena3B & Cadena2B & Cadena1B
        If FechaSalida2 > FechaSalida3 Then
            FechaSalida2 = Cadena1 & "/" & Cadena2 & "/" & Cadena3
            ' When the start is after the end, the end picker is moved to the start date. That
            ' assignment raises DateTimePicker2_ValueChanged, which then sees equal dates and
            ' changes nothing.
            DateTimePicker2.Value = FechaSalida2

            Exit Sub
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim Cadena1
        Dim Cadena1B
        Dim Cadena2
        Dim Cadena2B
        Dim Cadena3
        Dim Cadena3B
        Cadena1 = Mid(DateTimePicker1.Value, 1, 2)
        Cadena1B = Mid(DateTimePicker2.Value, 1, 2)
        Cadena2 = Mid(DateTimePicker1.Value, 4, 2)
        Cadena2B = Mid(DateTimePicker2.Value, 4, 2)
        Cadena3 = Mid(DateTimePicker1.Value, 7, 4)
        Cadena3B = Mid(DateTimePicker2.Value, 7, 4)


        FechaSalida2B = Cadena3 & Cadena2 & Cadena1
        FechaSalida3B = Cadena3B & Cadena2B & Cadena1B
        ' This mirrors the start picker's check: when the end is before the start, the start
        ' picker is moved to the end date.
        If FechaSalida3B < FechaSalida2B Then
            FechaSalida3B = Cadena1B & "/" & Cadena2B & "/" & Cadena3B
            DateTimePicker1.Value = FechaSalida3B

            Exit Sub
        End If
    End Sub

    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then

            ' Pressing Enter on an empty code moves focus to the name box, so the user can search
            ' by name instead.
            If TextBox11.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8
            Else
                Select Case ComboBox5.SelectedItem
                    Case "Madrid"
                        valorCentro = "1"
                        valorEmpresa = "1"
                    Case "Guadalajara"
                        valorCentro = "19"
                        valorEmpresa = "1"
                    Case "Malaga"
                        valorCentro = "2"
                        valorEmpresa = "1"
                    Case "Sevilla"
                        valorCentro = "3"
                        valorEmpresa = "1"
                End Select
                Dim conexionSql As New SqlConnection(CadenaConexionSYDANIA)
                conexionSql.Open()
                If conexionSql.State = ConnectionState.Open Then

                    Cursor = Cursors.WaitCursor

                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                Try

                    ' The code must belong to the selected empresa and centro and must not be
                    ' blocked.
                    Dim cmd1 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresa & "' AND CLCENTRO = '" & valorCentro & "' 
                                    AND CLCODIGO = @codigo", conexionSql)
                    cmd1.Parameters.AddWithValue("@codigo", TextBox11.Text)
                    Dim da As New SqlDataAdapter(cmd1)
                    Dim tabla As New DataTable
                    da.Fill(tabla)
                    ' When no row matches, Rows(0) throws, and the Catch block reports that the
                    ' client is blocked or does not exist. Setting TextBox8 here also raises
                    ' TextBox8_TextChanged, which runs the name search and shows ListBox3.
                    TextBox8.Text = Convert.ToString(tabla.Rows(0)("CLNOMBRE"))
                    Cli = Convert.ToString(tabla.Rows(0)("CLCODIGO"))
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Cursor = Cursors.Default
                    conexionSql.Close()
                    Exit Sub
                End Try
                Cursor = Cursors.Default
                conexionSql.Close()

                e.Handled = True
                ActiveControl = ListBox3
            End If


        End If

    End Sub

    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        ' The search runs only when more than two characters are typed, so that one or two letters
        ' do not match most of the table.
        If Len(TextBox8.Text) > 2 Then


            ListBox3.Visible = True
            TopMost = True
            Select Case ComboBox5.SelectedItem
                Case "Madrid"
                    valorCentro = "1"
                    valorEmpresa = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case "Malaga"
                    valorCentro = "2"
                    valorEmpresa = "1"
                Case "Sevilla"
                    valorCentro = "3"
                    valorEmpresa = "1"
            End Select
            Dim conexionSql As New SqlConnection(CadenaConexionSYDANIA)
            conexionSql.Open()
            If conexionSql.State = ConnectionState.Open Then

                Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresa & "' AND CLCENTRO = '" & valorCentro & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", conexionSql)
            cmd.Parameters.AddWithValue("@nombre", TextBox8.Text)
            Dim da As New SqlDataAdapter(cmd)
            Dim tabla As New DataTable
            da.Fill(tabla)

            With ListBox3
                ' The list shows names, but SelectedValue returns the client code, which
                ' ListBox3_KeyPress reads into Cli.
                .DataSource = tabla
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Cursor = Cursors.Default
            conexionSql.Close()
        End If
    End Sub

    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            e.Handled = True 'Con esta línea evitamos que la tecla "enter" seleccione el primer elemento (ItemCheck) del Listbox

            ' With nothing selected, SelectedValue is Nothing, so If(Cli, "") sends an empty code
            ' and the query returns no row.
            Cli = ListBox3.SelectedValue
            Dim conexionSql As New SqlConnection(CadenaConexionSYDANIA)
            conexionSql.Open()
            If conexionSql.State = ConnectionState.Open Then

                Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Try
            ' The lookup reuses valorEmpresa and valorCentro as they stand, which are set by
            ' ComboBox5 or by the other handlers.
            Dim cmd1 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresa & "' AND CLCENTRO = '" & valorCentro & "' 
                                    AND CLCODIGO  = @codigo", conexionSql)
            cmd1.Parameters.AddWithValue("@codigo", If(Cli, ""))

            Dim da As New SqlDataAdapter(cmd1)
            Dim tabla As New DataTable
            da.Fill(tabla)
            ' Exit Sub inside the Try still runs the Finally block, so the cursor is reset and the
            ' connection is closed.
            If tabla.Rows.Count = 0 Then Exit Sub
            ' Setting TextBox8 raises TextBox8_TextChanged, which shows ListBox3 again; hiding the
            ' list must therefore come after this line.
            TextBox8.Text = Convert.ToString(tabla.Rows(0)("CLNOMBRE"))
            TextBox11.Text = Convert.ToString(tabla.Rows(0)("CLCODIGO"))
            ListBox3.Visible = False
            Finally
                Cursor = Cursors.Default
                conexionSql.Close()
            End Try
            ActiveControl = ComboBox5

        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' This keeps valorCentro and valorEmpresa matched to the selected item for the lookups
        ' that do not re-read the combo themselves; any other item leaves the previous values in
        ' place.
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
        End Select


    End Sub


End Class
