' Lists extra-shift rows in ESTADO 'L' from Restauracion and saves single-field edits back to them
' from the grid. Button2_Click builds one filtered query from the date pickers, the SYDANIA box,
' the client code, the company boxes and the payroll or invoicing boxes, then binds the result to
' DataGridView1. On the first search it inserts four checkbox columns. Clicking one of these saves
' the neighbouring cell of the current row through CellContentClick, which logs the change in
' MODIFPETICIONES first. The client boxes, ListBox3 and ComboBox5 fill TextBox11 and the shared
' Cli from CLIENTES through CadenaConexionSYDANIA. The ListBox3 list and ComboBox5 also set the
' shared valorCentro and valorEmpresa. A search must come before any save, because the save
' handler reads cells by their position in the layout the search creates.
Imports System.Data.SqlClient

''' <summary>
''' Lists completed extra-shift records from Restauracion and saves payroll, invoicing, note and
''' price edits straight from the grid, logging each change in MODIFPETICIONES. Client lookups use
''' the second connection string, CadenaConexionSYDANIA.
''' </summary>
Public Class VerPedales
    Dim dtLimpia2 As New DataTable
    Dim PRE As Decimal
    Dim TOT As Decimal
    ''' <summary>
    ''' Holds the optional worker clause that Button2_Click adds after the fixed WHERE text of
    ''' either query. It is Object, so the concatenation relies on late binding to produce a string.
    ''' </summary>
    Dim CadenaSYDANIA As Object = ""
    ''' <summary>
    ''' The four checkbox columns are built once per form and act only as save buttons: OKN saves
    ''' Nomina, OKF saves Facturacion, OKO saves Observaciones pedal and OKP saves Precio. Their
    ''' checked state is never read.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    Dim celda2 As New DataGridViewCheckBoxColumn
    Dim celda4 As New DataGridViewCheckBoxColumn
    Dim celda3 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Stays 0 until the first search has named the columns and inserted the four checkbox columns.
    ''' Later searches skip that setup and reuse the columns already in the grid.
    ''' </summary>
    Dim primer As Integer = 0

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Cursor = Cursors.WaitCursor

        Dim condi = ""

        ' Each checked company adds its code to an OR list: ETT 1, ALD 5, GALVONOR 6, OUT 3. With
        ' none checked there is no company filter and every company is listed.
        If CheckBox2.Checked = True Then
            condi = "  EMPRESA = '1'"
        End If

        If CheckBox3.Checked = True Then
            If condi = "" Then
                condi = " EMPRESA = '5'"
            Else
                condi = condi & " or EMPRESA = '5'"
            End If
        End If

        If CheckBox4.Checked = True Then
            If condi = "" Then
                condi = " EMPRESA = '6'"
            Else
                condi = condi & " or EMPRESA = '6'"
            End If
        End If

        If CheckBox5.Checked = True Then
            If condi = "" Then
                condi = " EMPRESA = '3'"
            Else
                condi = condi & " or EMPRESA = '3'"
            End If
        End If

        ' The parentheses keep the OR list from mixing with the surrounding ANDs. For example,
        ' with CheckBox2 and CheckBox3 checked this yields " and (  EMPRESA = '1' or EMPRESA =
        ' '5')".
        If condi <> "" Then
            condi = " and (" & condi & ")"
        End If

        ' The pending filters exclude each other. CheckBox1 alone keeps rows with no payroll value
        ' and CheckBox6 alone keeps rows with no invoicing value. With both or neither checked,
        ' neither filter is applied. An empty string and NULL both count as pending.
        If CheckBox1.Checked = True And CheckBox6.Checked = False Then
            condi = condi & " AND (NOMINA = '' or NOMINA IS NULL) "
        End If


        If CheckBox6.Checked = True And CheckBox1.Checked = False Then
            condi = condi & " AND (FACTURACION = '' or FACTURACION IS NULL)"
        End If

        ' The Try has no Catch. The Finally still closes the connection and restores the cursor,
        ' and a query error is then passed on to the caller.
        Dim cn = New SqlConnection(CadenaConexionPrivavia)
        Try
        cn.Open()

        ' Clearing the selected ID makes Button5 refuse to act until a row of the new result is
        ' clicked.
        ResID = ""

        celda.Name = "OKF"
        celda.HeaderText = "OKF"
        celda.Width = 35

        celda2.Name = "OKN"
        celda2.HeaderText = "OKN"
        celda2.Width = 35

        celda3.Name = "OKO"
        celda3.HeaderText = "OKO"
        celda3.Width = 35

        celda4.Name = "OKP"
        celda4.HeaderText = "OKP"
        celda4.Width = 35

        ' Mid turns each Date into text in the current culture. Positions 1-2, 4-5 and 7-10 are
        ' read as day, month and year, so these pieces are only correct when that text is
        ' dd/MM/yyyy.
        Dim primera As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim primera2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim segunda As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim segunda2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim tercera As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim tercera2 As String = Mid(DateTimePicker2.Value, 7, 4)

        USUARIOTXT = ""
        ' The bounds are rebuilt as day/month/year text without the time part and sent to @desde
        ' and @hasta as strings. SQL Server converts them when it compares them with FECHAINICIO.
        USUARIOTXT = primera & "/" & segunda & "/" & tercera

        USUARIOTXT2 = ""
        USUARIOTXT2 = primera2 & "/" & segunda2 & "/" & tercera2

        ' The worker filter is added only when the SYDANIA box has text. @sydania is always supplied and
        ' is simply unused otherwise.
        If TextBox4.Text <> "" Then
            CadenaSYDANIA = " AND IDTRABAJADOR = @sydania"
        End If

        Dim numero As String

        ' The client query runs when either client box has text, but @cliente always comes from
        ' TextBox11. Enter in TextBox11 and a click in ListBox3 both fill that box.
        If TextBox11.Text = "" And TextBox5.Text = "" Then

            Dim cmd As SqlCommand
            ' The column order of this SELECT fixes the grid positions used by the header setup
            ' below and by CellContentClick. Adding, removing or reordering a column shifts every
            ' index after it. The other query has the same column list.
            cmd = New SqlCommand("SELECT [ID] ,[IDTRABAJADOR] ,[TRABAJADOR] ,CONVERT(varchar(10), iDCLIENTE) + ' - ' + CLIENTE AS TODOCLIENTE,CONVERT(varchar(10), 
                                    iDsubCLIENTE) + ' - ' + SUBCLIENTE AS TODOSUBCLIENTE ,fechainicio ,
                                    [CATEGORIA] , HORAENTRADA2,HORASALIDA2 ,[HORAS2], N1,N2,[OBSERVACIONES],NOMINA,FACTURACION,OBSERVACIONPEDAL,PRECIOPEDAL, proyecto
                                    
                                    FROM [PRIVAVIA].[dbo].Restauracion
                                    WHERE (FECHAINICIO >= @desde  and FECHAINICIO <= @hasta) and ESTADO = 'L'" & CadenaSYDANIA & condi, cn)
            cmd.Parameters.AddWithValue("@desde", USUARIOTXT)
            cmd.Parameters.AddWithValue("@hasta", USUARIOTXT2)
            cmd.Parameters.AddWithValue("@sydania", TextBox4.Text)
            Dim sda As SqlDataAdapter
            sda = New SqlDataAdapter(cmd)
            Dim dt As DataTable
            dt = New DataTable
            sda.Fill(dt)

            DataGridView1.DataSource = dt

        Else

            Dim cmd As SqlCommand
            cmd = New SqlCommand("SELECT [ID] ,[IDTRABAJADOR] ,[TRABAJADOR] ,CONVERT(varchar(10), iDCLIENTE) + ' - ' + CLIENTE AS TODOCLIENTE,CONVERT(varchar(10), 
                                    iDsubCLIENTE) + ' - ' + SUBCLIENTE AS TODOSUBCLIENTE ,fechainicio ,
                                    [CATEGORIA] , HORAENTRADA2,HORASALIDA2 ,[HORAS2], N1,N2,[OBSERVACIONES],NOMINA,FACTURACION,OBSERVACIONPEDAL,PRECIOPEDAL, proyecto
                                    
                                    FROM [PRIVAVIA].[dbo].Restauracion
                                    WHERE (FECHAINICIO >= @desde  and FECHAINICIO <= @hasta) AND IDCLIENTE = @cliente and ESTADO = 'L'" & CadenaSYDANIA & condi, cn)
            cmd.Parameters.AddWithValue("@desde", USUARIOTXT)
            cmd.Parameters.AddWithValue("@hasta", USUARIOTXT2)
            cmd.Parameters.AddWithValue("@cliente", TextBox11.Text)
            cmd.Parameters.AddWithValue("@sydania", TextBox4.Text)
            Dim sda As SqlDataAdapter
            sda = New SqlDataAdapter(cmd)
            Dim dt As DataTable
            dt = New DataTable
            sda.Fill(dt)

            DataGridView1.DataSource = dt

        End If


        With DataGridView1
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightSkyBlue
        End With

        ' Each Insert pushes the bound columns after it one place to the right, and the indices
        ' that follow already count that shift. For example, FACTURACION is the 15th selected
        ' column, at data index 14, and ends up at grid index 15 once OKN sits at 14.
        If primer = 0 Then

            DataGridView1.Columns.Item(0).HeaderText = "ID"
            DataGridView1.Columns.Item(0).Width = 40
            DataGridView1.Columns.Item(1).HeaderText = "SYDANIA"
            DataGridView1.Columns.Item(1).Width = 45
            DataGridView1.Columns.Item(2).HeaderText = "Trabajador"
            DataGridView1.Columns.Item(2).Width = 200
            DataGridView1.Columns.Item(3).HeaderText = "CLiente"
            DataGridView1.Columns.Item(3).Width = 150
            DataGridView1.Columns.Item(4).HeaderText = "Subcliente"
            DataGridView1.Columns.Item(4).Width = 150
            DataGridView1.Columns.Item(5).HeaderText = "fecha"
            DataGridView1.Columns.Item(5).Width = 75
            DataGridView1.Columns.Item(6).HeaderText = "Categoria"
            DataGridView1.Columns.Item(6).Width = 100
            DataGridView1.Columns.Item(7).HeaderText = "ENT"
            DataGridView1.Columns.Item(7).Width = 45
            DataGridView1.Columns.Item(8).HeaderText = "SAL"
            DataGridView1.Columns.Item(8).Width = 45
            DataGridView1.Columns.Item(9).HeaderText = "Horas"
            DataGridView1.Columns.Item(9).Width = 40
            DataGridView1.Columns.Item(10).HeaderText = "N14"
            DataGridView1.Columns.Item(10).Width = 40
            DataGridView1.Columns.Item(11).HeaderText = "N3"
            DataGridView1.Columns.Item(11).Width = 40
            DataGridView1.Columns.Item(12).HeaderText = "Observaciones"
            DataGridView1.Columns.Item(12).Width = 150
            DataGridView1.Columns.Item(13).HeaderText = "Nomina"
            DataGridView1.Columns.Item(13).Width = 60
            DataGridView1.Columns.Insert(14, celda2)
            DataGridView1.Columns.Item(15).HeaderText = "Facturacion"
            DataGridView1.Columns.Item(15).Width = 100
            DataGridView1.Columns.Insert(16, celda)
            DataGridView1.Columns.Item(17).HeaderText = "Observaciones pedal"
            DataGridView1.Columns.Item(17).Width = 150
            DataGridView1.Columns.Insert(18, celda3)
            DataGridView1.Columns.Item(19).HeaderText = "Precio"
            DataGridView1.Columns.Item(19).Width = 50
            DataGridView1.Columns.Insert(20, celda4)
            DataGridView1.Columns.Item(21).HeaderText = "Proyecto"
            DataGridView1.Columns.Item(21).Width = 60
            primer = 1
        End If

        ' The filter is reset so that a search after clearing the SYDANIA box no longer filters by the
        ' previous worker.
        CadenaSYDANIA = ""
        numero = Me.DataGridView1.Rows.Count.ToString
        Finally
            cn.Close()

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim primera As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim primera2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim segunda As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim segunda2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim tercera As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim tercera2 As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim cad As String

        ' Reordering the pieces as year, month, day makes a plain string comparison follow the
        ' calendar. In day-first order, day 31 of January would sort after day 01 of February.
        cad = tercera + segunda + primera
        Dim cad2 As String
        cad2 = tercera2 + segunda2 + primera2
        ' When the end falls before the start, the start is moved back to the end's day, and the
        ' time is dropped by the CDate of day/month/year text. The other picker's handler then
        ' finds the two days equal and changes nothing more, so the two handlers do not keep
        ' triggering each other.
        If cad2 < cad Then
            cad2 = primera2 + "/" + segunda2 + "/" + tercera2
            DateTimePicker1.Value = CDate(cad2)
        End If

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim primera As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim primera2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim segunda As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim segunda2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim tercera As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim tercera2 As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim cad As String

        cad = tercera + segunda + primera
        Dim cad2 As String
        cad2 = tercera2 + segunda2 + primera2

        ' This mirrors the end picker's rule: a start later than the end pushes the end forward to
        ' the start's day.
        If cad > cad2 Then
            cad = primera + "/" + segunda + "/" + tercera
            DateTimePicker2.Value = CDate(cad)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick

    End Sub

    ''' <summary>
    ''' RESFACTURA and RESNOMINA hold the trimmed Facturacion and Nomina text read from the clicked
    ''' row. They become the new column values in the matching UPDATE.
    ''' </summary>
    Private RESFACTURA As Object

    Private RESNOMINA As Object

    ''' <summary>
    ''' Runs on a click in the content of any cell. It always reloads the shared row fields and
    ''' labels from the current row, but it writes to the database only when the clicked column is
    ''' one of the four checkbox columns. Each such click logs one change and then saves the value
    ''' of the data cell just left of that checkbox.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim sumo = 0
        Dim sumo2 = 0
        Dim sumo3 = 0
        Dim sumo4 = 0
        ' If the first cell does not hold a value between "0" and "99999990", the checkbox columns
        ' are taken to sit at indices 0-3, ahead of the data. Each offset is 4 minus the number of
        ' checkboxes placed before that data column in the first layout. For example, NOMINA moves
        ' from 13 to 17, FACTURACION from 15 to 18 (offset 3), OBSERVACIONPEDAL from 17 to 19 and
        ' PRECIOPEDAL from 19 to 20.
        If Not (DataGridView1.CurrentRow.Cells(0 + sumo).Value > "0" And DataGridView1.CurrentRow.Cells(0 + sumo).Value < "99999990") Then
            sumo = 4
            sumo4 = 3
            sumo2 = 1
            sumo3 = 2
        End If

        ' ResID and ResTrabajador are shared fields. They stay set after this handler returns, and
        ' Button5 checks ResID before it opens its confirmation form.
        ResID = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(0 + sumo).Value))
        ResTrabajador = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(2 + sumo).Value))


        RESNOMINA = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(13 + sumo).Value))
        RESFACTURA = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(15 + sumo4).Value))
        Resobservaciones = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(17 + sumo3).Value))

        Label6.Text = ResTrabajador
        Label12.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(2 + sumo).Value))

        Resfechaini = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(5 + sumo).Value))
        ' CDbl parses the price in the current culture. A blank or non-numeric cell throws and
        ' falls back to 0, so a cleared price is saved as 0.
        Dim PRE2 As Double
        Try
            PRE2 = CDbl(Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(19 + sumo2).Value)))
        Catch ex As Exception
            PRE2 = 0
        End Try
        ' The Nomina save is tied to OKN: grid index 14 in the first layout, or 0 when the
        ' checkbox columns lead.
        If (sumo = 0 And e.ColumnIndex = 14) Or (sumo = 4 And e.ColumnIndex = 0) Then
            'NOMINA
            Dim cn = New SqlConnection(CadenaConexionPrivavia)
            Try
                cn.Open()

                If cn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim cmd As SqlCommand

                ' Each change is first logged in MODIFPETICIONES under the current maximum number
                ' plus one. An empty table counts as 0.
                cmd = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cn)

                Dim sdc As SqlDataAdapter
                sdc = New SqlDataAdapter(cmd)
                Dim dtt5 As DataTable
                dtt5 = New DataTable

                sdc.Fill(dtt5)

                Dim NUM As Integer = CInt(Convert.ToString(dtt5.Rows(0).Item("IDMODIFICACION")))
                NUM = NUM + 1


                Dim cmd2 As SqlCommand
                ' The log row goes in before the UPDATE, and the two run without a transaction. If
                ' the UPDATE then fails, the log entry remains and only the error message shows
                ' the failure.
                cmd2 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@num, @id, @usuario, @fecha, 'NOMINA PEDAL')", cn)
                cmd2.Parameters.AddWithValue("@num", CStr(NUM))
                cmd2.Parameters.AddWithValue("@id", ResID & "")
                cmd2.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
                ' FECHAMOD receives the current time as text in the current culture's format, not
                ' as a typed date parameter.
                cmd2.Parameters.AddWithValue("@fecha", CStr(Date.Now()))
                Dim sda2 As SqlDataAdapter
                ' Fill on a DataAdapter is used here to execute the INSERT. The statement returns
                ' no rows, so dtt4 stays empty.
                sda2 = New SqlDataAdapter(cmd2)
                Dim dtt4 As DataTable
                dtt4 = New DataTable

                sda2.Fill(dtt4)

                Dim cmd1 As SqlCommand

                cmd1 = New SqlCommand("update RESTAURACION
                                    set NOMINA = @valor
                                    from RESTAURACION
                                    where ID = @id", cn)
                ' The value is the trimmed cell text, so an emptied Nomina cell writes an empty
                ' string rather than NULL. The pending filter in Button2_Click treats that as
                ' pending again.
                cmd1.Parameters.AddWithValue("@valor", Trim(RESNOMINA))
                cmd1.Parameters.AddWithValue("@id", ResID & "")
                Dim sda1 As SqlDataAdapter
                sda1 = New SqlDataAdapter(cmd1)
                Dim dtt1 As DataTable
                dtt1 = New DataTable

                sda1.Fill(dtt1)

                cn.Close()
            Catch ex As Exception
                cn.Close()
                MsgBox("NO SE HA PODIDO MODIFICAR LA NOMINA DEL PEDAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        End If


        ' The Facturacion save is tied to OKF: grid index 16 in the first layout, or 1 when the
        ' checkbox columns lead.
        If (sumo = 0 And e.ColumnIndex = 16) Or (sumo = 4 And e.ColumnIndex = 1) Then
            'FACTURACION
            Dim cn = New SqlConnection(CadenaConexionPrivavia)
            Try
                cn.Open()

                If cn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim cmd As SqlCommand

                cmd = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cn)

                Dim sdc As SqlDataAdapter
                sdc = New SqlDataAdapter(cmd)
                Dim dtt5 As DataTable
                dtt5 = New DataTable

                sdc.Fill(dtt5)

                Dim NUM As Integer = CInt(Convert.ToString(dtt5.Rows(0).Item("IDMODIFICACION")))
                NUM = NUM + 1


                Dim cmd2 As SqlCommand
                cmd2 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@num, @id, @usuario, @fecha, 'FACTURA PEDAL')", cn)
                cmd2.Parameters.AddWithValue("@num", CStr(NUM))
                cmd2.Parameters.AddWithValue("@id", ResID & "")
                cmd2.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
                cmd2.Parameters.AddWithValue("@fecha", CStr(Date.Now()))
                Dim sda2 As SqlDataAdapter
                sda2 = New SqlDataAdapter(cmd2)
                Dim dtt4 As DataTable
                dtt4 = New DataTable

                sda2.Fill(dtt4)

                Dim cmd1 As SqlCommand

                cmd1 = New SqlCommand("update RESTAURACION
                                    set FACTURACION = @valor
                                    from RESTAURACION
                                    where ID = @id", cn)
                cmd1.Parameters.AddWithValue("@valor", Trim(RESFACTURA))
                cmd1.Parameters.AddWithValue("@id", ResID & "")
                Dim sda1 As SqlDataAdapter
                sda1 = New SqlDataAdapter(cmd1)
                Dim dtt1 As DataTable
                dtt1 = New DataTable

                sda1.Fill(dtt1)

                cn.Close()
            Catch ex As Exception
                cn.Close()
                MsgBox("NO SE HA PODIDO MODIFICAR LA FACTURACION DEL PEDAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If

        ' The Observaciones pedal save is tied to OKO: grid index 18 in the first layout, or 2
        ' when the checkbox columns lead. It writes Resobservaciones, which is read from the cell
        ' just left of OKO.
        If (sumo = 0 And e.ColumnIndex = 18) Or (sumo = 4 And e.ColumnIndex = 2) Then
            'observaciones
            Dim cn = New SqlConnection(CadenaConexionPrivavia)
            Try
                cn.Open()

                If cn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim cmd As SqlCommand

                cmd = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cn)

                Dim sdc As SqlDataAdapter
                sdc = New SqlDataAdapter(cmd)
                Dim dtt5 As DataTable
                dtt5 = New DataTable

                sdc.Fill(dtt5)

                Dim NUM As Integer = CInt(Convert.ToString(dtt5.Rows(0).Item("IDMODIFICACION")))
                NUM = NUM + 1


                Dim cmd2 As SqlCommand
                cmd2 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@num, @id, @usuario, @fecha, 'OBSERVACION PEDAL')", cn)
                cmd2.Parameters.AddWithValue("@num", CStr(NUM))
                cmd2.Parameters.AddWithValue("@id", ResID & "")
                cmd2.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
                cmd2.Parameters.AddWithValue("@fecha", CStr(Date.Now()))
                Dim sda2 As SqlDataAdapter
                sda2 = New SqlDataAdapter(cmd2)
                Dim dtt4 As DataTable
                dtt4 = New DataTable

                sda2.Fill(dtt4)

                Dim cmd1 As SqlCommand

                cmd1 = New SqlCommand("update RESTAURACION
                                    set OBSERVACIONPEDAL = @valor
                                    from RESTAURACION
                                    where ID = @id", cn)
                cmd1.Parameters.AddWithValue("@valor", Trim(Resobservaciones))
                cmd1.Parameters.AddWithValue("@id", ResID & "")
                Dim sda1 As SqlDataAdapter
                sda1 = New SqlDataAdapter(cmd1)
                Dim dtt1 As DataTable
                dtt1 = New DataTable

                sda1.Fill(dtt1)

                cn.Close()
            Catch ex As Exception
                cn.Close()
                MsgBox("NO SE HA PODIDO MODIFICAR LA OBSERVACION DEL PEDAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If

        ' The price save is tied to OKP: grid index 20 in the first layout, or 3 when the checkbox
        ' columns lead. The value written is PRE2 as parsed above, so an empty or invalid price is
        ' written as 0.
        If (sumo = 0 And e.ColumnIndex = 20) Or (sumo = 4 And e.ColumnIndex = 3) Then
            'precio PEDAL
            Dim cn = New SqlConnection(CadenaConexionPrivavia)
            Try
                cn.Open()

                If cn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim cmd As SqlCommand

                cmd = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cn)

                Dim sdc As SqlDataAdapter
                sdc = New SqlDataAdapter(cmd)
                Dim dtt5 As DataTable
                dtt5 = New DataTable

                sdc.Fill(dtt5)

                Dim NUM As Integer = CInt(Convert.ToString(dtt5.Rows(0).Item("IDMODIFICACION")))
                NUM = NUM + 1


                Dim cmd2 As SqlCommand
                cmd2 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@num, @id, @usuario, @fecha, 'PRECIO PEDAL')", cn)
                cmd2.Parameters.AddWithValue("@num", CStr(NUM))
                cmd2.Parameters.AddWithValue("@id", ResID & "")
                cmd2.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
                cmd2.Parameters.AddWithValue("@fecha", CStr(Date.Now()))
                Dim sda2 As SqlDataAdapter
                sda2 = New SqlDataAdapter(cmd2)
                Dim dtt4 As DataTable
                dtt4 = New DataTable

                sda2.Fill(dtt4)



                Dim cmd1 As SqlCommand

                cmd1 = New SqlCommand("update RESTAURACION
                                    set PRECIOPEDAL = @param1
                                    from RESTAURACION
                                    where ID = @id", cn)
                cmd1.Parameters.AddWithValue("@id", ResID & "")
                Dim sda1 As SqlDataAdapter
                sda1 = New SqlDataAdapter(cmd1)

                Dim dtt1 As DataTable
                dtt1 = New DataTable
                ' @param1 is added after the adapter is created but before Fill. Parameters are
                ' read only when the command runs, so this order still works, and PRECIOPEDAL
                ' receives a Double rather than text.
                cmd1.Parameters.AddWithValue("@param1", PRE2)

                sda1.Fill(dtt1)

                cn.Close()
            Catch ex As Exception
                cn.Close()
                MsgBox("NO SE HA PODIDO MODIFICAR EL PRECIO DEL PEDAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If

        sumo = 0
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter is swallowed and focus moves to the search button, so a second Enter runs the search.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = Button2
        End If
    End Sub

    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = Button2
        End If
    End Sub

    ''' <summary>
    ''' After a Yes answer, ESTADO of the selected row is set to NULL. The search only lists ESTADO
    ''' 'L', so the row drops out of the next search. The prompt shows the shared IDPEDAL and the
    ''' last clicked worker, and the UPDATE uses ResID.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Dim pregunta As Object

        pregunta = "Estas seguro de eliminar el pedal nº " & IDPEDAL & " de " & ResTrabajador & ""

        Dim Msg As MsgBoxResult

        Msg = MsgBox(pregunta, MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then

            Me.Cursor = Cursors.WaitCursor

            Dim cn = New SqlConnection(CadenaConexionPrivavia)

            cn.Open()

            Dim cmd As SqlCommand

            cmd = New SqlCommand("update restauracion
                                    set estado = NULL
                                    from restauracion
                                    where id = @id", cn)
            cmd.Parameters.AddWithValue("@id", ResID & "")
            Dim sda As SqlDataAdapter
            sda = New SqlDataAdapter(cmd)
            Dim dtt As DataTable
            dtt = New DataTable

            sda.Fill(dtt)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MsgBox("Elimina la peticion de los pedales y lo vuelve a poner listo para asiganarle un CPD y contrato", MsgBoxStyle.Information)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' ResID is emptied by every search and set only by a grid click, so this check forces a
        ' row to be chosen from the current result.
        If ResID = "" Then
            MsgBox("Selecciona primero un pedal")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        My.Forms.ConfirmaClave.Show()

    End Sub

    ''' <summary>
    ''' Sets the shared valorCentro and valorEmpresa used by every client lookup. Any other item
    ''' leaves the previous values. Each lookup repeats this mapping before its query, so it uses
    ''' the combo as it stands at that moment.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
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
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged


        ' The name search starts at three characters. For example, "ab" runs no query and "abc"
        ' does. ListBox3 is shown and the form is kept on top while the matches are listed.
        If Len(TextBox5.Text) > 2 Then

            ListBox3.Visible = True
            Me.TopMost = True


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

            Dim cn = New SqlConnection(CadenaConexionSYDANIA)
            Try
            cn.Open()

            If cn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim cmd1 As SqlCommand

            ' Only unblocked clients of the chosen company and centre match, and the typed text
            ' may appear anywhere in the name. ListBox3 shows CLNOMBRE and returns CLCODIGO as its
            ' SelectedValue.
            cmd1 = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresa & "' AND CLCENTRO = '" & valorCentro & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", cn)
            cmd1.Parameters.AddWithValue("@nombre", TextBox5.Text)
            Dim dTable As DataTable
            Dim dAdapter1 As SqlDataAdapter

            dTable = New DataTable
            dAdapter1 = New SqlDataAdapter(cmd1)
            dAdapter1.Fill(dTable)

            With ListBox3
                .DataSource = dTable
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Finally
            Me.Cursor = Cursors.Default

            cn.Close()
            End Try

        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' With an empty code box, Enter moves on to the name box. Otherwise the code must match
    ''' exactly one unblocked client of the chosen company and centre.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = Chr(13) Then

            If TextBox11.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox5
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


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

            Dim cn = New SqlConnection(CadenaConexionSYDANIA)

            cn.Open()

            If cn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If


            Try
                Dim cmd1 As SqlCommand

                cmd1 = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresa & "' AND CLCENTRO = '" & valorCentro & "' 
                                    AND CLCODIGO = @codigo", cn)
                cmd1.Parameters.AddWithValue("@codigo", TextBox11.Text)
                Dim dTable As DataTable
                Dim dAdapter1 As SqlDataAdapter

                dTable = New DataTable
                dAdapter1 = New SqlDataAdapter(cmd1)
                dAdapter1.Fill(dTable)

                ' Rows(0) throws when no client matches, and the Catch reports a blocked or
                ' unknown client. Setting TextBox5 here fires TextBox5_TextChanged, which lists
                ' the name matches in ListBox3, and focus then moves to that list.
                TextBox5.Text = Convert.ToString(dTable.Rows(0).Item("CLNOMBRE"))
                Cli = Convert.ToString(dTable.Rows(0).Item("CLCODIGO"))
            Catch ex As Exception
                cn.Close()
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Me.Cursor = Cursors.Default

            cn.Close()

            e.Handled = True
            Me.ActiveControl = ListBox3
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Emptying both boxes removes the client condition from the next search. The TextChanged
    ''' handler runs no query for an empty name.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TextBox11.Text = ""
        TextBox5.Text = ""
    End Sub

    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is the CLCODIGO of the clicked item. It is looked up again with the same
        ' company, centre and unblocked rules before the boxes are filled, and if it no longer
        ' matches the handler leaves without changing them.
        Cli = CStr(ListBox3.SelectedValue)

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

        Dim cn = New SqlConnection(CadenaConexionSYDANIA)

        cn.Open()

        If cn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim cmd1 As SqlCommand

        cmd1 = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresa & "' AND CLCENTRO = '" & valorCentro & "' 
                                    AND CLCODIGO  = @codigo", cn)
        cmd1.Parameters.AddWithValue("@codigo", Cli & "")
        Dim sdp As SqlDataAdapter
        sdp = New SqlDataAdapter(cmd1)
        Dim dtt2 As DataTable
        dtt2 = New DataTable

        sdp.Fill(dtt2)
        If dtt2.Rows.Count = 0 Then
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        TextBox5.Text = Convert.ToString(dtt2.Rows(0).Item("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dtt2.Rows(0).Item("CLCODIGO"))

        ' Setting TextBox5 above fires TextBox5_TextChanged, which shows ListBox3 again. Hiding
        ' the list here, after the text is set, keeps it closed once a client is chosen.
        ListBox3.Visible = False

        Me.Cursor = Cursors.Default

        cn.Close()

    End Sub
End Class
