' Fills the contract-detail form when it loads and checks the entry time typed by the user. The
' Load handler first probes the server, then runs a fixed sequence of queries against RESTAURACION
' keyed by NEXODC: hours per day, the month's daily rows for the grid, the contract dates, a
' summary row, and the client name. Results go into controls and into variables that this class
' reads but does not declare. Each query that fails shows a message, restores the cursor and
' leaves the handler, so every later step is skipped. The KeyPress handler checks the entry time's
' length on Enter and then moves focus to the exit time.
Imports BelteLio.AsignacionVariables
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms


Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form opens, so the variables it reads (NEXODC, valorEmpresaDC,
    ''' ResTrabajadorTTIDC, HorasDia, Resfechaini, Resfechafin, ResTipoContrato) must already be
    ''' set.
    ''' </summary>
    Private Sub DatosContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Takes characters 7 to 10 of the current date's string form, which is the four-digit year
        ' when the culture formats dates as dd/MM/yyyy; this text later becomes the @anno filter.
        ComboBox5DC.Text = Mid(Date.Now, 7, 4)

        ' When valorEmpresaDC is "1", the picture box is hidden; for any other value it is shown.
        If valorEmpresaDC = "1" Then
            PictureBox7DC.Visible = False
        Else
            PictureBox7DC.Visible = True
        End If


        Dim day As String
        Dim month As String
        Dim year As String
        ' Slices the picker value's string form by position. For example, "05/03/2024" gives day
        ' "05", month "03" and year "2024", and FechainicioDC is rebuilt from these as
        ' "05/03/2024".
        day = Mid(DateTimePicker1DC.Value, 1, 2)
        month = Mid(DateTimePicker1DC.Value, 4, 2)
        year = Mid(DateTimePicker1DC.Value, 7, 4)
        FechainicioDC = ""
        Dim fecha As Integer
        fecha = day & month & year
        FechainicioDC = day & "/" & month & "/" & year
        DiasSemanal = 0

        DiasSemanal = (DateDiff(DateInterval.Day, fechi2, fechs2) + 1)

        ' Opens a separate connection only to test that the server answers, then closes it at
        ' once; the queries below run on ConexionPrivavia instead.
        Dim Conexion As New SqlConnection(CadenaConexionPrivavia)
        Conexion.Open()
        If Conexion.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
            Conexion.Close()
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Conexion.Close()
            Exit Sub
        End If

        ' For valorEmpresa "3" only, the second combo's items are replaced by these two entries;
        ' for other values its items stay as they were.
        Select Case valorEmpresa
            Case = "3"
                ComboBox2DC.Items.Clear()
                ComboBox2DC.Items.Add("Madrid")
                ComboBox2DC.Items.Add("Servicios internos")
                ComboBox2DC.Select()
        End Select

        ' Inclusive day count. For example, a start of 1 March and an end of 7 March gives 6 + 1 =
        ' 7.
        DiasSemanal = (DateDiff(DateInterval.Day, Resfechaini, Resfechafin) + 1)


        ' For any other contract type, both picture boxes keep their earlier visibility.
        If ResTipoContrato = "INDEFINIDO" Or ResTipoContrato = "FIN DE OBRA" Then
            PictureBox4DC.Visible = True
            PictureBox5DC.Visible = False
        End If

        ResID = ""
        Dim Cadena As Object
        ' Gets the distinct hours-per-day values from contraxref for the worker's open INDEFINIDO
        ' or FIN DE OBRA contracts that join to a suspension row matching the filters.
        Cadena = "SELECT distinct contraxref.cxhorasdia
        FROM PRIVAVIA.DBO.RESTAURACION INNER JOIN no3001.dbo.suspension ON PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR = suspension.susptrabajador 
        AND suspension.suspempresa = PRIVAVIA.DBO.RESTAURACION.EMPRESA 
        INNER JOIN no3001.dbo.contraxref ON PRIVAVIA.DBO.RESTAURACION.EMPRESA = contraxref.cxempresa AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = contraxref.cxcliente 
        AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = contraxref.cxcencli AND PRIVAVIA.DBO.RESTAURACION.CONTRATO = contraxref.cxcontrato
        WHERE (suspension.suspcentro <> '99') AND (PRIVAVIA.DBO.RESTAURACION.TIPOCONTRATO = 'fin de obra' or 
        PRIVAVIA.DBO.RESTAURACION.TIPOCONTRATO = 'indefinido') AND (suspension.sustipoinactividad = 'V') and 
        PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR = @trabajador and cxempresa = @empresa
        and ((PRIVAVIA.DBO.RESTAURACION.ESTADO <> 'F' and PRIVAVIA.DBO.RESTAURACION.ESTADO <> 'C') 
        OR PRIVAVIA.DBO.RESTAURACION.ESTADO IS NULL) 
        GROUP BY  contraxref.cxhorasdia"

        ' ConexionPrivavia is not opened here; SqlDataAdapter.Fill opens a closed connection
        ' itself and closes it again afterwards.
        Dim dt As New SqlCommand(Cadena, ConexionPrivavia)
        dt.Parameters.AddWithValue("@trabajador", ResTrabajadorTTIDC)
        dt.Parameters.AddWithValue("@empresa", valorEmpresaDC)
        Dim da As New SqlDataAdapter(dt)
        Dim DT1 As New DataTable
        dt.CommandTimeout = 1000
        Try
            da.Fill(DT1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Only the first row is used, and with no ORDER BY, which value comes first is up to the
        ' server. With no rows, HorasDia stands in for the contract hours. For example, Canthoras
        ' 8 and HorasDia 4 give Varinicial 8*1000/8 = 1000 and porcentaje1 4*1000/8 = 500.
        If DT1.Rows.Count > 0 Then
            Canthoras = Trim(Convert.ToString(DT1.Rows(0)("cxhorasdia")))
            Varinicial = (Canthoras * 1000) / 8
            porcentaje1 = (HorasDia * Varinicial) / Canthoras
        Else
            Canthoras = HorasDia
            Varinicial = (Canthoras * 1000) / 8
            porcentaje1 = (HorasDia * Varinicial) / Canthoras
        End If

        ' Cadena1 holds the year-and-month filter that is appended to the grid query; it is
        ' cleared again after that query on both the success and the failure path.
        Cadena1 = ""
        ANNO = ComboBox5DC.Text
        Cadena1 = " AND YEAR(fechainicio)=@anno "
        ' The month always comes from today's date, while the year comes from the combo text; the
        ' Select below shows the matching Spanish month name.
        MES = DateAndTime.Month(Date.Now)
        Cadena1 = Cadena1 & " AND MONTH(fechainicio)=@mes"
        Select Case MES
            Case = "1"
                ComboBox7DC.Text = "ENERO"
            Case = "2"
                ComboBox7DC.Text = "FEBRERO"
            Case = "3"
                ComboBox7DC.Text = "MARZO"
            Case = "4"
                ComboBox7DC.Text = "ABRIL"
            Case = "5"
                ComboBox7DC.Text = "MAYO"
            Case = "6"
                ComboBox7DC.Text = "JUNIO"
            Case = "7"
                ComboBox7DC.Text = "JULIO"
            Case = "8"
                ComboBox7DC.Text = "AGOSTO"
            Case = "9"
                ComboBox7DC.Text = "SEPTIEMBRE"
            Case = "10"
                ComboBox7DC.Text = "OCTUBRE"
            Case = "11"
                ComboBox7DC.Text = "NOVIEMBRE"
            Case = "12"
                ComboBox7DC.Text = "DICIEMBRE"
        End Select


        ' Daily contract rows for the NEXO in the chosen year and month, ordered by date. The
        ' column order of this SELECT fixes the grid column indexes used below.
        Dim cmd As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE  NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & Cadena1 & " 
                                    order by FECHAINICIO", ConexionPrivavia)
        ' @nexo is bound trimmed here, but the later summary and client queries bind NEXODC
        ' untrimmed for their outer filters.
        cmd.Parameters.AddWithValue("@nexo", Trim(NEXODC))
        cmd.Parameters.AddWithValue("@anno", ComboBox5DC.Text)
        cmd.Parameters.AddWithValue("@mes", MES)


        Dim da1 As New SqlDataAdapter(cmd)
        Dim dt2 As New DataTable
        Try
            da1.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            Exit Sub
        End Try

        Cadena1 = ""
        DataGridView1DC.DataSource = dt2

        ' The indexes follow the SELECT list. Columns 9 to 18 (id through contrato) stay hidden
        ' but remain in the bound table, and column 19 is observaciones. Reordering the query
        ' shifts every index.
        DataGridView1DC.Columns(0).HeaderText = "Cliente"
        DataGridView1DC.Columns(0).Width = 260
        DataGridView1DC.Columns(1).HeaderText = "Subcliente"
        DataGridView1DC.Columns(1).Width = 210
        DataGridView1DC.Columns(2).HeaderText = "Fecha"
        DataGridView1DC.Columns(2).Width = 75
        DataGridView1DC.Columns(3).HeaderText = "Entrada"
        DataGridView1DC.Columns(3).Width = 55
        DataGridView1DC.Columns(4).HeaderText = "Salida"
        DataGridView1DC.Columns(4).Width = 55
        DataGridView1DC.Columns(5).HeaderText = "Horas"
        DataGridView1DC.Columns(5).Width = 50
        DataGridView1DC.Columns(6).HeaderText = "Ubicación"
        DataGridView1DC.Columns(6).Width = 150
        DataGridView1DC.Columns(7).HeaderText = "Grupo"
        DataGridView1DC.Columns(7).Width = 150
        DataGridView1DC.Columns(8).HeaderText = "Proyecto"
        DataGridView1DC.Columns(8).Width = 100
        DataGridView1DC.Columns(9).Visible = False
        DataGridView1DC.Columns(10).Visible = False
        DataGridView1DC.Columns(11).Visible = False
        DataGridView1DC.Columns(12).Visible = False
        DataGridView1DC.Columns(13).Visible = False
        DataGridView1DC.Columns(14).Visible = False
        DataGridView1DC.Columns(15).Visible = False
        DataGridView1DC.Columns(16).Visible = False
        DataGridView1DC.Columns(17).Visible = False
        DataGridView1DC.Columns(18).Visible = False
        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150


        ' Only the visible columns get the coloured header.
        DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange

        ' Non-daily contract rows, excluding PRESENCIA SIN, ordered by start date; the earliest
        ' one supplies fechi2 and fechs2.
        Dim dt3 As New SqlCommand("Select FECHAINICIO, fechafin
                                    FROM RESTAURACION WHERE NEXO = @nexo 
                                    and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') 
                                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
                                    order by FECHAINICIO ", ConexionPrivavia)
        dt3.Parameters.AddWithValue("@nexo", Trim(NEXODC))
        Dim da2 As New SqlDataAdapter(dt3)
        Dim dt4 As New DataTable
        Try
            da2.Fill(dt4)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' With no rows, fechi2 and fechs2 keep whatever values they held before.
        If dt4.Rows.Count > 0 Then
            fechi2 = Convert.ToString(dt4.Rows(0)("fechainicio"))
            fechs2 = Convert.ToString(dt4.Rows(0)("fechafin"))
        End If

        ' The TotalHoras subquery skips finished and cancelled daily rows, as the grid does.
        ' It binds the trimmed @nexo, while the outer filter binds the
        ' untrimmed @nexo2.
        Dim dtt As New SqlCommand("Select (SELECT sum(horas) FROM Restauracion WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)) as TotalHoras,
                                    TRABAJADOR, cliente, HorasContrato, contrato,HORAENTRADA, HORASALIDA, fechafin, HORASALIDA2, salon, grupo, horas, fechainicio, NEXO,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,zona2
                                    FROM RESTAURACION WHERE ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and NEXO = @nexo2 ", ConexionPrivavia)
        dtt.Parameters.AddWithValue("@nexo", Trim(NEXODC))
        dtt.Parameters.AddWithValue("@nexo2", NEXODC)
        Dim da5 As New SqlDataAdapter(dtt)
        Dim dt5 As New DataTable
        Try
            da5.Fill(dt5)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' An empty result ends the load here. With
        ' no ORDER BY, the values come from whichever row SQL Server returns first.
        If dt5.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Copies the first row's fields into the variables used outside this method. All are
        ' trimmed except DNI.
        NOVOFACTURAR = Trim(Convert.ToString(dt5.Rows(0)("NOVOFACTURAR")))
        NOVOFUNCIONES = Trim(Convert.ToString(dt5.Rows(0)("NOVOFUNCIONES")))
        NOVOSERVICIO = Trim(Convert.ToString(dt5.Rows(0)("NOVOSERVICIO")))
        DNI = Convert.ToString(dt5.Rows(0)("DNI"))
        NOVODIMENSION = Trim(Convert.ToString(dt5.Rows(0)("NOVODIMENSION")))
        NOVOSALON = Trim(Convert.ToString(dt5.Rows(0)("NOVOSALON")))
        NOVOEVENTO = Trim(Convert.ToString(dt5.Rows(0)("NOVOEVENTO")))

        ' The entry time, exit time, hours, location and group boxes are prefilled from the same
        ' first row.
        MaskedTextBox1DC.Text = Convert.ToString(dt5.Rows(0)("HORAENTRADA"))
        MaskedTextBox2DC.Text = Convert.ToString(dt5.Rows(0)("HORASALIDA"))
        TextBox2DC.Text = Convert.ToString(dt5.Rows(0)("horas"))
        TextBox3DC.Text = Trim(Convert.ToString(dt5.Rows(0)("salon")))
        TextBox1DC.Text = Trim(Convert.ToString(dt5.Rows(0)("grupo")))
        ResIDPadreDC = Trim(Convert.ToString(dt5.Rows(0)("idpadre")))

        Label10DC.Text = Convert.ToString(dt5.Rows(0)("TRABAJADOR"))
        Label9DC.Text = Convert.ToString(dt5.Rows(0)("NEXO"))


        ' fechi and fechs come from this row, which may be any open row of the NEXO, while fechi2
        ' and fechs2 came from the earliest non-daily row.
        fechi = Convert.ToString(dt5.Rows(0)("fechainicio"))
        fechs = Convert.ToString(dt5.Rows(0)("fechafin"))

        VarServicioOEtt = Convert.ToString(dt5.Rows(0)("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(dt5.Rows(0)("HABITAOHORAS"))
        VarLineaDC = Convert.ToString(dt5.Rows(0)("linea"))
        VarContraServDC = Convert.ToString(dt5.Rows(0)("contraserv"))


        ' Zone values are kept only for valorEmpresaDC "1"; any other company clears them.
        If valorEmpresaDC = "1" Then
            VarZona = Convert.ToString(dt5.Rows(0)("zona"))
            Varzonafax = Convert.ToString(dt5.Rows(0)("zona2"))
        Else
            VarZona = ""
            Varzonafax = ""
        End If

        ' Convert.ToString turns a NULL sum into an empty string, so the empty check below is what
        ' makes Label6 show 0 when there are no open daily rows.
        If Convert.ToString(dt5.Rows(0)("TotalHoras")) Is DBNull.Value Then
            Label6.Text = "0"
        Else
            Label6.Text = Convert.ToString(dt5.Rows(0)("TotalHoras"))
            If Label6.Text = "" Then Label6.Text = "0"
        End If
        ' Puts focus on the date picker once the data has been loaded.
        DateTimePicker1DC.Select()


        ' Same row filter as the dates query, but without ORDER BY and with the NEXO untrimmed.
        ' When no row matches, both labels keep their previous text.
        Dim dt6 As New SqlCommand("Select cliente FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
        dt6.Parameters.AddWithValue("@nexo", NEXODC)
        Dim da6 As New SqlDataAdapter(dt6)
        Dim dt7 As New DataTable
        Try
            da6.Fill(dt7)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The labels are set only when at least one non-daily row exists.
        If dt7.Rows.Count > 0 Then
            Label11.Text = Convert.ToString(dt7.Rows(0)("cliente"))
            Label7DC.Text = Convert.ToString(dt7.Rows(0)("cliente"))
        End If


        ' Clears the grid's default first-row selection after binding, and only then restores the
        ' normal cursor.
        DataGridView1DC.ClearSelection()
        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' On Enter, the key is marked handled so it does not reach the control. The trimmed text must
    ''' have at least 5 characters before focus moves to the exit-time box; for example, "0830" (4)
    ''' is rejected and focus stays, while "08:30" (5) passes.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1DC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True

            Dim i As String
            Dim longitud As Integer
            i = Trim(MaskedTextBox1DC.Text)
            longitud = i.Length
            ' The string "5" is converted to a number for the comparison, so this test is
            ' effectively length < 5.
            If longitud < "5" Or longitud = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox1DC
            Else
                Me.ActiveControl = MaskedTextBox2DC
            End If
        End If
    End Sub


End Class
