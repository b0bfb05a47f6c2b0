' Shows workers from the restauracion table of a PRIVAVIA database in two grids, keeping only
' those with a matching suspension row, a daily contract and a FECHAINICIO inside the range set by
' two date pickers. The upper grid lists inactivity type V rows with hours and share. The lower
' grid lists type W rows. Both give the first and last FECHAINICIO for each group. Load opens the
' form's single connection and runs both queries, Button1 reruns them for the current range, and
' Deactivate closes the connection. The pickers' change handlers keep the start no later than the
' end, and every handler shares the two date fields.
Imports System.Data.SqlClient

Public Class ERTE
    ''' <summary>
    ''' Untyped fields shared by all handlers that hold the start and end of the range. Depending on
    ''' which handler ran last, they hold either the slash text sent to the queries or the
    ''' year-first key used by the picker handlers.
    ''' </summary>
    Dim FechaSalida2
    Dim fechasalida3
    ''' <summary>
    ''' Created with the form from CadenaConexionSYDANIA. Load opens it, Deactivate closes it, and
    ''' both query-running handlers use it.
    ''' </summary>
    Private Conexion3 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)

    Private Sub ERTE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A SqlException from Open is swallowed here, so it is the State check further down that
        ' stops the load when the server cannot be reached.
        Try
            Conexion3.Open()
        Catch ex As SqlException
        End Try
        Dim mes As String
        Dim mes2 As String
        Dim dia As String
        Dim dia2 As String
        Dim anyo As String
        Dim anyo2 As String
        ' The text of each picker value is cut by position: characters 1–2 go into mes, 4–5 into
        ' dia and 7–10 into anyo. This relies on that text having two-digit fields split by single
        ' separators; for text shaped AA/BB/CCCC the parts are AA, BB and CCCC.
        mes = Mid(CStr(DateTimePicker1.Value), 1, 2)
        mes2 = Mid(CStr(DateTimePicker2.Value), 1, 2)
        dia = Mid(CStr(DateTimePicker1.Value), 4, 2)
        dia2 = Mid(CStr(DateTimePicker2.Value), 4, 2)
        anyo = Mid(CStr(DateTimePicker1.Value), 7, 4)
        anyo2 = Mid(CStr(DateTimePicker2.Value), 7, 4)
        ' The parts are rejoined in mes/dia/anyo order, and these two strings become the
        ' @FechaDesde and @FechaHasta values.
        FechaSalida2 = mes + "/" + dia + "/" + anyo
        fechasalida3 = mes2 + "/" + dia2 + "/" + anyo2
        ' If the connection did not open, the form shows the message, runs no query and leaves
        ' both grids empty.
        If Conexion3.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' ModoSG2 is joined into the database name, so it chooses which PRIVAVIA database is read.
        ' Grouping also by HORAS and PARCIALIDAD gives one row per worker and hours/share pair,
        ' each with its own first and last FECHAINICIO in the range.
        Dim sq As SqlCommand = New SqlCommand("select PRIVAVIA" & ModoSG2 & ".DBO.restauracion.empresa," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idtrabajador," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.trabajador," & vbCrLf &
        "        min(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Inicio,max(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Fin " & vbCrLf &
        "        ,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.HORAS,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.PARCIALIDAD" & vbCrLf &
        "        from PRIVAVIA" & ModoSG2 & ".DBO.restauracion inner join suspension on idtrabajador = susptrabajador " & vbCrLf &
        "        and suspempresa = PRIVAVIA" & ModoSG2 & ".DBO.restauracion.EMPRESA " & vbCrLf &
        "        where suspcentro <> '99' and TIPOCONTRATO = 'diario de contrato' and (FECHAINICIO >= @FechaDesde and FECHAINICIO <= @FechaHasta)" & vbCrLf &
        "        and [sustipoinactividad] = 'V'" & vbCrLf &
        "        group by empresa,idtrabajador,trabajador,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.HORAS,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.PARCIALIDAD", Conexion3)
        ' The values are added as String, so the server converts the text when comparing it with
        ' FECHAINICIO. Both ends of the range are inclusive.
        sq.Parameters.AddWithValue("@FechaDesde", FechaSalida2)
        sq.Parameters.AddWithValue("@FechaHasta", fechasalida3)
        Dim da As SqlDataAdapter = New SqlDataAdapter(sq)
        Dim dt As DataTable = New DataTable()
        ' Fill loads every returned row into dt. With no matches the table still gets its seven
        ' columns from the result schema, so the indexed column setup below still finds them.
        da.Fill(dt)
        Dim i As Integer = dt.Rows.Count
        DataGridView1.DataSource = dt
        ' Columns are addressed by position, so they must follow the select list order: empresa,
        ' idtrabajador, trabajador, Inicio, Fin, HORAS, PARCIALIDAD. Reordering the query shifts
        ' these labels and widths.
        DataGridView1.Columns(0).HeaderText = "Emp"
        DataGridView1.Columns(0).Width = 30
        DataGridView1.Columns(1).HeaderText = "TII"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 170
        DataGridView1.Columns(3).HeaderText = "Desde"
        DataGridView1.Columns(3).Width = 80
        DataGridView1.Columns(4).HeaderText = "Hasta"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Horas"
        DataGridView1.Columns(5).Width = 50
        DataGridView1.Columns(6).HeaderText = "Parcialidad"
        DataGridView1.Columns(6).Width = 100
        DataGridView1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        ' Same join, contract, centre and date filters as the first query, but for inactivity type
        ' W. It is grouped only by company and worker, so each worker gets a single row of five
        ' columns with no hours or share.
        Dim sq2 As SqlCommand = New SqlCommand("select PRIVAVIA" & ModoSG2 & ".DBO.restauracion.empresa," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idtrabajador," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.trabajador," & vbCrLf &
        "        min(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Inicio,max(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Fin " & vbCrLf &
        "        from PRIVAVIA" & ModoSG2 & ".DBO.restauracion inner join suspension on idtrabajador = susptrabajador " & vbCrLf &
        "        and suspempresa = PRIVAVIA" & ModoSG2 & ".DBO.restauracion.EMPRESA " & vbCrLf &
        "        where suspcentro <> '99' and TIPOCONTRATO = 'diario de contrato' and (FECHAINICIO >= @FechaDesde and FECHAINICIO <= @FechaHasta)" & vbCrLf &
        "        and [sustipoinactividad] = 'W'" & vbCrLf &
        "        group by empresa,idtrabajador,trabajador", Conexion3)
        sq2.Parameters.AddWithValue("@FechaDesde", FechaSalida2)
        sq2.Parameters.AddWithValue("@FechaHasta", fechasalida3)
        Dim da2 As SqlDataAdapter = New SqlDataAdapter(sq2)
        Dim dt2 As DataTable = New DataTable()
        da2.Fill(dt2)
        Dim i2 As Integer = dt2.Rows.Count
        DataGridView2.DataSource = dt2
        ' This result has only five columns, so indexes stop at 4. Index 5 would not exist here.
        DataGridView2.Columns(0).HeaderText = "Emp"
        DataGridView2.Columns(0).Width = 30
        DataGridView2.Columns(1).HeaderText = "TII"
        DataGridView2.Columns(1).Width = 50
        DataGridView2.Columns(2).HeaderText = "Trabajador"
        DataGridView2.Columns(2).Width = 170
        DataGridView2.Columns(3).HeaderText = "Desde"
        DataGridView2.Columns(3).Width = 80
        DataGridView2.Columns(4).HeaderText = "Hasta"
        DataGridView2.Columns(4).Width = 80
        DataGridView2.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        ' The wait cursor set after the connection check is restored only once both grids are
        ' filled.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the start no later than the end when the start picker changes.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim mes As String
        Dim mes2 As String
        Dim dia As String
        Dim dia2 As String
        Dim anyo As String
        Dim anyo2 As String

        mes = Mid(CStr(DateTimePicker1.Value), 1, 2)
        mes2 = Mid(CStr(DateTimePicker2.Value), 1, 2)
        dia = Mid(CStr(DateTimePicker1.Value), 4, 2)
        dia2 = Mid(CStr(DateTimePicker2.Value), 4, 2)
        anyo = Mid(CStr(DateTimePicker1.Value), 7, 4)
        anyo2 = Mid(CStr(DateTimePicker2.Value), 7, 4)
        ' Builds comparison keys from year, then characters 4–5, then characters 1–2, and compares
        ' them as text. The four-character year sits first, so a start in a later year than the
        ' end compares greater.
        FechaSalida2 = anyo + dia + mes
        fechasalida3 = anyo2 + dia2 + mes2
        If FechaSalida2 > fechasalida3 Then
            FechaSalida2 = mes + "/" + dia + "/" + anyo
            ' The end picker takes the start's slash text, which is converted to a date on
            ' assignment. This raises DateTimePicker2_ValueChanged, which then finds equal keys
            ' and changes nothing further.
            DateTimePicker2.Value = FechaSalida2
        End If

    End Sub

    ''' <summary>
    ''' The mirror of the start picker handler: when the end moves before the start, the start is
    ''' pulled back to the end.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim mes As String
        Dim mes2 As String
        Dim dia As String
        Dim dia2 As String
        Dim anyo As String
        Dim anyo2 As String

        mes = Mid(CStr(DateTimePicker1.Value), 1, 2)
        mes2 = Mid(CStr(DateTimePicker2.Value), 1, 2)
        dia = Mid(CStr(DateTimePicker1.Value), 4, 2)
        dia2 = Mid(CStr(DateTimePicker2.Value), 4, 2)
        anyo = Mid(CStr(DateTimePicker1.Value), 7, 4)
        anyo2 = Mid(CStr(DateTimePicker2.Value), 7, 4)
        FechaSalida2 = anyo + dia + mes
        fechasalida3 = anyo2 + dia2 + mes2
        If fechasalida3 < FechaSalida2 Then
            fechasalida3 = mes2 + "/" + dia2 + "/" + anyo2
            ' Raises DateTimePicker1_ValueChanged, whose keys now match, so the two handlers do
            ' not keep triggering each other.
            DateTimePicker1.Value = fechasalida3
        End If

    End Sub

    ''' <summary>
    ''' Reruns both queries for the pickers' current range. Assigning a new table to DataSource
    ''' regenerates the grid columns, which is why headers, widths and colours are set again after
    ''' each Fill.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim mes As String
        Dim mes2 As String
        Dim dia As String
        Dim dia2 As String
        Dim anyo As String
        Dim anyo2 As String
        mes = Mid(CStr(DateTimePicker1.Value), 1, 2)
        mes2 = Mid(CStr(DateTimePicker2.Value), 1, 2)
        dia = Mid(CStr(DateTimePicker1.Value), 4, 2)
        dia2 = Mid(CStr(DateTimePicker2.Value), 4, 2)
        anyo = Mid(CStr(DateTimePicker1.Value), 7, 4)
        anyo2 = Mid(CStr(DateTimePicker2.Value), 7, 4)
        FechaSalida2 = anyo + dia + mes
        fechasalida3 = anyo2 + dia2 + mes2

        ' The slash form replaces whatever key form the picker handlers left in the shared fields,
        ' so the parameters below get mes/dia/anyo text.
        FechaSalida2 = mes + "/" + dia + "/" + anyo
        fechasalida3 = mes2 + "/" + dia2 + "/" + anyo2

        Dim sq As SqlCommand = New SqlCommand("select PRIVAVIA" & ModoSG2 & ".DBO.restauracion.empresa," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idtrabajador," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.trabajador," & vbCrLf &
        "        min(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Inicio,max(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Fin " & vbCrLf &
        "        ,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.HORAS,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.PARCIALIDAD" & vbCrLf &
        "        from PRIVAVIA" & ModoSG2 & ".DBO.restauracion inner join suspension on idtrabajador = susptrabajador " & vbCrLf &
        "        and suspempresa = PRIVAVIA" & ModoSG2 & ".DBO.restauracion.EMPRESA " & vbCrLf &
        "        where suspcentro <> '99' and TIPOCONTRATO = 'diario de contrato' and (FECHAINICIO >= @FechaDesde and FECHAINICIO <= @FechaHasta)" & vbCrLf &
        "        and [sustipoinactividad] = 'V'" & vbCrLf &
        "        group by empresa,idtrabajador,trabajador,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.HORAS,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.PARCIALIDAD", Conexion3)
        sq.Parameters.AddWithValue("@FechaDesde", FechaSalida2)
        sq.Parameters.AddWithValue("@FechaHasta", fechasalida3)
        Dim da As SqlDataAdapter = New SqlDataAdapter(sq)
        Dim dt As DataTable = New DataTable()
        ' SqlDataAdapter.Fill opens Conexion3 itself if Deactivate has closed it and closes it
        ' again afterwards. That is what lets this button work after the form has lost activation.
        da.Fill(dt)
        Dim i As Integer = dt.Rows.Count
        ' The seven-column type V result again, so the positional setup below must match the
        ' select list order.
        DataGridView1.DataSource = dt
        DataGridView1.Columns(0).HeaderText = "Emp"
        DataGridView1.Columns(0).Width = 30
        DataGridView1.Columns(1).HeaderText = "TII"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 170
        DataGridView1.Columns(3).HeaderText = "Desde"
        DataGridView1.Columns(3).Width = 80
        DataGridView1.Columns(4).HeaderText = "Hasta"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Horas"
        DataGridView1.Columns(5).Width = 50
        DataGridView1.Columns(6).HeaderText = "Parcialidad"
        DataGridView1.Columns(6).Width = 100
        DataGridView1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        ' The type W query, as in Load, feeding the five-column lower grid.
        Dim sq2 As SqlCommand = New SqlCommand("select PRIVAVIA" & ModoSG2 & ".DBO.restauracion.empresa," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idtrabajador," &
        "PRIVAVIA" & ModoSG2 & ".DBO.restauracion.trabajador," & vbCrLf &
        "        min(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Inicio,max(PRIVAVIA" & ModoSG2 & ".DBO.restauracion.FECHAINICIO) as Fin " & vbCrLf &
        "        from PRIVAVIA" & ModoSG2 & ".DBO.restauracion inner join suspension on idtrabajador = susptrabajador " & vbCrLf &
        "        and suspempresa = PRIVAVIA" & ModoSG2 & ".DBO.restauracion.EMPRESA " & vbCrLf &
        "        where suspcentro <> '99' and TIPOCONTRATO = 'diario de contrato' and (FECHAINICIO >= @FechaDesde and FECHAINICIO <= @FechaHasta)" & vbCrLf &
        "        and [sustipoinactividad] = 'W'" & vbCrLf &
        "        group by empresa,idtrabajador,trabajador", Conexion3)
        sq2.Parameters.AddWithValue("@FechaDesde", FechaSalida2)
        sq2.Parameters.AddWithValue("@FechaHasta", fechasalida3)
        Dim da2 As SqlDataAdapter = New SqlDataAdapter(sq2)
        Dim dt2 As DataTable = New DataTable()
        da2.Fill(dt2)
        Dim i2 As Integer = dt2.Rows.Count
        ' Rebinding discards the previous table and its columns, so the five header and width
        ' settings below are needed every time.
        DataGridView2.DataSource = dt2
        DataGridView2.Columns(0).HeaderText = "Emp"
        DataGridView2.Columns(0).Width = 30
        DataGridView2.Columns(1).HeaderText = "TII"
        DataGridView2.Columns(1).Width = 50
        DataGridView2.Columns(2).HeaderText = "Trabajador"
        DataGridView2.Columns(2).Width = 170
        DataGridView2.Columns(3).HeaderText = "Desde"
        DataGridView2.Columns(3).Width = 80
        DataGridView2.Columns(4).HeaderText = "Hasta"
        DataGridView2.Columns(4).Width = 80
        DataGridView2.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deactivate fires whenever the form loses activation, not only when it closes. Afterwards the
    ''' queries depend on Fill reopening the connection.
    ''' </summary>
    Private Sub ERTE_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Conexion3.Close()
    End Sub
End Class
