''' <summary>
''' Lists AGENDA records from the SQL Server database in DataGridView1, with four check boxes
''' picking the view: open appointments for Andres, open ones for Administracion with an INEM
''' column, undelivered advances, and open appointments of type "Otro concepto". In the advance
''' view, four company buttons narrow the list to one company's advances dated in the current month.
''' Every loading handler follows the same path: open a new connection from CadenaConexionPrivavia,
''' fill a new DataTable, bind it, relabel and resize the columns by position, in some views
''' recolour the rows, and close the connection. Double-clicking a cell copies values from the
''' current row into shared variables and then shows DatosCita, so every SELECT list and the
''' positions read in that handler must stay in step. VerTodos is the only field, and each
''' company-button click rebuilds it from CheckBox5.
''' </summary>
Public Class VerCitas

    ''' <summary>
    ''' Holds the ANTICIPOENTREGADO part of the WHERE clause for the company buttons and is rebuilt
    ''' on every click.
    ''' </summary>
    Dim VerTodos
    Private Sub Button8_Click(sender As Object, e As EventArgs)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens on the Andres view; the month start is computed once into the shared visor.
    ''' </summary>
    Private Sub VerCitas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Mid on Date.Now turns the date into text using the current culture, so these positions
        ' only line up with a dd/MM/yyyy short date: characters 4-5 are the month and 7-10 the
        ' year.
        Dim dtmMes As String = Mid(Date.Now, 4, 2)
        Dim dtmAno As String = Mid(Date.Now, 7, 4)
        ' Year, month and "01" join into eight characters, yyyyMM01, the first day of the current
        ' month; with month "03" the value ends in "0301".
        visor = dtmAno + dtmMes + "01"

        ' The form opens on the Andres view, so the four company buttons and the print button
        ' start hidden; CheckBox3_Click is the only place in this form that makes them visible.
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button6.Visible = False

        ' The wait cursor covers opening the connection; it is reset once the connection is open
        ' and again at the end.
        Me.Cursor = Cursors.WaitCursor
        ' Setting Checked in code raises CheckedChanged, not Click, so CheckBox1_Click does not
        ' run here and the load repeats its query. For the same reason, clearing the other boxes
        ' inside each Click handler does not reload the grid again.
        CheckBox1.Checked = True
        ' Each loading handler declares its own connection, adapter, table and command locally, so
        ' no query object is shared between handlers or kept after the method returns.
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridViewCitas As SqlClient.SqlDataAdapter
        Dim TablaCitas As DataTable
        Dim CmdCitas As SqlClient.SqlCommand
        ' The connection string is read from CadenaConexionPrivavia each time a view loads, so a
        ' change to it takes effect on the next view switch.
        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ' If the server cannot be reached, SqlConnection.Open throws, and the handler stops here
        ' with the wait cursor still showing.
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Only open appointments (citacerrada = 'N') for Andres, earliest date first.
        CmdCitas = New SqlClient.SqlCommand("SELECT FECHACITA,codigotti, TRABAJADOR, PARAQUIEN, PAPELESPAROBSERVA, OBSERVACIONES, TELEFONO, EMPRESA, IDAGENDA FROM AGENDA where citacerrada = 'N'
                                    and PARAQUIEN = 'Andres' order by FECHACITA", ConectarPrivavia)
        ' The adapter is given only the command. Because the connection is already open, Fill
        ' leaves it open afterwards, which is why every handler closes it explicitly.
        DataGridViewCitas = New SqlClient.SqlDataAdapter(CmdCitas)
        TablaCitas = New DataTable()
        ' Fill creates one DataTable column per SELECT item, in the order written, and loads every
        ' matching row. An empty result still yields the nine columns, so the header code below
        ' still finds its columns when no appointment matches.
        DataGridViewCitas.Fill(TablaCitas)
        ' Binding generates the grid columns from the DataTable in the same order, so Columns(0)
        ' is FECHACITA and Columns(8) is IDAGENDA; every index used below depends on that order.
        DataGridView1.DataSource = TablaCitas
        ' Headers and widths are set after every bind because a new DataSource regenerates the
        ' columns with the database names and default widths.
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        ' Column 1 holds codigotti, shown under the SYDANIA heading; the double-click handler
        ' copies the same cell into CodigoSYDANIA for advance rows.
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Tipo"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Telefono"
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Empresa"
        DataGridView1.Columns(7).Width = 70
        DataGridView1.Columns(8).HeaderText = "ID"
        DataGridView1.Columns(8).Width = 40
        ' Once filled, the DataTable holds the rows by itself, so the connection can close before
        ' the user works with the grid.
        ConectarPrivavia.Close()
        ' The cursor is reset a second time so that it returns to normal even when the connection
        ' check above took the message-box branch.
        Me.Cursor = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Each view box clears the other three and reloads the grid, so the four boxes act as a single
    ''' choice.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        ' Switching away from the advance view hides its company and print buttons, so they appear
        ' only while CheckBox3 is the chosen view.
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button6.Visible = False

        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridViewCitas As SqlClient.SqlDataAdapter
        Dim TablaCitas As DataTable
        Dim CmdCitas As SqlClient.SqlCommand
        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' This query text is a copy of the one in VerCitas_Load, so a change to the Andres filter
        ' or column list has to be made in both places.
        CmdCitas = New SqlClient.SqlCommand("SELECT FECHACITA,codigotti, TRABAJADOR, PARAQUIEN, PAPELESPAROBSERVA, OBSERVACIONES, TELEFONO, EMPRESA, IDAGENDA FROM AGENDA where citacerrada = 'N'
                                    and PARAQUIEN = 'Andres' order by FECHACITA", ConectarPrivavia)
        DataGridViewCitas = New SqlClient.SqlDataAdapter(CmdCitas)
        TablaCitas = New DataTable()
        DataGridViewCitas.Fill(TablaCitas)
        ' Assigning the new table replaces the columns, headers and cell colours of whichever view
        ' was shown before.
        DataGridView1.DataSource = TablaCitas
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Tipo"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Telefono"
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Empresa"
        DataGridView1.Columns(7).Width = 70
        DataGridView1.Columns(8).HeaderText = "ID"
        DataGridView1.Columns(8).Width = 40

        ConectarPrivavia.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads the Administracion view and then changes the bound rows, so the grid can show less
    ''' INEM data than the database holds.
    ''' </summary>
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button6.Visible = False

        CheckBox1.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView2 As SqlClient.SqlDataAdapter
        Dim Tabla2 As DataTable
        Dim Cmd2 As SqlClient.SqlCommand
        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Same columns as the Andres view plus INEM at index 9, for Administracion.
        Cmd2 = New SqlClient.SqlCommand("SELECT FECHACITA,codigotti, TRABAJADOR, PARAQUIEN, PAPELESPAROBSERVA, OBSERVACIONES, TELEFONO, EMPRESA, IDAGENDA,INEM FROM AGENDA where citacerrada = 'N'
                                    and PARAQUIEN = 'Administracion' order by FECHACITA", ConectarPrivavia)
        ' DataGridView2 and Tabla2 are a local adapter and table, not a second grid. The only grid
        ' filled here is DataGridView1.
        DataGridView2 = New SqlClient.SqlDataAdapter(Cmd2)
        Tabla2 = New DataTable()
        DataGridView2.Fill(Tabla2)
        DataGridView1.DataSource = Tabla2
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Tipo"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Telefono"
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Empresa"
        DataGridView1.Columns(7).Width = 70
        DataGridView1.Columns(8).HeaderText = "ID"
        DataGridView1.Columns(8).Width = 40
        ' INEM is read by name in the loop below, so its position matters only for this header and
        ' width.
        DataGridView1.Columns(9).HeaderText = "INEM"
        DataGridView1.Columns(9).Width = 40
        ' The connection closes before the INEM loop because the loop touches only the bound
        ' in-memory rows.
        ConectarPrivavia.Close()

        ' Must run after binding, because the rows exist only once DataSource is set.
        For Each fila As DataGridViewRow In DataGridView1.Rows

            ' Only the first-time company certificate keeps its INEM value; for every other type
            ' the cell is cleared. The change lands in the in-memory DataTable only, since nothing
            ' here writes back to the database, and the grid's ReadOnly setting does not block
            ' changes made from code.
            If Trim(fila.Cells("PAPELESPAROBSERVA").Value) <> "Papeles paro - Certificado de empresa 1ª vez" Then
                ' The comparison uses the whole trimmed text. Surrounding spaces are ignored, but
                ' any other difference in the type text, even one that begins with this wording,
                ' means the INEM cell is set to an empty string.
                fila.Cells("INEM").Value = ""
            End If

        Next fila

    End Sub


    ''' <summary>
    ''' In the advance view, the query ignores CheckBox5 and always asks for ANTICIPOENTREGADO =
    ''' 'N'. Delivered advances can therefore only be listed through the company buttons with
    ''' CheckBox5 ticked.
    ''' </summary>
    Private Sub CheckBox3_Click(sender As Object, e As EventArgs) Handles CheckBox3.Click

        ' The company and print buttons are offered only in the advance view; every other view
        ' hides them.
        Button1.Visible = True
        Button2.Visible = True
        Button3.Visible = True
        Button4.Visible = True
        Button6.Visible = True
        ' CheckBox3 stays ticked here. The company buttons later clear the same three boxes and
        ' leave this one alone, so the advance view stays marked while a company filter is shown.
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox4.Checked = False
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView3 As SqlClient.SqlDataAdapter
        Dim Tabla3 As DataTable
        Dim Cmd3 As SqlClient.SqlCommand
        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' The advance view filters on ANTICIPOENTREGADO rather than citacerrada, across all
        ' companies and all dates.
        Cmd3 = New SqlClient.SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, PARAQUIEN, ANTICIPOCANTIDAD, OBSERVACIONES,ANTICIPOACEPTADO, ANTICIPORECHAZADO, TELEFONO, EMPRESA, IDAGENDA  
                                    FROM AGENDA where ANTICIPOENTREGADO = 'N' and PAPELESPAROBSERVA = 'Anticipo' order by FECHACITA", ConectarPrivavia)
        DataGridView3 = New SqlClient.SqlDataAdapter(Cmd3)
        Tabla3 = New DataTable()
        DataGridView3.Fill(Tabla3)
        DataGridView1.DataSource = Tabla3
        ' This layout has eleven columns, so most indices from 4 on mean something else than in
        ' the Andres view: 4 is ANTICIPOCANTIDAD, 6 and 7 are the accepted and rejected flags, 8
        ' is TELEFONO and 10 is IDAGENDA.
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).HeaderText = "Cantidad"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Acep."
        DataGridView1.Columns(6).Width = 40
        DataGridView1.Columns(7).HeaderText = "Rechz"
        DataGridView1.Columns(7).Width = 40
        DataGridView1.Columns(8).HeaderText = "Telefono"
        DataGridView1.Columns(8).Width = 50
        DataGridView1.Columns(9).HeaderText = "Empresa"
        DataGridView1.Columns(9).Width = 70
        DataGridView1.Columns(10).HeaderText = "ID"
        DataGridView1.Columns(10).Width = 40

        For Each fila As DataGridViewRow In DataGridView1.Rows

            ' Colours are applied only after binding, because setting DataSource creates new rows
            ' and drops earlier cell styles. Only the worker, amount and department cells are
            ' coloured.
            If Convert.ToString(fila.Cells("ANTICIPOACEPTADO").Value) = "S" Then
                ' Convert.ToString turns a NULL flag into an empty string. A row whose
                ' ANTICIPOACEPTADO is NULL or 'N' keeps the default colour, and only 'S' turns
                ' these three cells YellowGreen.
                fila.Cells("TRABAJADOR").Style.BackColor = Color.YellowGreen
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.YellowGreen
                fila.Cells("PARAQUIEN").Style.BackColor = Color.YellowGreen

            End If


            ' This test runs after the accepted one, so a row marked "S" in both ends up red.
            If Convert.ToString(fila.Cells("ANTICIPORECHAZADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.Red
                fila.Cells("PARAQUIEN").Style.BackColor = Color.Red
            End If

        Next fila

        ConectarPrivavia.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Unlike the Andres and Administracion views, this view filters on the appointment type rather
    ''' than on PARAQUIEN, so open rows for any recipient appear.
    ''' </summary>
    Private Sub CheckBox4_Click(sender As Object, e As EventArgs) Handles CheckBox4.Click
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button6.Visible = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox1.Checked = False
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView4 As SqlClient.SqlDataAdapter
        Dim Tabla4 As DataTable
        Dim Cmd4 As SqlClient.SqlCommand
        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Open appointments of type "Otro concepto". There is no type column, so every column
        ' after index 3 moves down one place compared with the Andres view.
        Cmd4 = New SqlClient.SqlCommand("SELECT FECHACITA,codigotti, TRABAJADOR, PARAQUIEN, OBSERVACIONES, TELEFONO, EMPRESA, IDAGENDA FROM AGENDA where citacerrada = 'N'
                                    and PAPELESPAROBSERVA = 'Otro concepto' order by FECHACITA", ConectarPrivavia)
        DataGridView4 = New SqlClient.SqlDataAdapter(Cmd4)
        Tabla4 = New DataTable()
        DataGridView4.Fill(Tabla4)
        ' With only eight columns, index 8 does not exist here, and the header code stops at 7. A
        ' header block copied from another view that touches Columns(8) or higher would throw
        ' ArgumentOutOfRangeException.
        DataGridView1.DataSource = Tabla4
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Observaciones"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Telefono"
        DataGridView1.Columns(5).Width = 50
        DataGridView1.Columns(6).HeaderText = "Empresa"
        DataGridView1.Columns(6).Width = 70
        DataGridView1.Columns(7).HeaderText = "ID"
        DataGridView1.Columns(7).Width = 40
        ConectarPrivavia.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' The handler fires when the content of a cell is double-clicked. It reads CurrentRow, not
    ''' e.RowIndex, relying on the first click of the double-click having already made the clicked
    ''' row current.
    ''' </summary>
    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick
        ' Cells are read by position, and the positions depend on which query filled the grid. In
        ' the advance views index 3 is PARAQUIEN and IDAGENDA sits at index 10; the other views
        ' read IDAGENDA by name, since "Otro concepto" has only eight columns. Any change to a
        ' SELECT list must be mirrored here.
        NumSS = Convert.ToString(DataGridView1.CurrentRow.Cells(3).Value)
        ' The branch depends only on the trimmed text at index 3. A row whose value there is
        ' anything else, for example "Andres" or "Administracion", takes the Else path, and
        ' CodigoSYDANIA, TTIALD, TTIETT and USUARIOTXT then keep whatever an earlier double-click
        ' left in them.
        If Trim(NumSS) = "Anticipo" Then
            ' In an advance row these reads take codigotti (1), ANTICIPOCANTIDAD (4),
            ' ANTICIPOACEPTADO (6), ANTICIPORECHAZADO (7) and IDAGENDA (10).
            CodigoSYDANIA = Convert.ToString(DataGridView1.CurrentRow.Cells(1).Value)
            TTIALD = Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value)
            TTIETT = Convert.ToString(DataGridView1.CurrentRow.Cells(6).Value)
            USUARIOTXT = Convert.ToString(DataGridView1.CurrentRow.Cells(7).Value)
            ' Convert.ToString gives an empty string for a NULL or missing cell, and CInt of an
            ' empty string throws InvalidCastException. An ID cell holding "57" becomes the
            ' integer 57.
            IDAgendaCitas = CInt(Convert.ToString(DataGridView1.CurrentRow.Cells(10).Value))
        Else
            ' Reading by name finds IDAGENDA in every layout, because all the SELECT lists in this
            ' form include it.
            IDAgendaCitas = CInt(Convert.ToString(DataGridView1.CurrentRow.Cells("IDAGENDA").Value))
        End If
        ' These are read whatever the view, so their meaning shifts: index 5 is OBSERVACIONES in
        ' most views but TELEFONO in "Otros casos", and index 4 is ANTICIPOCANTIDAD in the advance
        ' views but PAPELESPAROBSERVA in the first two.
        TRABAJADOR = Convert.ToString(DataGridView1.CurrentRow.Cells(2).Value)
        TTIOUT = Convert.ToString(DataGridView1.CurrentRow.Cells(5).Value)
        USUARIOTXT2 = Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value)

        ' DatosCita takes its data from the shared values just assigned, so all of them must be
        ' set before Show; the default form instance is used.
        DatosCita.Show()
    End Sub

    ''' <summary>
    ''' Lists undelivered advances for company OUT over every date, using the advance layout. Unlike
    ''' Button2_Click, it has no month filter, does not read CheckBox5 and leaves the button
    ''' visibility as it is.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs)
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox4.Checked = False
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView3 As SqlClient.SqlDataAdapter
        Dim Tabla3 As DataTable
        Dim Cmd3 As SqlClient.SqlCommand
        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        Cmd3 = New SqlClient.SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, PARAQUIEN, ANTICIPOCANTIDAD, OBSERVACIONES,ANTICIPOACEPTADO, ANTICIPORECHAZADO, TELEFONO, EMPRESA, IDAGENDA
                                    FROM AGENDA where ANTICIPOENTREGADO = 'N' and PAPELESPAROBSERVA = 'Anticipo' AND EMPRESA = 'OUT' order by FECHACITA", ConectarPrivavia)
        DataGridView3 = New SqlClient.SqlDataAdapter(Cmd3)
        Tabla3 = New DataTable()
        DataGridView3.Fill(Tabla3)
        DataGridView1.DataSource = Tabla3
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        ' The widths in this layout match the company buttons (Trabajador 250, Telefono 100, ID
        ' 50) rather than CheckBox3's advance view.
        DataGridView1.Columns(2).Width = 250
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).HeaderText = "Cantidad"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Acep."
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Rechz"
        DataGridView1.Columns(7).Width = 50
        DataGridView1.Columns(8).HeaderText = "Telefono"
        DataGridView1.Columns(8).Width = 100
        DataGridView1.Columns(9).HeaderText = "Empresa"
        DataGridView1.Columns(9).Width = 70
        DataGridView1.Columns(10).HeaderText = "ID"
        DataGridView1.Columns(10).Width = 50
        ' The same accepted and rejected colouring as the advance view is applied to the rows of
        ' this table after binding.
        For Each fila As DataGridViewRow In DataGridView1.Rows

            If fila.Cells("ANTICIPOACEPTADO").Value = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.YellowGreen
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.YellowGreen
                fila.Cells("PARAQUIEN").Style.BackColor = Color.YellowGreen

            End If
            If fila.Cells("ANTICIPORECHAZADO").Value = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.Red
                fila.Cells("PARAQUIEN").Style.BackColor = Color.Red
            End If

        Next fila
        ConectarPrivavia.Close()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Advances for company ETT in the current month. CheckBox3 is left as it was.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox4.Checked = False
        ' VerTodos only ever takes one of the two fixed fragments below, never typed text, before
        ' it is joined into the query.
        VerTodos = ""
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView3 As SqlClient.SqlDataAdapter
        Dim Tabla3 As DataTable
        Dim Cmd3 As SqlClient.SqlCommand
        ' The month is read when the button is clicked, not taken from visor. The list follows the
        ' calendar month at click time even if the form has stayed open since an earlier month.
        Dim dtmMes As String = Mid(Date.Now, 4, 2)

        ' Unchecked, only undelivered advances are listed; checked, delivered ones are added. Rows
        ' whose ANTICIPOENTREGADO is NULL or any other value are left out either way.
        If CheckBox5.Checked = False Then
            ' The trailing "and " joins this fragment to the fixed rest of the WHERE clause. The
            ' other fragment ends in "AND" with no space, but the literal it is joined to starts
            ' with a space, so both give valid SQL, for example "where ANTICIPOENTREGADO = 'N' and
            ' PAPELESPAROBSERVA = 'Anticipo'".
            VerTodos = "ANTICIPOENTREGADO = 'N' and "
        Else
            VerTodos = "(ANTICIPOENTREGADO = 'N' OR ANTICIPOENTREGADO = 'S') AND"
        End If

        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' For a FECHACITA held as yyyyMMdd text, the same layout visor is built in,
        ' SUBSTRING(FECHACITA,1,4) is the year and SUBSTRING(FECHACITA,5,2) the month. A value in
        ' any other layout will not match @Mes and @Ano, while VerTodos and the company are
        ' written into the SQL text itself.
        Cmd3 = New SqlClient.SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, PARAQUIEN, ANTICIPOCANTIDAD, OBSERVACIONES,ANTICIPOACEPTADO, ANTICIPORECHAZADO, TELEFONO, EMPRESA, IDAGENDA 
                                    FROM AGENDA where " & VerTodos & " PAPELESPAROBSERVA = 'Anticipo' AND EMPRESA = 'ETT' AND SUBSTRING(FECHACITA,5,2) = @Mes AND SUBSTRING(FECHACITA,1,4) = @Ano order by FECHACITA", ConectarPrivavia)
        ' dtmMes comes from the same culture-dependent Mid as at load, so this filter follows the
        ' workstation's date format.
        Cmd3.Parameters.AddWithValue("@Mes", dtmMes)
        ' The year is read from the clock again, at the same positions 7-10 that VerCitas_Load
        ' uses.
        Cmd3.Parameters.AddWithValue("@Ano", Mid(Date.Now, 7, 4))
        DataGridView3 = New SqlClient.SqlDataAdapter(Cmd3)
        Tabla3 = New DataTable()
        DataGridView3.Fill(Tabla3)
        ' A new table is bound on every click, so the advance headers and widths below are applied
        ' again even when the advance view was already showing.
        DataGridView1.DataSource = Tabla3
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 250
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).HeaderText = "Cantidad"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Acep."
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Rechz"
        DataGridView1.Columns(7).Width = 50
        DataGridView1.Columns(8).HeaderText = "Telefono"
        DataGridView1.Columns(8).Width = 100
        DataGridView1.Columns(9).HeaderText = "Empresa"
        DataGridView1.Columns(9).Width = 70
        DataGridView1.Columns(10).HeaderText = "ID"
        DataGridView1.Columns(10).Width = 50

        ' Without this loop, the company-filtered rows would show no acceptance or rejection
        ' colours, since the new binding starts with default styles.
        For Each fila As DataGridViewRow In DataGridView1.Rows

            If Convert.ToString(fila.Cells("ANTICIPOACEPTADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.YellowGreen
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.YellowGreen
                fila.Cells("PARAQUIEN").Style.BackColor = Color.YellowGreen

            End If
            If Convert.ToString(fila.Cells("ANTICIPORECHAZADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.Red
                fila.Cells("PARAQUIEN").Style.BackColor = Color.Red
            End If

        Next fila

        ' The connection stays open through the colouring loop and is closed last; nothing in the
        ' loop uses it.
        ConectarPrivavia.Close()


    End Sub

    ''' <summary>
    ''' Same query and layout as the ETT button, with EMPRESA = 'OUT'.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox4.Checked = False
        ' Both branches below assign VerTodos, so its value always reflects CheckBox5 at the time
        ' of this click.
        VerTodos = ""
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView3 As SqlClient.SqlDataAdapter
        Dim Tabla3 As DataTable
        Dim Cmd3 As SqlClient.SqlCommand
        Dim dtmMes As String = Mid(Date.Now, 4, 2)

        If CheckBox5.Checked = False Then
            VerTodos = "ANTICIPOENTREGADO = 'N' and "
        Else
            VerTodos = "(ANTICIPOENTREGADO = 'N' OR ANTICIPOENTREGADO = 'S') AND"
        End If

        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' With CheckBox5 ticked, an OUT advance dated in the current month whose ANTICIPOENTREGADO
        ' is 'S' is listed; with it unticked, the same row is left out.
        Cmd3 = New SqlClient.SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, PARAQUIEN, ANTICIPOCANTIDAD, OBSERVACIONES,ANTICIPOACEPTADO, ANTICIPORECHAZADO, TELEFONO, EMPRESA, IDAGENDA  
                                    FROM AGENDA where " & VerTodos & " PAPELESPAROBSERVA = 'Anticipo' AND EMPRESA = 'OUT' AND SUBSTRING(FECHACITA,5,2) = @Mes AND SUBSTRING(FECHACITA,1,4) = @Ano order by FECHACITA", ConectarPrivavia)
        Cmd3.Parameters.AddWithValue("@Mes", dtmMes)
        Cmd3.Parameters.AddWithValue("@Ano", Mid(Date.Now, 7, 4))
        DataGridView3 = New SqlClient.SqlDataAdapter(Cmd3)
        Tabla3 = New DataTable()
        DataGridView3.Fill(Tabla3)
        DataGridView1.DataSource = Tabla3
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 250
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).HeaderText = "Cantidad"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Acep."
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Rechz"
        DataGridView1.Columns(7).Width = 50
        DataGridView1.Columns(8).HeaderText = "Telefono"
        DataGridView1.Columns(8).Width = 100
        DataGridView1.Columns(9).HeaderText = "Empresa"
        DataGridView1.Columns(9).Width = 70
        DataGridView1.Columns(10).HeaderText = "ID"
        DataGridView1.Columns(10).Width = 50

        For Each fila As DataGridViewRow In DataGridView1.Rows

            If Convert.ToString(fila.Cells("ANTICIPOACEPTADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.YellowGreen
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.YellowGreen
                fila.Cells("PARAQUIEN").Style.BackColor = Color.YellowGreen

            End If
            If Convert.ToString(fila.Cells("ANTICIPORECHAZADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.Red
                fila.Cells("PARAQUIEN").Style.BackColor = Color.Red
            End If

        Next fila
        ' The connection is closed only after the colouring, as in the ETT button.
        ConectarPrivavia.Close()

    End Sub

    ''' <summary>
    ''' Same query and layout as the ETT button, with EMPRESA = 'ALD'.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox4.Checked = False
        VerTodos = ""
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView3 As SqlClient.SqlDataAdapter
        Dim Tabla3 As DataTable
        Dim Cmd3 As SqlClient.SqlCommand
        ' The month is read at click time, as in the ETT button, so each click rechecks the
        ' calendar.
        Dim dtmMes As String = Mid(Date.Now, 4, 2)

        If CheckBox5.Checked = False Then
            VerTodos = "ANTICIPOENTREGADO = 'N' and "
        Else
            VerTodos = "(ANTICIPOENTREGADO = 'N' OR ANTICIPOENTREGADO = 'S') AND"
        End If

        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Only the EMPRESA literal 'ALD' differs from the other company queries; the extra space
        ' before PAPELESPAROBSERVA has no effect on the SQL.
        Cmd3 = New SqlClient.SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, PARAQUIEN, ANTICIPOCANTIDAD, OBSERVACIONES,ANTICIPOACEPTADO, ANTICIPORECHAZADO, TELEFONO, EMPRESA, IDAGENDA  
                                    FROM AGENDA where " & VerTodos & "  PAPELESPAROBSERVA = 'Anticipo' AND EMPRESA = 'ALD' AND SUBSTRING(FECHACITA,5,2) = @Mes AND SUBSTRING(FECHACITA,1,4) = @Ano order by FECHACITA", ConectarPrivavia)
        Cmd3.Parameters.AddWithValue("@Mes", dtmMes)
        Cmd3.Parameters.AddWithValue("@Ano", Mid(Date.Now, 7, 4))
        DataGridView3 = New SqlClient.SqlDataAdapter(Cmd3)
        Tabla3 = New DataTable()
        DataGridView3.Fill(Tabla3)
        DataGridView1.DataSource = Tabla3
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 250
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).HeaderText = "Cantidad"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Acep."
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Rechz"
        DataGridView1.Columns(7).Width = 50
        DataGridView1.Columns(8).HeaderText = "Telefono"
        DataGridView1.Columns(8).Width = 100
        DataGridView1.Columns(9).HeaderText = "Empresa"
        DataGridView1.Columns(9).Width = 70
        DataGridView1.Columns(10).HeaderText = "ID"
        DataGridView1.Columns(10).Width = 50

        For Each fila As DataGridViewRow In DataGridView1.Rows

            If Convert.ToString(fila.Cells("ANTICIPOACEPTADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.YellowGreen
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.YellowGreen
                fila.Cells("PARAQUIEN").Style.BackColor = Color.YellowGreen

            End If
            If Convert.ToString(fila.Cells("ANTICIPORECHAZADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.Red
                fila.Cells("PARAQUIEN").Style.BackColor = Color.Red
            End If

        Next fila
        ConectarPrivavia.Close()

    End Sub

    ''' <summary>
    ''' Opens the default instance of the advance print form.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The print form is shown without being given any value from this form or the grid. Show
        ' returns at once, so this form stays usable while the print form is open.
        FormImprimirAticipos.Show()

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Same query and layout as the ETT button, with EMPRESA = 'RIA'. The button starts hidden and
    ''' appears only with the advance view.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox4.Checked = False
        VerTodos = ""
        Dim ConectarPrivavia As SqlClient.SqlConnection
        Dim DataGridView3 As SqlClient.SqlDataAdapter
        Dim Tabla3 As DataTable
        Dim Cmd3 As SqlClient.SqlCommand
        ' The month and year are both taken from the clock at click time, so this list covers the
        ' current calendar month only.
        Dim dtmMes As String = Mid(Date.Now, 4, 2)

        If CheckBox5.Checked = False Then
            VerTodos = "ANTICIPOENTREGADO = 'N' and "
        Else
            VerTodos = "(ANTICIPOENTREGADO = 'N' OR ANTICIPOENTREGADO = 'S') AND"
        End If

        ConectarPrivavia = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConectarPrivavia.Open()

        If ConectarPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' The SQL matches the other company buttons apart from EMPRESA = 'RIA', so a column added
        ' to those queries must be added here and in the double-click handler too.
        Cmd3 = New SqlClient.SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, PARAQUIEN, ANTICIPOCANTIDAD, OBSERVACIONES,ANTICIPOACEPTADO, ANTICIPORECHAZADO, TELEFONO, EMPRESA, IDAGENDA  
                                    FROM AGENDA where " & VerTodos & " PAPELESPAROBSERVA = 'Anticipo' AND EMPRESA = 'RIA' AND SUBSTRING(FECHACITA,5,2) = @Mes AND SUBSTRING(FECHACITA,1,4) = @Ano order by FECHACITA", ConectarPrivavia)
        Cmd3.Parameters.AddWithValue("@Mes", dtmMes)
        Cmd3.Parameters.AddWithValue("@Ano", Mid(Date.Now, 7, 4))
        DataGridView3 = New SqlClient.SqlDataAdapter(Cmd3)
        Tabla3 = New DataTable()
        DataGridView3.Fill(Tabla3)
        DataGridView1.DataSource = Tabla3
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 250
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).HeaderText = "Cantidad"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Observaciones"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Acep."
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Rechz"
        DataGridView1.Columns(7).Width = 50
        DataGridView1.Columns(8).HeaderText = "Telefono"
        DataGridView1.Columns(8).Width = 100
        DataGridView1.Columns(9).HeaderText = "Empresa"
        DataGridView1.Columns(9).Width = 70
        DataGridView1.Columns(10).HeaderText = "ID"
        DataGridView1.Columns(10).Width = 50

        For Each fila As DataGridViewRow In DataGridView1.Rows

            If Convert.ToString(fila.Cells("ANTICIPOACEPTADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.YellowGreen
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.YellowGreen
                fila.Cells("PARAQUIEN").Style.BackColor = Color.YellowGreen

            End If
            If Convert.ToString(fila.Cells("ANTICIPORECHAZADO").Value) = "S" Then
                fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                fila.Cells("ANTICIPOCANTIDAD").Style.BackColor = Color.Red
                fila.Cells("PARAQUIEN").Style.BackColor = Color.Red
            End If

        Next fila
        ' As in the other company buttons, closing the connection last leaves the bound DataTable
        ' and its colours in place for the user.
        ConectarPrivavia.Close()
    End Sub
End Class
