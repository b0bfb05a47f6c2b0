' Generates one 'DIARIO DE CONTRATO' row in Restauracion for each day of the month picked in
' DateTimePicker1DC that falls inside the contract window fechi2 to fechs2, then reloads the grid
' with that month's daily rows. A single click handler drives the whole path. It clips the month
' to the contract dates, reads the next free ID and loads the parent contract row matched by NEXO
' into shared variables. It then inserts one row per day, copying the parent's fields plus the
' hours, times, location, group and project typed on the form. Before each insert it looks for
' another active daily row for the same worker and company on that date, and lets the user skip
' that day. Values such as fechi2, fechs2 and the picker date are cut by character position, so
' they must render as dd/MM/yyyy.
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4DC.Click
        If DateTimePicker1DC.Value < fechi2 And DateTimePicker1DC.Value > fechs2 Then
        Else

        End If
        Me.Cursor = Cursors.WaitCursor

        ' Day 1 of the month shown in the picker; DateSerial builds it from year and month, so the
        ' day chosen in the picker doesn't matter.
        Dim primer As Date = DateSerial(Year(DateTimePicker1DC.Value), Month(DateTimePicker1DC.Value), 1)
        ' The contract start is rebuilt from its year and month plus the first two characters of
        ' its text form, which assumes the day comes first as two digits. When the contract begins
        ' mid-month, the range starts there instead of on day 1.
        Dim primercontrato As Date = DateSerial(Year(fechi2), Month(fechi2), Mid(fechi2, 1, 2))
        If primer < primercontrato Then
            primer = primercontrato
        End If
        ' Day 0 of the following month is the last day of this one, and DateSerial rolls month 13
        ' into January, so December still gives the 31st. Example: a picker in February 2024
        ' yields 29/02/2024.
        Dim ultimo As Date = DateSerial(Year(DateTimePicker1DC.Value), Month(DateTimePicker1DC.Value) + 1, 0)
        ' The contract end is rebuilt the same way; if it falls before the month end, the range
        ' stops on that day.
        Dim ultimocontrato As Date = DateSerial(Year(fechs2), Month(fechs2), Mid(fechs2, 1, 2))

        If ultimocontrato < ultimo Then
            ultimo = ultimocontrato
        End If
        ' Inclusive count of days to generate. Example: picker in March 2024 with a contract from
        ' 10/03/2024 to 20/04/2024 gives primer 10 March, ultimo 31 March, and DiasSemanal 31 - 10
        ' + 1 = 22.
        DiasSemanal = DateDiff("d", primer, ultimo) + 1

        fechiC = DateTimePicker1DC.Value
        fechsC = DateTimePicker1DC.Value


        Dim dia1 As String
        ' The day comes from the clipped last date, while the month and year come from the
        ' picker's text; positions 4-5 and 7-10 assume dd/MM/yyyy.
        dia1 = Mid(ultimo, 1, 2)

        Dim mes1 As String
        mes1 = Mid(fechsC, 4, 2)

        Dim ano1 As String
        ano1 = Mid(fechsC, 7, 4)

        USUARIOTXT2 = ""
        Dim fechs As Integer
        fechs = ano1 & mes1 & dia1
        ' USUARIOTXT2 ends as the last day to generate, in dd/MM/yyyy, and DiasSemanal is
        ' recomputed from it at the end of each pass.
        USUARIOTXT2 = dia1 & "/" & mes1 & "/" & ano1

        Dim dia As String
        ' The start is split the same way: the day comes from the clipped first date and the month
        ' and year from the picker, giving USUARIOTXT, the date of the row about to be inserted.
        dia = Mid(primer, 1, 2)

        Dim mes As String
        mes = Mid(fechiC, 4, 2)

        Dim ano As String
        ano = Mid(fechiC, 7, 4)

        USUARIOTXT = ""
        USUARIOTXT = dia & "/" & mes & "/" & ano

        ' HorasDia is the hours per day from the form; it goes into both hours columns of each new
        ' row.
        HorasDia = TextBox2DC.Text


        Dim entrada As Date
        entrada = DateTimePicker1DC.Value

        Dim horass As Date
        ' Timestamp of this run, sent as FECHARECEPCION, so every row created by one click carries
        ' the same value.
        horass = Date.Now

        Dim numero As Integer
        numero = 1
        Can = 1
        Try
            ' PARCIALIDAD for each row is the hours per day times Varinicial over Canthoras,
            ' rounded to two decimals; for example, 4 and 100 over 40 give 10.00. Any exception in
            ' the calculation leaves it at 0 instead of stopping the run.
            porcentaje1 = (HorasDia * Varinicial) / Canthoras
            porcentaje1 = Format(porcentaje1, "0.00")
        Catch ex As Exception
            porcentaje1 = 0
        End Try

        'buscamos la maxima ID
        Dim sSQLT As String = " SELECT MAX(ID) ID FROM Restauracion"
        ' Reads the highest existing ID; the rows created here get IDs counted up from it in code
        ' rather than by the database.
        Dim cmd As New SqlClient.SqlCommand(sSQLT, ConexionPrivavia)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        Dim dt As New DataTable

        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim IDMAX As Integer
        ' The first new ID is one past the maximum. The loop adds one after every day, whether
        ' that day's row was inserted or skipped, so a skipped day leaves a gap.
        IDMAX = Convert.ToString(dt.Rows(0)("ID"))
        IDMAX = IDMAX + 1
        ' Cadena1 is cleared right before use, so the first branch below always applies and the
        ' fragment starts with the year condition.
        Cadena1 = ""


        ANNO = ComboBox5DC.SelectedItem

        If Cadena1 = "" Then
            ' These are extra WHERE conditions for the grid reload at the end: the year from
            ' ComboBox5DC, then the month from ComboBox7DC. They only filter which rows are shown
            ' and play no part in which days are inserted.
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If

        Dim seleccion As Object = ComboBox7DC.SelectedItem
        ' Maps the Spanish month name to its number for MES and to a MONTH(fechainicio) condition.
        ' A selection that matches no case leaves MES as it was and adds no month filter, so the
        ' reload would show the whole year.
        Select Case seleccion
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                End If
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                End If
        End Select

        'sacamos el padre

        Dim sSQLC As String = "select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT,HABITAOHORAS,linea,contraserv,zona,zona2
             from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') "
        Dim cmd1 As New SqlClient.SqlCommand(sSQLC, ConexionPrivavia)
        cmd1.Parameters.AddWithValue("@nexo", NEXO & "")
        Dim da1 As New SqlClient.SqlDataAdapter(cmd1)
        Dim dt1 As New DataTable

        Try
            da1.Fill(dt1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Without a parent there is nothing to copy into the daily rows, so the run ends before
        ' any insert.
        If dt1.Rows.Count = 0 Then
            MsgBox("No se ha encontrado el contrato", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Each parent field is copied into a shared variable that the insert reads on every pass;
        ' Convert.ToString turns database nulls into empty strings.
        ResIDPadre = Convert.ToString(dt1.Rows(0)("IDPADRE"))
        Cli = Convert.ToString(dt1.Rows(0)("IDCLIENTE"))
        CLI2 = Convert.ToString(dt1.Rows(0)("IDSUBCLIENTE"))
        CAT = Convert.ToString(dt1.Rows(0)("IDCATEGORIA"))
        CliE = Convert.ToString(dt1.Rows(0)("CLIENTE"))
        CLIE2 = Convert.ToString(dt1.Rows(0)("SUBCLIENTE"))
        CATE = Convert.ToString(dt1.Rows(0)("CATEGORIA"))
        PedidoPor = Convert.ToString(dt1.Rows(0)("pedidopor"))
        Observa = Convert.ToString(dt1.Rows(0)("observaciones"))
        ResTipoContrato = Convert.ToString(dt1.Rows(0)("TIPOCONTRATO"))
        valorEmpresa = Convert.ToString(dt1.Rows(0)("EMPRESA"))
        valorCentro = Convert.ToString(dt1.Rows(0)("CENTRO"))
        HorasContrato = Convert.ToString(dt1.Rows(0)("HORASCONTRATO"))
        Dpto = Convert.ToString(dt1.Rows(0)("departamento"))
        ResTrabajadorSYDANIA = Convert.ToString(dt1.Rows(0)("IDTRABAJADOR"))
        ResTrabajador = Convert.ToString(dt1.Rows(0)("TRABAJADOR"))
        cpd = Convert.ToString(dt1.Rows(0)("CPD"))
        VarLinea = Convert.ToString(dt1.Rows(0)("linea"))
        VarContraServ = Convert.ToString(dt1.Rows(0)("contraserv"))
        ' NEXO is overwritten with the value stored on the parent row, and that value is the one
        ' the inserts and the final reload use.
        NEXO = Convert.ToString(dt1.Rows(0)("NEXO"))
        Dim resConFin As String = Convert.ToString(dt1.Rows(0)("FECHAFIN"))
        Dim resConInicio As String = Convert.ToString(dt1.Rows(0)("FECHAINICIO"))
        letra = Convert.ToString(dt1.Rows(0)("LETRACONTRATO"))
        NOVOFACTURAR = Convert.ToString(dt1.Rows(0)("NOVOFACTURAR"))
        NOVOFUNCIONES = Convert.ToString(dt1.Rows(0)("NOVOFUNCIONES"))
        NOVOSERVICIO = Convert.ToString(dt1.Rows(0)("NOVOSERVICIO"))
        DNI = Convert.ToString(dt1.Rows(0)("DNI"))
        NOVODIMENSION = Convert.ToString(dt1.Rows(0)("NOVODIMENSION"))
        NOVOSALON = Convert.ToString(dt1.Rows(0)("NOVOSALON"))
        NOVOEVENTO = Convert.ToString(dt1.Rows(0)("NOVOEVENTO"))
        VarIDDPTO = Convert.ToString(dt1.Rows(0)("IDDPTO"))
        VarProyecto = Convert.ToString(dt1.Rows(0)("PROYECTO"))
        VarServicioOEtt = Convert.ToString(dt1.Rows(0)("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(dt1.Rows(0)("HABITAOHORAS"))

        ' Zone values are copied only for company "1"; for any other company both zone columns get
        ' empty strings.
        If valorEmpresa = "1" Then
            VarZona = Convert.ToString(dt1.Rows(0)("zona"))
            Varzonafax = Convert.ToString(dt1.Rows(0)("zona2"))
        Else
            VarZona = ""
            Varzonafax = ""
        End If



        ' The For limit is read once on entry, so reassigning DiasSemanal at the end of the body
        ' doesn't change the number of passes. Each pass handles the date held in USUARIOTXT.
        For actual = 1 To DiasSemanal
            'miramos si ya tiene una peticion asignada en el mismo dia
            Dim sSQLNOCONTRATO As String = "SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador =@idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO =@fecha))
                                        group by idtrabajador, FECHAINICIO,cliente"
            Dim cmdCONTRA As New SqlClient.SqlCommand(sSQLNOCONTRATO, ConexionPrivavia)
            cmdCONTRA.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA & "")
            cmdCONTRA.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            cmdCONTRA.Parameters.AddWithValue("@fecha", USUARIOTXT & "")
            Dim daCONTRA As New SqlClient.SqlDataAdapter(cmdCONTRA)
            Dim dtCONTRA As New DataTable

            Try
                daCONTRA.Fill(dtCONTRA)
            Catch ex As Exception
                MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Only the first grouped row is shown in the prompt. Yes goes on to the insert. No
            ' jumps to salir, skipping the insert but still advancing the date, the ID and the
            ' hours total.
            If dtCONTRA.Rows.Count > 0 Then
                Dim HORASDIARIO As Double
                HORASDIARIO = Convert.ToDouble(dtCONTRA.Rows(0)("totalhoras"))
                Dim resultadoDiario As MsgBoxResult
                resultadoDiario = MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL DIA " & Mid(Convert.ToString(dtCONTRA.Rows(0)("FECHAINICIO")), 1, 10) & " EN " & Trim(Convert.ToString(dtCONTRA.Rows(0)("CLIENTE"))) & " CON " & HORASDIARIO & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                If resultadoDiario = vbYes Then
                    HORASDIARIO = HORASDIARIO + Convert.ToDouble(TextBox2DC.Text)
                Else
                    GoTo salir
                End If
            End If

            ' Builds one daily row from the parent's fields. FECHAINICIO and FECHAFIN both get the
            ' day, the second entry and exit times repeat the first, and horas2 repeats horas. The
            ' flags are fixed as CONFIRMADO 'S', RESUELTA 'S', MODIFICADA 'N' and CONTABILIZADA
            ' 'S'.
            Dim sSQL As String = "INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO, HORAENTRADA2, 
                HORASALIDA2,horas2,LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, 
                PROYECTO,SERVICIOOETT,HABITAOHORAS,PARCIALIDAD,linea,contraserv,zona,version,zona2) 
                VALUES(@id,@fecha,@fecha,@recepcion,@entrada,
                @salida,@recibidopor,
                @cli,@cli2,@cat,@clie,@clie2,@cate,@salon,@grupo,
                @pedidopor,@observa,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
                @param1,@empresa,@centro,@horascontrato,@dpto,@idtrabajador
                ,@trabajador,@cpd,@nexo,@entrada,
                @salida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
                @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servicio,
                @habitaohoras,@param2,@linea,@contraserv,@zona,@version ,@zona2)"
            Dim cmdSQL As New SqlClient.SqlCommand(sSQL, ConexionPrivavia)

            Dim da3 As New SqlClient.SqlDataAdapter(cmdSQL)
            Dim dt3 As New DataTable
            cmdSQL.Parameters.AddWithValue("@param1", HorasDia)
            cmdSQL.Parameters.AddWithValue("@param2", porcentaje1)
            cmdSQL.Parameters.AddWithValue("@id", IDMAX)
            cmdSQL.Parameters.AddWithValue("@fecha", USUARIOTXT & "")
            cmdSQL.Parameters.AddWithValue("@recepcion", CStr(horass))
            cmdSQL.Parameters.AddWithValue("@entrada", MaskedTextBox1DC.Text)
            cmdSQL.Parameters.AddWithValue("@salida", MaskedTextBox2DC.Text)
            cmdSQL.Parameters.AddWithValue("@recibidopor", NOMBREACCESO & "")
            cmdSQL.Parameters.AddWithValue("@cli", Cli & "")
            cmdSQL.Parameters.AddWithValue("@cli2", CLI2 & "")
            cmdSQL.Parameters.AddWithValue("@cat", CAT & "")
            cmdSQL.Parameters.AddWithValue("@clie", CliE & "")
            cmdSQL.Parameters.AddWithValue("@clie2", CLIE2 & "")
            cmdSQL.Parameters.AddWithValue("@cate", CATE & "")
            ' Location and group, like the project below, come from the form rather than the
            ' parent, so every day of this run gets the values typed now.
            cmdSQL.Parameters.AddWithValue("@salon", TextBox3DC.Text)
            cmdSQL.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
            cmdSQL.Parameters.AddWithValue("@pedidopor", PedidoPor & "")
            cmdSQL.Parameters.AddWithValue("@observa", Observa & "")
            cmdSQL.Parameters.AddWithValue("@idpadre", ResIDPadre & "")
            cmdSQL.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            cmdSQL.Parameters.AddWithValue("@centro", valorCentro & "")
            cmdSQL.Parameters.AddWithValue("@horascontrato", HorasContrato)
            cmdSQL.Parameters.AddWithValue("@dpto", Dpto & "")
            cmdSQL.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA & "")
            cmdSQL.Parameters.AddWithValue("@trabajador", ResTrabajador & "")
            cmdSQL.Parameters.AddWithValue("@cpd", cpd & "")
            cmdSQL.Parameters.AddWithValue("@nexo", NEXO & "")
            cmdSQL.Parameters.AddWithValue("@letra", letra & "")
            cmdSQL.Parameters.AddWithValue("@novofacturar", NOVOFACTURAR & "")
            cmdSQL.Parameters.AddWithValue("@novofunciones", NOVOFUNCIONES & "")
            cmdSQL.Parameters.AddWithValue("@novoservicio", NOVOSERVICIO & "")
            cmdSQL.Parameters.AddWithValue("@novodimension", NOVODIMENSION & "")
            cmdSQL.Parameters.AddWithValue("@novosalon", NOVOSALON & "")
            cmdSQL.Parameters.AddWithValue("@novoevento", NOVOEVENTO & "")
            cmdSQL.Parameters.AddWithValue("@dni", DNI & "")
            cmdSQL.Parameters.AddWithValue("@iddpto", VarIDDPTO & "")
            cmdSQL.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
            cmdSQL.Parameters.AddWithValue("@servicio", VarServicioOEtt & "")
            cmdSQL.Parameters.AddWithValue("@habitaohoras", VarHabitaoHoras & "")
            cmdSQL.Parameters.AddWithValue("@linea", VarLinea & "")
            cmdSQL.Parameters.AddWithValue("@contraserv", VarContraServ & "")
            cmdSQL.Parameters.AddWithValue("@zona", VarZona & "")
            cmdSQL.Parameters.AddWithValue("@version", VERSIONsgt & "")
            cmdSQL.Parameters.AddWithValue("@zona2", Varzonafax & "")
            ' Fill executes the INSERT, which returns no rows. On failure the handler exits, and
            ' any rows already inserted for earlier days remain.
            Try
                da3.Fill(dt3)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default

                Exit Sub
            End Try
salir:
            ' Moves to the next day: the dd/MM/yyyy text is parsed with the current culture, one
            ' day is added, and the result is formatted back.
            Dim dte1 As DateTime = Date.Parse(USUARIOTXT)
            USUARIOTXT = dte1.AddDays(1).ToString("dd/MM/yyyy")
            IDMAX = IDMAX + 1
            todoaslashoras = todoaslashoras + TextBox2DC.Text
            ' This value is recomputed but not used by the For. After the last pass USUARIOTXT is
            ' one day past USUARIOTXT2, so DiasSemanal ends at -1 + 1 = 0.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
        Next
        Label6.Text = todoaslashoras
        ' Reloads every daily row of this contract, narrowed by Cadena1 to the chosen year and
        ' month and ordered by date; rows created by earlier runs appear too.
        Dim sSQL1 As String = "Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')" & Cadena1 & "   
                                    order by FECHAINICIO"
        Dim cmd3 As New SqlClient.SqlCommand(sSQL1, ConexionPrivavia)
        cmd3.Parameters.AddWithValue("@nexo", Trim(NEXO))
        Dim da4 As New SqlClient.SqlDataAdapter(cmd3)
        Dim dt4 As New DataTable
        Try
            da4.Fill(dt4)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        ' The column indexes below follow the SELECT order: 0 to 8 are shown, 9 to 18 (id through
        ' contrato) are hidden, and 19 is observaciones. Adding or reordering fields in the query
        ' shifts every index after the change.
        DataGridView1DC.DataSource = dt4

        DataGridView1DC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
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

        ' Focus returns to the date picker, ready for the next month.
        DateTimePicker1DC.Select()


    End Sub
End Class
