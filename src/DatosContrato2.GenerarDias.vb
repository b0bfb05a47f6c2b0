' Expands one contract row of Restauracion, found by NEXO, into one 'DIARIO DE CONTRATO' row per
' calendar day from its FECHAINICIO to its FECHAFIN, then shows the daily rows for the chosen year
' and month in DataGridView1DC. The click handler first rejects two cases, then takes new IDs
' starting at MAX(ID)+1 and copies the parent row into form-level fields. It walks the days as
' dd/MM/yyyy text and asks before adding a day on which the worker already has an active daily
' row. Hours, times, salon, group and project come from the form's controls. The form-level fields
' it fills, such as Cli, ResTipoContrato and DiasSemanal, are the same ones its opening checks
' read.
Imports System.Data.SqlClient
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox5_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox5DC.Click
        ' Cli is only reassigned from the contract row further down, so this check sees whatever
        ' value the field holds when the click arrives, possibly left by an earlier click.
        If (Cli = "72" And valorEmpresa = "1") And (IDDPTO = "1" Or IDDPTO = "2") Then
            MsgBox("Se tiene que rellenar uno a uno para ponerle el proyecto")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' VB's And binds tighter than Or, so any FIN DE OBRA contract is stopped outright, while
        ' INDEFINIDO is stopped only when DiasSemanal is above 31. Both fields hold the values
        ' left by an earlier pass of this handler or by other code, because they are set only
        ' after this check.
        If ResTipoContrato = "FIN DE OBRA" Or ResTipoContrato = "INDEFINIDO" And DiasSemanal > "31" Then
            MsgBox("Este contrato hay que rellenarlo mes a mes", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim ahora As Date
        Dim fecha As Date
        fecha = DateTimePicker1DC.Value
        ahora = Date.Now
        Dim contador As Integer = 1
        Can = 1
        ' HorasDia is read here before it is reloaded from TextBox2DC below. The result is rounded
        ' to two decimals through text, for example 4 * 5 / 3 = 6.666… becomes "6.67", and it
        ' later fills PARCIALIDAD.
        porcentaje1 = HorasDia * Varinicial / Canthoras
        porcentaje1 = (Format(porcentaje1, "0.00"))

        Dim SQL2 As SqlCommand
        ' New IDs are the table's current maximum plus one. The loop below adds one per day, so a
        ' 31-day contract uses 31 consecutive values.
        SQL2 = New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        Dim SDA2 As New SqlDataAdapter(SQL2)
        Dim DT2 As New DataTable
        Try
            SDA2.Fill(DT2)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim codigo As Integer
        codigo = Convert.ToString(DT2.Rows(0)("ID"))

        codigo = codigo + 1

        ' Cadena1 is emptied first, so the year branch always takes the first form, and the month
        ' case always appends. For 2024 and MARZO the result is " AND YEAR(fechainicio)='2024'
        ' AND MONTH(fechainicio)='3'".
        Cadena1 = ""
        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If
        ' A month text that matches no Case adds no month filter, so the grid at the end shows the
        ' whole year, and MES keeps its previous value.
        Select Case ComboBox7DC.SelectedItem
            Case Is = "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case Is = "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case Is = "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                End If
            Case Is = "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                End If
            Case Is = "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                End If
            Case Is = "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                End If
            Case Is = "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                End If
            Case Is = "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                End If
            Case Is = "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                End If
            Case Is = "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                End If
            Case Is = "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                End If
            Case Is = "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                End If

        End Select

        Dim SQL7 As SqlCommand
        ' Only the first row is used. If no row with this NEXO passes the TIPOCONTRATO filter,
        ' the handler stops without inserting anything.
        SQL7 = New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,zona2
             from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')", ConexionPrivavia)
        ' A NEXO of Nothing is sent as an empty string, which normally matches no row and ends in
        ' the "not found" message below.
        SQL7.Parameters.AddWithValue("@nexo", If(NEXO, ""))
        Dim SDA7 As New SqlDataAdapter(SQL7)
        Dim DT7 As New DataTable
        Try
            SDA7.Fill(DT7)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If DT7.Rows.Count = 0 Then
            MsgBox("No se ha encontrado el contrato", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' These form-level fields carry the parent contract's data into every daily INSERT in the
        ' loop, and Cli and ResTipoContrato also feed the opening checks of the next click.
        ResIDPadre = Convert.ToString(DT7.Rows(0)("IDPADRE"))
        Cli = Convert.ToString(DT7.Rows(0)("IDCLIENTE"))
        CLI2 = Convert.ToString(DT7.Rows(0)("IDSUBCLIENTE"))
        CAT = Convert.ToString(DT7.Rows(0)("IDCATEGORIA"))
        CliE = Convert.ToString(DT7.Rows(0)("CLIENTE"))
        CLIE2 = Convert.ToString(DT7.Rows(0)("SUBCLIENTE"))
        CATE = Convert.ToString(DT7.Rows(0)("CATEGORIA"))
        PedidoPor = Convert.ToString(DT7.Rows(0)("pedidopor"))
        Observa = Convert.ToString(DT7.Rows(0)("observaciones"))
        ResTipoContrato = Convert.ToString(DT7.Rows(0)("TIPOCONTRATO"))
        valorEmpresa = Convert.ToString(DT7.Rows(0)("EMPRESA"))
        valorCentro = Convert.ToString(DT7.Rows(0)("CENTRO"))
        HorasContrato = Convert.ToString(DT7.Rows(0)("HORASCONTRATO"))
        Dpto = Convert.ToString(DT7.Rows(0)("departamento"))
        ResTrabajadorSYDANIA = Convert.ToString(DT7.Rows(0)("IDTRABAJADOR"))
        ResTrabajador = Convert.ToString(DT7.Rows(0)("TRABAJADOR"))
        cpd = Convert.ToString(DT7.Rows(0)("CPD"))
        VarLinea = Convert.ToString(DT7.Rows(0)("linea"))
        VarContraServ = Convert.ToString(DT7.Rows(0)("contraserv"))
        ' NEXO is overwritten with the value as stored. The final grid query trims it before use.
        NEXO = Convert.ToString(DT7.Rows(0)("NEXO"))
        Dim fecha2 As String
        Dim fecha1 As String
        fecha2 = Convert.ToString(DT7.Rows(0)("FECHAFIN"))
        fecha1 = Convert.ToString(DT7.Rows(0)("FECHAINICIO"))
        letra = Convert.ToString(DT7.Rows(0)("LETRACONTRATO"))
        NOVOFACTURAR = Convert.ToString(DT7.Rows(0)("NOVOFACTURAR"))
        NOVOFUNCIONES = Convert.ToString(DT7.Rows(0)("NOVOFUNCIONES"))
        NOVOSERVICIO = Convert.ToString(DT7.Rows(0)("NOVOSERVICIO"))
        DNI = Convert.ToString(DT7.Rows(0)("DNI"))
        NOVODIMENSION = Convert.ToString(DT7.Rows(0)("NOVODIMENSION"))
        NOVOSALON = Convert.ToString(DT7.Rows(0)("NOVOSALON"))
        NOVOEVENTO = Convert.ToString(DT7.Rows(0)("NOVOEVENTO"))
        VarIDDPTO = Convert.ToString(DT7.Rows(0)("IDDPTO"))
        VarProyecto = Convert.ToString(DT7.Rows(0)("PROYECTO"))
        VarServicioOEtt = Convert.ToString(DT7.Rows(0)("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(DT7.Rows(0)("HABITAOHORAS"))

        ' The zone columns are copied only for EMPRESA "1". Every other company gets empty zones
        ' in the daily rows.
        If valorEmpresa = "1" Then
            VarZona = Convert.ToString(DT7.Rows(0)("zona"))
            Varzonafax = Convert.ToString(DT7.Rows(0)("zona2"))

        Else
            VarZona = ""
            Varzonafax = ""
        End If

        ' Assumes FECHAFIN converts to text as dd/MM/yyyy. For example, "31/05/2024" gives day 31,
        ' month 05 and year 2024, and the string concatenation makes final1 20240531.
        Dim dia1 As String
        dia1 = Mid(fecha2, 1, 2)
        Dim mes1 As String
        mes1 = Mid(fecha2, 4, 2)
        Dim anno1 As String
        anno1 = Mid(fecha2, 7, 4)

        Dim final1 As Integer
        USUARIOTXT2 = ""

        final1 = (anno1 + mes1 + dia1)
        ' USUARIOTXT2 is the fixed last day in dd/MM/yyyy form and stays unchanged through the
        ' loop.
        USUARIOTXT2 = dia1 & "/" & mes1 & "/" & anno1

        Dim dia2 As String
        dia2 = Mid(fecha1, 1, 2)
        Dim mes2 As String
        mes2 = Mid(fecha1, 4, 2)
        Dim anno2 As String
        anno2 = Mid(fecha1, 7, 4)


        USUARIOTXT = ""
        ' USUARIOTXT is the moving day cursor. It starts at FECHAINICIO, and each pass uses it as
        ' the row date before advancing it by one day.
        USUARIOTXT = dia2 & "/" & mes2 & "/" & anno2

        ' The count is inclusive: from 01/05/2024 to 31/05/2024 DateDiff gives 30, plus 1 is 31
        ' days. The string dates are converted by DateDiff using the current culture.
        DiasSemanal = DateDiff("d", fecha1, fecha2) + 1
        ' HorasDia becomes the hours written to both horas and horas2 of each daily row.
        HorasDia = TextBox2DC.Text

        ' VB evaluates the For upper bound once, on entry. Later changes to DiasSemanal inside the
        ' loop do not change how many passes run.
        For i = 1 To DiasSemanal


            Dim SQL4 As SqlCommand
            ' This looks for daily rows of the same worker and company on the current day whose
            ' ESTADO is NULL or anything except C, F and P. Rows are grouped per date and client,
            ' and only the first group is reported.
            SQL4 = New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fecha))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
            SQL4.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
            SQL4.Parameters.AddWithValue("@empresa", valorEmpresa)
            SQL4.Parameters.AddWithValue("@fecha", USUARIOTXT)
            Dim SDA4 As New SqlDataAdapter(SQL4)
            Dim DT4 As New DataTable
            Try
                SDA4.Fill(DT4)

            Catch ex As Exception
                MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' A Yes answer falls through to the INSERT, giving the worker a second daily row that
            ' day.
            If DT4.Rows.Count > 0 Then
                Dim HorasPuestas As Double
                HorasPuestas = Convert.ToDouble(DT4.Rows(0)("totalhoras"))
                Dim dialogo As MsgBoxResult = MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL DIA " &
                                                     Mid(Convert.ToString(DT4.Rows(0)("FECHAINICIO")), 1, 10) & " EN " & Trim(Convert.ToString(DT4.Rows(0)("CLIENTE"))) & " CON " &
                                                     HorasPuestas & " HORAS", vbYesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                If dialogo = MsgBoxResult.Yes Then
                    'no hay nada, se continua
                    HorasPuestas = HorasPuestas + Convert.ToDouble(TextBox2DC.Text)
                Else
                    ' A No skips only the INSERT. The code after the label still advances the
                    ' date, the ID counter and the hour total, so the skipped day leaves an unused
                    ' ID.
                    GoTo no
                    'saltamos para no introducir en la BBDD
                End If

            End If


            ' Each daily row copies the parent's fields and fixes FECHAINICIO = FECHAFIN = the
            ' current day. It sets CONFIRMADO 'S', RESUELTA 'S', MODIFICADA 'N' and CONTABILIZADA
            ' 'S'. HORAENTRADA2/HORASALIDA2 reuse the first entry and exit times, and horas2
            ' repeats horas.
            Dim SQL As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO, HORAENTRADA2, 
                HORASALIDA2,horas2,LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, PROYECTO,
                SERVICIOOETT,HABITAOHORAS,PARCIALIDAD,linea,contraserv,zona,version,zona2) 
                VALUES(@codigo,@fecha,@fecha,@recepcion,@entrada,
                @salida,@recibido,
                @cli,@cli2,@cat,@clie,@clie2,@cate,@salon,@grupo,
                @pedido,@observa,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
                @param1,@empresa,@centro,@horascontrato,@dpto,@idtrabajador
                ,@trabajador,@cpd,@nexo,@entrada,
                @salida, @param1, @letra,@facturar,@funciones,@servicio,@dimension,
                @novosalon,@evento,@dni,@iddpto,@proyecto,@servicioett,
                @habitaohoras,@param2,@linea,@contraserv,@zona,@version,@zonafax )", ConexionPrivavia)

            ' Fill on the adapter is what executes the INSERT. It returns no rows, so DT3 stays
            ' empty.
            Dim SDA3 As New SqlDataAdapter(SQL)
            Dim DT3 As New DataTable

            SQL.Parameters.AddWithValue("@param1", HorasDia)
            SQL.Parameters.AddWithValue("@param2", porcentaje1)
            SQL.Parameters.AddWithValue("@codigo", CStr(codigo))
            SQL.Parameters.AddWithValue("@fecha", USUARIOTXT)
            ' The reception stamp is the click time converted to text with the current culture,
            ' the same for every day in the run.
            SQL.Parameters.AddWithValue("@recepcion", CStr(ahora))
            SQL.Parameters.AddWithValue("@entrada", MaskedTextBox1DC.Text)
            SQL.Parameters.AddWithValue("@salida", MaskedTextBox2DC.Text)
            SQL.Parameters.AddWithValue("@recibido", If(NOMBREACCESO, ""))
            SQL.Parameters.AddWithValue("@cli", Cli)
            SQL.Parameters.AddWithValue("@cli2", CLI2)
            SQL.Parameters.AddWithValue("@cat", CAT)
            SQL.Parameters.AddWithValue("@clie", CliE)
            SQL.Parameters.AddWithValue("@clie2", CLIE2)
            SQL.Parameters.AddWithValue("@cate", CATE)
            ' Salon, group and project come from the text boxes at click time, not from the parent
            ' row, so all days get the same values.
            SQL.Parameters.AddWithValue("@salon", TextBox3DC.Text)
            SQL.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
            SQL.Parameters.AddWithValue("@pedido", PedidoPor)
            SQL.Parameters.AddWithValue("@observa", Observa)
            SQL.Parameters.AddWithValue("@idpadre", ResIDPadre)
            SQL.Parameters.AddWithValue("@empresa", valorEmpresa)
            SQL.Parameters.AddWithValue("@centro", valorCentro)
            SQL.Parameters.AddWithValue("@horascontrato", HorasContrato)
            SQL.Parameters.AddWithValue("@dpto", Dpto)
            SQL.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
            SQL.Parameters.AddWithValue("@trabajador", ResTrabajador)
            SQL.Parameters.AddWithValue("@cpd", cpd)
            SQL.Parameters.AddWithValue("@nexo", NEXO)
            SQL.Parameters.AddWithValue("@letra", If(CStr(letra), ""))
            SQL.Parameters.AddWithValue("@facturar", If(NOVOFACTURAR, ""))
            SQL.Parameters.AddWithValue("@funciones", If(NOVOFUNCIONES, ""))
            SQL.Parameters.AddWithValue("@servicio", If(NOVOSERVICIO, ""))
            SQL.Parameters.AddWithValue("@dimension", If(NOVODIMENSION, ""))
            SQL.Parameters.AddWithValue("@novosalon", If(NOVOSALON, ""))
            SQL.Parameters.AddWithValue("@evento", If(NOVOEVENTO, ""))
            SQL.Parameters.AddWithValue("@dni", DNI)
            SQL.Parameters.AddWithValue("@iddpto", VarIDDPTO)
            SQL.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
            SQL.Parameters.AddWithValue("@servicioett", If(VarServicioOEtt, ""))
            SQL.Parameters.AddWithValue("@habitaohoras", If(VarHabitaoHoras, ""))
            SQL.Parameters.AddWithValue("@linea", If(VarLinea, ""))
            SQL.Parameters.AddWithValue("@contraserv", If(VarContraServ, ""))
            SQL.Parameters.AddWithValue("@zona", If(VarZona, ""))
            SQL.Parameters.AddWithValue("@version", If(VERSIONsgt, ""))
            SQL.Parameters.AddWithValue("@zonafax", If(Varzonafax, ""))

            Try
                SDA3.Fill(DT3)


            Catch ex As Exception
                ' Each day is inserted by its own command. Leaving here keeps the rows already
                ' written for earlier days, and the grid is not refreshed.
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

no:

            Dim INISEMANA As Date
            ' Parsing uses the current culture, so this relies on it reading the dd/MM/yyyy text
            ' the way it was written. For example "31/05/2024" advances to "01/06/2024".
            INISEMANA = Date.Parse(USUARIOTXT)



            USUARIOTXT = INISEMANA.AddDays(1).ToString("dd/MM/yyyy")
            codigo = codigo + 1
            todoaslashoras = todoaslashoras + (TextBox2DC.Text)


            ' This is the number of days left, counting the new cursor day. After the last pass
            ' the cursor is one day past the end, so DiasSemanal ends at 0 (-1 + 1), which is the
            ' value the opening check sees next time.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1

        Next
        Label6.Text = todoaslashoras
        Dim SQL3 As SqlCommand
        ' Cadena1 is appended to the text, so the grid shows only the daily rows of this NEXO in
        ' the chosen year and month, ordered by date.
        SQL3 = New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')" & Cadena1 & "   
                                    order by FECHAINICIO", ConexionPrivavia)
        SQL3.Parameters.AddWithValue("@nexo", Trim(NEXO))

        Dim SDA6 As New SqlDataAdapter(SQL3)
        Dim DT6 As New DataTable
        Try
            SDA6.Fill(DT6)


        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1DC.DataSource = DT6

        DataGridView1DC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' The column indexes follow the SELECT order. Adding or moving a column in that query
        ' shifts every header, width and visibility set here.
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
        ' Columns 9 to 18 (id, nexo, the NOVO fields, idpadre and contrato) stay in the bound
        ' table but are hidden from the user.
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

        ' Column 19 is observaciones, shown with the same orange header as the visible columns 0
        ' to 8 below.
        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150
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

        Me.Cursor = Cursors.Default
        ' Focus returns to the date picker once the grid is filled.
        DateTimePicker1DC.Select()
    End Sub

End Class
