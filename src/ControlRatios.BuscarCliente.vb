' Provides client search and selection for the ratios form, plus hour rounding in the ratios grid
' and checking of the date range. Typing three or more characters in TextBox8VPETTr fills
' ListBox3VPETTr with matching clients. The query's scope depends on varAutorizado and
' CheckBoxguardia. Clicking an entry loads that client's name and code into the two text boxes and
' hides the list. Writing the name re-enters the text-changed handler, so the click handler hides
' the list only afterwards. Both handlers share the form fields CLIVPE, valorCentror and
' cadenitaA, and read empant from the form.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb


Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the client picked in the list, filtered by the company in empant and the centre chosen
    ''' in ComboBoxcentrat. The query differs with varAutorizado, but both branches end by filling
    ''' the name and code boxes and hiding the list.
    ''' </summary>
    Private Sub ListBox3_Click(sender As System.Object, e As System.EventArgs) Handles ListBox3VPETTr.Click
        ' SelectedValue is the CLCODIGO column bound by the text-changed handler. It is read first
        ' because the name assignment below re-runs that handler, which rebinds the list.
        CLIVPE = ListBox3VPETTr.SelectedValue

        Cursor = Cursors.WaitCursor
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim dt As DataTable

        cn = New SqlConnection(CadenaConexionPrivavia)

        ' A failed Open is swallowed here; the State test below is what decides whether to go on,
        ' and it leaves without closing or resetting the cursor.
        Try
            cn.Open()
        Catch ex As Exception
        End Try

        Dim TestStr As String = "NO"

        If cn.State = ConnectionState.Open Then
            TestStr = "SI"
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        valorCentror = ComboBoxcentrat.SelectedValue

        If varAutorizado = "S" Then

            ' Joins each client to its cencli rows, so one client code can return several rows,
            ' one per cclcentrocliente.
            cmd = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @clivpe and CLEMPRESA = @empant AND CLCENTRO = @centro", cn)
            cmd.Parameters.AddWithValue("@clivpe", CLIVPE)
            cmd.Parameters.AddWithValue("@empant", Convert.ToString(empant))
            cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))


            Dim da2 As New SqlDataAdapter(cmd)
            Dim dt2 As New DataTable
            Try
                da2.Fill(dt2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End Try

            ' With an empty result Rows(0) throws, the catch swallows it and both text boxes keep
            ' their previous contents.
            Try
                ' Changing this text fires TextBox8_TextChanged, which shows the list again and
                ' requeries whenever the name is longer than two characters.
                TextBox8VPETTr.Text = Convert.ToString(dt2.Rows(0).Item("CLNOMBRE"))
                TextBox11VPETTr.Text = Convert.ToString(dt2.Rows(0).Item("CLCODIGO"))
            Catch ex As Exception

            End Try

            ' Hidden only after the text assignment above, since that assignment can make the list
            ' visible again.
            ListBox3VPETTr.Visible = False

            ' Collects the sub-centres of rows that match code, company and centre into cadenitaA.
            ' For example, rows with cclcentrocliente 01 and 02 give " cclCENTROCLIENTE = '01'  or
            ' cclCENTROCLIENTE = '02' ". The And operator evaluates all three comparisons on every
            ' row.
            For contador = 0 To dt2.Rows.Count - 1
                If TextBox11VPETTr.Text = Convert.ToString(dt2.Rows(contador).Item("clcodigo")) And empant =
                        Convert.ToString(dt2.Rows(contador).Item("CLEMPRESA")) And valorCentror =
                        Convert.ToString(dt2.Rows(contador).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dt2.Rows(contador).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dt2.Rows(contador).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        Else

            ' Joins through DETALLEEMPLEADOS, so only sub-centres that have an employee assignment
            ' are returned. No employee filter is applied.
            cmd = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where  idcliente = @clivpe and CLEMPRESA = @empant AND CLCENTRO = @centro", cn)
            cmd.Parameters.AddWithValue("@clivpe", CLIVPE)
            cmd.Parameters.AddWithValue("@empant", Convert.ToString(empant))
            cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
            da = New SqlDataAdapter(cmd)
            dt = New DataTable

            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End Try
            If dt.Rows.Count = 0 Then
                Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End If

            ' An empty result ends the click above and, as in the authorised branch, leaves the
            ' text boxes as they were.
            TextBox8VPETTr.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETTr.Text = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))

            ListBox3VPETTr.Visible = False

            ' Same sub-centre collection as the authorised branch, but company and centre are read
            ' from the DETALLEEMPLEADOS columns EMPRESA and centro.
            For contador = 0 To dt.Rows.Count - 1
                If TextBox11VPETTr.Text = Convert.ToString(dt.Rows(contador).Item("clcodigo")) And empant =
                        Convert.ToString(dt.Rows(contador).Item("EMPRESA")) And valorCentror =
                        Convert.ToString(dt.Rows(contador).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dt.Rows(contador).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dt.Rows(contador).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next

        End If

        Cursor = Cursors.Default

        ' The field is cleared before returning, so the next click and the next search both start
        ' with an empty condition.
        cadenitaA = ""

        cn.Close()
    End Sub
    ''' <summary>
    ''' Searches clients by name and binds the result to ListBox3VPETTr. The ListBox3_Click handler
    ''' then reads CLCODIGO from it as SelectedValue.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8VPETTr.TextChanged
        ' Only names of three or more characters run a query. Shorter text leaves the list and its
        ' contents untouched.
        If Len(TextBox8VPETTr.Text) > 2 Then


            Cursor = Cursors.Default
            ListBox3VPETTr.Visible = True
            ' Keeps the form above other windows while the drop-down list is showing. The flag is
            ' not reset anywhere in this handler.
            Me.TopMost = True

            Dim cn As SqlConnection
            Dim cmd As SqlCommand
            Dim da As SqlDataAdapter
            Dim dt As DataTable

            valorCentror = ComboBoxcentrat.SelectedValue

            cn = New SqlConnection(CadenaConexionPrivavia)

            Try
                cn.Open()
            Catch ex As Exception
            End Try

            Dim TestStr As String = "NO"

            If cn.State = ConnectionState.Open Then
                TestStr = "SI"
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim yaesta As Integer = 0

            ' Cleared at the start of each search, so sub-centres collected by an earlier click do
            ' not carry over.
            cadenitaA = ""

            If varAutorizado = "S" Then
                yaesta = 1
                ' The typed text is sent as a parameter but concatenated inside LIKE, so a % or _
                ' typed by the user still acts as a wildcard. Blocked clients (CLBLOQUEADO other
                ' than 'N') are excluded.
                cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM no3001.dbo.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empant AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", cn)
                cmd.Parameters.AddWithValue("@empant", Convert.ToString(empant))
                cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                cmd.Parameters.AddWithValue("@nombre", TextBox8VPETTr.Text)

                Dim dt2 As New DataTable
                Dim da2 As New SqlDataAdapter(cmd)
                Try
                    da2.Fill(dt2)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    cn.Close()
                    Exit Sub
                End Try

                With ListBox3VPETTr
                    ' DataSource is set before DisplayMember and ValueMember on the same table, so
                    ' each entry shows CLNOMBRE and returns CLCODIGO.
                    .DataSource = dt2
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

                'AÑADIENDO PARA CENTROCLIENTES

                If dt2.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If

            Else

                ' Without the guard checkbox the user sees only clients assigned to IDEmpleado
                ' itself.
                If CheckBoxguardia.Checked = False Then

                    ' Pre-check across every company and centre. An employee with no assignments
                    ' at all gets a message, and the name search is skipped.
                    cmd = New SqlCommand("select clcodigo,clcentro, EMPRESA,centro from PRIVAVIA.dbo.DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and clcentro = CENTRO 
                    where IDEMPLEADO = @idempleado ", cn)
                    cmd.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    da = New SqlDataAdapter(cmd)
                    dt = New DataTable

                    Try
                        da.Fill(dt)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        cn.Close()
                        Exit Sub
                    End Try
                    If dt.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        cn.Close()
                        Exit Sub
                    End If

                    ' DISTINCT is needed because the join with DETALLEEMPLEADOS can repeat a
                    ' client once per assignment row.
                    cmd = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes  
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empant AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", cn)
                    cmd.Parameters.AddWithValue("@empant", Convert.ToString(empant))
                    cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                    cmd.Parameters.AddWithValue("@nombre", TextBox8VPETTr.Text)
                    cmd.Parameters.AddWithValue("@idempleado", IDEmpleado)

                    Dim dt2 As New DataTable
                    Dim da2 As New SqlDataAdapter(cmd)
                    Try
                        da2.Fill(dt2)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        cn.Close()
                        Exit Sub
                    End Try


                    With ListBox3VPETTr
                        .DataSource = dt2
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With


                Else

                    ' Guard mode widens the scope to clients assigned to anyone in the user's
                    ' department (VarIDDPTOUsuario).
                    Dim cadenita As String

                    ' Pre-check for the current company and centre. Employees whose NivelAcceso is
                    ' 700 or 7 are left out of it.
                    cadenita = "select distinct clcodigo,clcentro, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empant AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"

                    Dim cmd2 As New SqlCommand(cadenita, cn)
                    cmd2.Parameters.AddWithValue("@empant", Convert.ToString(empant))
                    cmd2.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                    ' Trimmed because the department value is compared exactly against DPTO.
                    cmd2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))

                    Dim da2 As New SqlDataAdapter(cmd2)
                    Dim dt2 As New DataTable
                    Try
                        da2.Fill(dt2)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        cn.Close()
                        Exit Sub
                    End Try
                    Dim empleados
                    If dt2.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        cn.Close()
                        Exit Sub
                    End If

                    ' The name search joins on the department alone, listing clients of any
                    ' department employee whose name contains the typed text.
                    empleados = "SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
                    inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empant AND CLCENTRO = @centro and DPTO = @dpto
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE"

                    Dim cmd3 As New SqlCommand(empleados, cn)
                    cmd3.Parameters.AddWithValue("@empant", Convert.ToString(empant))
                    cmd3.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                    cmd3.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                    cmd3.Parameters.AddWithValue("@nombre", TextBox8VPETTr.Text)

                    Dim dt3 As New DataTable
                    Dim da3 As New SqlDataAdapter(cmd3)
                    Try
                        da3.Fill(dt3)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        cn.Close()
                        Exit Sub
                    End Try

                    With ListBox3VPETTr
                        .DataSource = dt3
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With

                End If
            End If

            Cursor = Cursors.Default

            cn.Close()

        End If
    End Sub

    ''' <summary>
    ''' Runs on every column-header click. It rounds each row's HORASTOTAL to quarter hours in
    ''' place, then writes the sums of rounded hours and of contract hours to the two labels.
    ''' </summary>
    Private Sub DataGridViewratios_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridViewratios.ColumnHeaderMouseClick
        Dim cadenita As String
        cadenita = ""
        Dim contador As Integer
        contador = 0
        Dim total As String
        Dim totcontra As String
        total = "0"
        totcontra = "0"
        Dim horasrow As Decimal
        horasrow = 0
        Dim horastot As Decimal
        horastot = 0

        For Each row As DataGridViewRow In DataGridViewratios.Rows
            Try
                ' A null cell cannot be converted to String, and the catch turns that case into 0.
                total = row.Cells("HORASTOTAL").Value
            Catch ex As Exception
                total = 0
            End Try
            totcontra = row.Cells("contrato").Value
            Dim matriz(2) As String
            ' Late-bound comparison, so the string is converted to a number before the test. Rows
            ' at zero skip the rounding and both totals.
            If total > 0 Then
                Dim cadenaori As String
                cadenaori = Convert.ToString(total)
                ' Splits on the comma decimal separator: "7,83" gives hours "7" and fraction "83".
                matriz = Split(cadenaori, ",")
                Dim horitas As String

                horitas = matriz(0)

                Dim minutitos
                ' A whole number has no second element. The out-of-range error is swallowed,
                ' minutitos stays Nothing, and Nothing compares as 0, so "8" becomes "8,0".
                Try
                    minutitos = matriz(1)
                Catch ex As Exception

                End Try
                ' Maps the fraction to quarters: 0–20 to 0, 21–45 to 25, 46–70 to 50, 71–91 to 75.
                ' The Ifs run in sequence but never cascade, because each result is below the next
                ' range's lower bound. 91 hits the 75 range first.
                If minutitos >= 0 And minutitos < 21 Then
                    minutitos = 0
                End If

                If minutitos >= 21 And minutitos < 46 Then
                    minutitos = 25
                End If

                If minutitos >= 46 And minutitos < 71 Then
                    minutitos = 50
                End If

                If minutitos >= 71 And minutitos <= 91 Then
                    minutitos = 75
                End If

                ' Only 92–99 reaches this test and carries into the next hour: "7,95" becomes
                ' "8,0".
                If minutitos >= 91 And minutitos <= 99 Then
                    minutitos = 0
                    horitas = horitas + 1
                End If

                Dim totalresu
                totalresu = horitas & "," & minutitos

                row.Cells("HORASTOTAL").Value = totalresu
                ' The string "7,75" is converted to Decimal by late binding under the current
                ' culture, which reads the comma as decimal separator.
                horasrow = horasrow + totalresu

                ' The contract figure is added only for rows with positive hours, so both labels
                ' total the same set of rows.
                horastot = horastot + totcontra
            End If

            ' The cell turns red when the contract exceeds the rounded hours and green when the
            ' hours exceed the contract. An exact match keeps whatever colour the cell already
            ' had. Rows with zero hours are compared as well; a null cell is left as it is.
            ColorearHoras(row.Cells("HORASTOTAL"), totcontra)
        Next

        Labeltotprod.Text = horasrow
        Labeltotcontra.Text = horastot
    End Sub

    ''' <summary>
    ''' Keeps the range ordered. When the end date falls before the start date, the start picker is
    ''' moved onto the end date.
    ''' </summary>
    Private Sub DateTimePickerratios2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerratios2.ValueChanged

        Dim diadesde As String
        Dim diahasta As String
        Dim mesdesde As String
        Dim meshasta As String
        Dim anyodesde As String
        Dim anyohasta As String

        ' Mid turns the Date into text using the current culture. Positions 1, 4 and 7 assume a
        ' dd/MM/yyyy layout.
        diadesde = Mid(DateTimePickerratios.Value, 1, 2)
        diahasta = Mid(DateTimePickerratios2.Value, 1, 2)
        mesdesde = Mid(DateTimePickerratios.Value, 4, 2)
        meshasta = Mid(DateTimePickerratios2.Value, 4, 2)
        anyodesde = Mid(DateTimePickerratios.Value, 7, 4)
        anyohasta = Mid(DateTimePickerratios2.Value, 7, 4)
        Dim ParametromesanyoDesde As String

        ' Rearranged to yyyyMMdd, so comparing the strings gives the same order as comparing the
        ' dates.
        ParametromesanyoDesde = anyodesde & mesdesde & diadesde

        Dim ParametromesanyoHasta As String

        ParametromesanyoHasta = anyohasta & meshasta & diahasta

        If ParametromesanyoHasta < ParametromesanyoDesde Then
            ' Rebuilt as dd/MM/yyyy and assigned by late conversion, making both pickers show the
            ' end date.
            ParametromesanyoHasta = diahasta & "/" & meshasta & "/" & anyohasta
            DateTimePickerratios.Value = ParametromesanyoHasta
        End If

    End Sub


End Class
