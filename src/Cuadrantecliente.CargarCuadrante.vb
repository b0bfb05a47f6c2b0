' Fills a roster form's client, department and category selectors for the current employee and
' work centre, and on demand builds a month grid of hours. Load runs the queries in a fixed order:
' clients linked to the employee, then departments of the selected client, then categories of the
' selected department and client. Each query uses what the previous combo selected, and each
' selection is copied into shared AsignacionVariables fields. The picture-box click reads those
' combos, the year and month combos set by Load, and several checkboxes, then pivots RESTAURACION
' into one column per day.
Imports System.Collections.Generic
Imports System.Data.SqlClient


Partial Public Class Cuadrantecliente
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' If any fill fails, the handler shows a message, restores the cursor and exits, so the combos
    ''' after that point stay unbound and the date defaults are not set.
    ''' </summary>
    Private Sub Cuadrantecliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The click sets this field to the grid's row count as text, so Load resets it to "0"
        ' before any grid exists.
        cuantoslineasexecl2 = "0"

        Me.Label12.Text = ""

        Me.Cursor = Cursors.WaitCursor


        ' The client database name is built as "no3" plus ModoSG. Only unblocked clients
        ' (clbloqueado = 'N') of company 1 at the employee's centre are returned, as distinct code
        ' and name pairs for the combo.
        Dim cmd As New SqlCommand("select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and centro = clcentro
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado and centro = @centro and empresa = 1 and clbloqueado = 'N' order by clnombre", ConexionPrivavia)
        ' Prefixing "" turns the value into a string, and a Nothing value into an empty string.
        cmd.Parameters.AddWithValue("@idempleado", "" & AsignacionVariables.IDEmpleado)
        cmd.Parameters.AddWithValue("@centro", "" & CuadCentro)
        Dim da As New SqlDataAdapter(cmd)
        Dim ds As New DataTable


        Try

            da.Fill(ds)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Uses the same joins, but also returns cclcentrocliente, EMPRESA and centro, so there is
        ' one row per client and sub-client pair; the department filter below is built from these
        ' rows.
        Dim VerClientes As New SqlCommand("select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                and centro = clcentro inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado and centro = @centro and empresa = 1 and clbloqueado = 'N' order by clnombre", ConexionPrivavia)
        VerClientes.Parameters.AddWithValue("@idempleado", "" & AsignacionVariables.IDEmpleado)
        VerClientes.Parameters.AddWithValue("@centro", "" & CuadCentro)
        Dim Datos As New SqlDataAdapter(VerClientes)
        Dim VerClientesSelect As New DataTable

        Try
            Datos.Fill(VerClientesSelect)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try

        Try
            ' Binding a non-empty table selects its first row, so the SelectedValue read next is
            ' the first client's code by name order.
            With (ComboBox1CCLI)
                .DataSource = ds
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "clcodigo"
                .Select()

            End With
        Catch ex As Exception
            MsgBox("Error al asignar el combobox" + ex.Message, MsgBoxStyle.Critical)
        End Try

        AsignacionVariables.Cli = ComboBox1CCLI.SelectedValue
        AsignacionVariables.CliE = ComboBox1CCLI.Text
        Label14.Text = ComboBox1CCLI.Text

        Dim filtroDep As New List(Of SqlParameter)
        Dim nDep As Integer = 0

        ' Each row of the selected client adds one OR group with four uniquely named parameters.
        ' For two matching rows the filter is "(… @d0_cc …) or (… @d1_cc …)" with eight
        ' parameters. valorEmpresa and valorCentro keep the last matching row's values.
        For x = 0 To VerClientesSelect.Rows.Count - 1

            If (AsignacionVariables.Cli = Convert.ToString(VerClientesSelect.Rows(x)("clcodigo"))) Then

                Dim pDep As String = "@d" & nDep & "_"

                ' An empty field means no group yet, so the first group gets no leading "or".
                If (cadenitaAVP = "") Then
                    cadenitaAVP = " (cclCENTROCLIENTE = " & pDep & "cc and clientes.clcodigo = " & pDep & "cl
                            and clempresa = " & pDep & "em and cclcentro = " & pDep & "ce)"
                Else
                    cadenitaAVP = cadenitaAVP & " or (cclCENTROCLIENTE = " & pDep & "cc and clientes.clcodigo = " & pDep & "cl
                            and clempresa = " & pDep & "em and cclcentro = " & pDep & "ce)"


                End If
                filtroDep.Add(New SqlParameter(pDep & "cc", Convert.ToString(VerClientesSelect.Rows(x)("cclcentrocliente"))))
                filtroDep.Add(New SqlParameter(pDep & "cl", Convert.ToString(VerClientesSelect.Rows(x)("clcodigo"))))
                filtroDep.Add(New SqlParameter(pDep & "em", Convert.ToString(VerClientesSelect.Rows(x)("empresa"))))
                filtroDep.Add(New SqlParameter(pDep & "ce", Convert.ToString(VerClientesSelect.Rows(x)("centro"))))
                nDep += 1
                AsignacionVariables.valorEmpresa = Convert.ToString(VerClientesSelect.Rows(x)("empresa"))
                AsignacionVariables.valorCentro = Convert.ToString(VerClientesSelect.Rows(x)("centro"))

            End If

        Next

        ' Runs on ConexionSYDANIA, not ConexionPrivavia. If no row matched, the WHERE holds empty
        ' parentheses, the fill throws, and the catch shows the no-departments message. The name
        ' tests drop departments whose names match the listed values and patterns.
        Dim VerDepartamentos As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaAVP & ")  AND clcentro = @centro and
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'
                        order by cclnombre", ConexionSYDANIA)
        VerDepartamentos.Parameters.AddWithValue("@centro", "" & CuadCentro)
        ' The names in filtroDep are exactly the @dN_ placeholders written into cadenitaAVP.
        VerDepartamentos.Parameters.AddRange(filtroDep.ToArray())
        Dim DatosDEP As New SqlDataAdapter(VerDepartamentos)
        Dim VerDepartamentosSelect As New DataTable


        Try
            DatosDEP.Fill(VerDepartamentosSelect)
        Catch ex As Exception
            MsgBox("No tiene Departamentos asociados, solicítelo a quien creó su usuario1" + ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try

        ' Cleared after use so that the next build starts with no OR groups.
        cadenitaAVP = ""

        cadenacliysub = ""
        cadenacliysub2 = ""

        ' Walks every client row, not only the selected client. Values are quote-escaped by
        ' LiteralSql before being placed inside literals. cadenacliysub2 is filled only from the
        ' first row. Example: sub-clients 3 and 5 give " PCIDSUBCLIENTE = '3' OR PCIDSUBCLIENTE =
        ' '5'".
        For x = 0 To VerClientesSelect.Rows.Count - 1
            Dim cliprime = LiteralSql(Convert.ToString(VerClientesSelect.Rows(x)("cclcentrocliente")))
            Dim clivalor = LiteralSql(Convert.ToString(VerClientesSelect.Rows(x)("clcodigo")))
            Dim cliempre = LiteralSql(Convert.ToString(VerClientesSelect.Rows(x)("empresa")))
            Dim clicentro = LiteralSql(Convert.ToString(VerClientesSelect.Rows(x)("centro")))
            If (cadenacliysub = "") Then
                cadenacliysub = " PCIDSUBCLIENTE = '" & cliprime & "'"
                cadenacliysub2 = " and PCIDCLIENTE = '" & clivalor & "' and PCEMPRESA = '" & cliempre & "' and PCCENTRO = '" & clicentro & "'"

            Else
                cadenacliysub = cadenacliysub & " OR PCIDSUBCLIENTE = '" & cliprime & "'"

            End If
        Next
        ' Wrapping only a non-empty list keeps the field empty, rather than " AND ()", when there
        ' are no rows.
        If cadenacliysub <> "" Then
            cadenacliysub = " AND (" & cadenacliysub & ")"
        End If

        With (ComboBox2CCLI)
            .DataSource = VerDepartamentosSelect
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Select()

        End With

        ' As with the clients, the bind selects the first department, and that one feeds the
        ' category query.
        AsignacionVariables.CLI2 = ComboBox2CCLI.SelectedValue
        AsignacionVariables.CLIE2 = ComboBox2CCLI.Text

        ' Categories are those in fcentr for this department, client, company and centre,
        ' excluding code '0'. Company and centre come from the last matching row of the loop
        ' above.
        Dim VerCategorias = New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cencli) AND (fcentr.ftcliente = @cliente) AND 
                                    (fcentr.ftempresa = @empresa) AND  catego.cacodigo <> '0' and
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
        VerCategorias.Parameters.AddWithValue("@cencli", "" & ComboBox2CCLI.SelectedValue)
        VerCategorias.Parameters.AddWithValue("@cliente", "" & ComboBox1CCLI.SelectedValue)
        VerCategorias.Parameters.AddWithValue("@empresa", "" & AsignacionVariables.valorEmpresa)
        VerCategorias.Parameters.AddWithValue("@centro", "" & AsignacionVariables.valorCentro)
        Dim DatosCAT As New SqlDataAdapter(VerCategorias)
        Dim VerCategoriasSelect As New DataTable

        Try
            DatosCAT.Fill(VerCategoriasSelect)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar categorias asociadas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try

        With (ComboBox3CCLI)
            .DataSource = VerCategoriasSelect
            .DisplayMember = "canombre"
            .ValueMember = "cacodigo"
            .Select()
        End With

        AsignacionVariables.CAT = ComboBox3CCLI.SelectedValue
        AsignacionVariables.CATE = ComboBox3CCLI.Text

        ' Returns focus to the client combo after the other two took it through Select.
        ComboBox1CCLI.Select()


        ' Indexes 1 to 31 hold the grid's day column names Dia1 to Dia31.
        DiasMes(1) = "Dia1"
        DiasMes(2) = "Dia2"
        DiasMes(3) = "Dia3"
        DiasMes(4) = "Dia4"
        DiasMes(5) = "Dia5"
        DiasMes(6) = "Dia6"
        DiasMes(7) = "Dia7"
        DiasMes(8) = "Dia8"
        DiasMes(9) = "Dia9"
        DiasMes(10) = "Dia10"
        DiasMes(11) = "Dia11"
        DiasMes(12) = "Dia12"
        DiasMes(13) = "Dia13"
        DiasMes(14) = "Dia14"
        DiasMes(15) = "Dia15"
        DiasMes(16) = "Dia16"
        DiasMes(17) = "Dia17"
        DiasMes(18) = "Dia18"
        DiasMes(19) = "Dia19"
        DiasMes(20) = "Dia20"
        DiasMes(21) = "Dia21"
        DiasMes(22) = "Dia22"
        DiasMes(23) = "Dia23"
        DiasMes(24) = "Dia24"
        DiasMes(25) = "Dia25"
        DiasMes(26) = "Dia26"
        DiasMes(27) = "Dia27"
        DiasMes(28) = "Dia28"
        DiasMes(29) = "Dia29"
        DiasMes(30) = "Dia30"
        DiasMes(31) = "Dia31"
        ' The click derives MES from this text's position in ComboBox7CCLI.Items. These names must
        ' therefore match the items exactly, with the items in month order.
        Dim MesActual = Month(System.DateTime.Now)
        Dim YearActual = Year(System.DateTime.Now)
        ' The year is stored as text; the click validates it with IsNumeric.
        Me.ComboBox5CCLI.Text = YearActual


        Select Case MesActual
            Case "1"
                ComboBox7CCLI.Text = "ENERO"
            Case "2"
                ComboBox7CCLI.Text = "FEBRERO"
            Case "3"
                ComboBox7CCLI.Text = "MARZO"

            Case "4"

                ComboBox7CCLI.Text = "ABRIL"
            Case "5"

                ComboBox7CCLI.Text = "MAYO"
            Case "6"
                ComboBox7CCLI.Text = "JUNIO"
            Case "7"
                ComboBox7CCLI.Text = "JULIO"
            Case "8"
                ComboBox7CCLI.Text = "AGOSTO"
            Case "9"
                ComboBox7CCLI.Text = "SEPTIEMBRE"
            Case "10"
                ComboBox7CCLI.Text = "OCTUBRE"
            Case "11"
                ComboBox7CCLI.Text = "NOVIEMBRE"
            Case "12"
                ComboBox7CCLI.Text = "DICIEMBRE"
        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Doubling single quotes lets a value sit inside a '…' SQL literal, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function LiteralSql(valor As String) As String
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the month grid of the chosen client: one row per department, category and hour type
    ''' (and per worker and project when CheckBox2CCLI and CheckBox10CCLI are ticked), the hours of each
    ''' day in Dia1 to Dia31, the row total in TOTAL and the verified flag in PARTEOK. Night hours
    ''' (N1 + N2 + N3) come as their own rows when CheckBox1CCLI is ticked.
    ''' </summary>
    Private Sub PictureBox2CCLI_Click(sender As Object, e As EventArgs) Handles PictureBox2CCLI.Click
        ' Both totals are reset so a failed or cancelled build shows zeros.
        Label12.Text = ""
        Label8.Text = 0
        Label10.Text = 0
        ANNO = ComboBox5CCLI.Text
        ' A text missing from the list gives IndexOf -1, so MES is 0 and the check below rejects
        ' it. "MARZO" at index 2 gives 3.
        MES = ComboBox7CCLI.Items.IndexOf(ComboBox7CCLI.Text) + 1
        If MES = 0 Or Not IsNumeric(ANNO) Then
            MsgBox("Falta el mes o el año")
            Exit Sub
        End If
        ' With both boxes unticked, the two PARTEOK filters below would exclude every row.
        If CheckBox3CCLI.Checked = False And CheckBox4CCLI.Checked = False Then
            MsgBox("Marca verificadas y/o pendientes")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim columnas As String = "SUBCLIENTE as DEPARTAMENTO, CATEGORIA"
        Dim grupo As String = ""
        ' grupo starts with a comma so it can be appended directly after TIPOHORAS in the select
        ' and in the ORDER BY.
        If CheckBox2CCLI.Checked Then grupo = grupo & ", TRABAJADOR"
        If CheckBox10CCLI.Checked Then grupo = grupo & ", PROYECTO"
        ' Both halves of the union reuse this filter, so one set of parameters serves them both.
        Dim filtro As String = " WHERE EMPRESA = '1' AND CENTRO = @centro AND IDCLIENTE = @cliente AND TIPOCONTRATO = 'DIARIO DE CONTRATO'
            AND (ESTADO IS NULL OR (ESTADO <> 'C' and ESTADO <> 'F')) AND YEAR(FECHAINICIO) = @anno AND MONTH(FECHAINICIO) = @mes"
        ' A ticked CheckBox5CCLI means all departments and a ticked CheckBox6CCLI means all
        ' categories; the unticked box adds the restriction.
        If CheckBox5CCLI.Checked = False Then filtro = filtro & " AND IDSUBCLIENTE = @subcliente"
        If CheckBox6CCLI.Checked = False Then filtro = filtro & " AND IDCATEGORIA = @categoria"
        ' CheckBox3CCLI includes verified records and CheckBox4CCLI pending ones; an unticked box
        ' excludes its kind.
        If CheckBox3CCLI.Checked = False Then filtro = filtro & " AND (PARTEOK IS NULL OR PARTEOK <> 'S')"
        If CheckBox4CCLI.Checked = False Then filtro = filtro & " AND PARTEOK = 'S'"

        ' Each source row carries its day of month and hours. A null PARTEOK becomes 'N', so such
        ' records count as pending.
        Dim origen As String = "SELECT " & columnas & ", 'NORMALES' as TIPOHORAS" & grupo & ", ISNULL(PARTEOK,'N') as PARTEOK, DATEPART(day, FECHAINICIO) as dia, HORAS2 as horas FROM RESTAURACION" & filtro
        If CheckBox1CCLI.Checked Then
            ' Night rows are added only where N1 + N2 + N3 is above zero, so records without night
            ' hours add no NOCTURNAS rows.
            origen = origen & " UNION ALL SELECT " & columnas & ", 'NOCTURNAS' as TIPOHORAS" & grupo & ", ISNULL(PARTEOK,'N') as PARTEOK, DATEPART(day, FECHAINICIO) as dia,
            ISNULL(N1,0) + ISNULL(N2,0) + ISNULL(N3,0) as horas FROM RESTAURACION" & filtro & " AND ISNULL(N1,0) + ISNULL(N2,0) + ISNULL(N3,0) > 0"
        End If
        ' After the loop, dias holds ", [1] as Dia1, …, [31] as Dia31" and diasPivot holds "[1],
        ' [2], …, [31]"; only the first entry of diasPivot lacks a comma.
        Dim dias As String = ""
        Dim diasPivot As String = ""
        For d As Integer = 1 To 31
            dias = dias & ", [" & d & "] as Dia" & d
            diasPivot = diasPivot & If(d = 1, "", ", ") & "[" & d & "]"
        Next
        ' PIVOT groups by every non-pivoted column of s, including PARTEOK, so the same key with
        ' verified and pending hours yields two rows. Days without records come back NULL. TOTAL
        ' is a zero placeholder that is filled in below.
        Dim consulta As String = "SELECT DEPARTAMENTO, CATEGORIA, TIPOHORAS" & grupo & ", CAST(0 AS DECIMAL(10,2)) as TOTAL" & dias & ", PARTEOK
            FROM (" & origen & ") s PIVOT (SUM(horas) FOR dia IN (" & diasPivot & ")) as pvt
            ORDER BY DEPARTAMENTO, CATEGORIA" & grupo & ", TIPOHORAS"

        Dim comando As New SqlCommand(consulta, ConexionPrivavia)
        comando.Parameters.AddWithValue("@centro", "" & CuadCentro)
        comando.Parameters.AddWithValue("@cliente", "" & ComboBox1CCLI.SelectedValue)
        comando.Parameters.AddWithValue("@subcliente", "" & ComboBox2CCLI.SelectedValue)
        comando.Parameters.AddWithValue("@categoria", "" & ComboBox3CCLI.SelectedValue)
        comando.Parameters.AddWithValue("@anno", "" & ANNO)
        comando.Parameters.AddWithValue("@mes", "" & MES)
        Dim adaptador As New SqlDataAdapter(comando)
        Dim tabla As New DataTable
        Try
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Example: Dia1 = 8, Dia2 = NULL and Dia3 = 4 give TOTAL 12, which is added to verificadas
        ' when PARTEOK is 'S' and to pendientes otherwise.
        Dim verificadas As Decimal = 0
        Dim pendientes As Decimal = 0
        For Each fila As DataRow In tabla.Rows
            Dim suma As Decimal = 0
            For d As Integer = 1 To 31
                If Not IsDBNull(fila("Dia" & d)) Then suma += fila("Dia" & d)
            Next
            fila("TOTAL") = suma
            If Convert.ToString(fila("PARTEOK")) = "S" Then verificadas += suma Else pendientes += suma
        Next

        ' The source is cleared before rebinding, because the table's columns change with
        ' CheckBox2CCLI and CheckBox10CCLI.
        DataGridVPCUA.DataSource = Nothing
        DataGridVPCUA.DataSource = tabla
        For d As Integer = 1 To 31
            ' Headers show just the day number, and the width keeps all 31 columns narrow.
            DataGridVPCUA.Columns("Dia" & d).HeaderText = d
            DataGridVPCUA.Columns("Dia" & d).Width = 45
        Next
        Label8.Text = verificadas
        Label10.Text = pendientes
        ' Stores the row count as text in the field that Load resets to "0".
        cuantoslineasexecl2 = CStr(tabla.Rows.Count)
        Me.Cursor = Cursors.Default
    End Sub

End Class
