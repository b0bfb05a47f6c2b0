' Generates one daily attendance row ('DIARIO DE CONTRATO') in Restauracion for each day of a
' contract's date span, then reloads the form's grid. The click handler reads the contract row for
' NEXODC into shared form fields and checks the span's type and length. It then walks the days,
' moving FechainicioDC forward by one each pass. For each day it checks the hours already booked,
' clashing shifts and closed billing months before inserting a row that copies the contract and
' takes its times and hours from the form. A failed query, a clash or a closed month ends the
' whole run and keeps the days already inserted, while a declined prompt or the hours cap skips
' only that day.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Math
Imports System.Drawing.Printing
Partial Public Class DatosContrato
    Inherits Form

    ''' <summary>
    ''' Each generated row takes its times from MaskedTextBox1DC and MaskedTextBox2DC and its hours
    ''' from TextBox2DC. Its location, group and project come from TextBox3DC, TextBox1DC and
    ''' TextBoxpDC; every other descriptive column copies the contract. The combo boxes only filter
    ''' the grid that is shown at the end.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5DC.Click
        ' CliDC and valorEmpresaDC still hold what an earlier read stored, because this run
        ' reloads them from the contract only further down. The guard therefore tests the previous
        ' values together with IDDPTO.
        If (CliDC = "72" And valorEmpresaDC = "1") And (IDDPTO = "1" Or IDDPTO = "2") Then
            MsgBox("Se tiene que rellenar uno a uno para ponerle el proyecto")
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Every exit path below sets the cursor back to Default before leaving, so the wait cursor
        ' never stays on after an error.
        Cursor = Cursors.WaitCursor
        Dim FECHADESDE As DateTime = DateTimePicker1DC.Value
        ' Captured once, so every row inserted in this run carries the same reception timestamp.
        ' CStr formats it with the current culture.
        Dim FECHAHASTA As DateTime = DateTime.Now
        Dim numperiodos As Integer = 1
        Can = 1
        ' Running total of the hours actually inserted. Days that are skipped add nothing, and the
        ' total is shown in Label6 at the end.
        todoaslashoras = 0
        ' HorasDia is read from TextBox2DC here, so this uses the hours currently entered.
        ' Example: 6 * 100 / 40 = 15, stored as "15.00" and written to PARCIALIDAD on every
        ' generated day.
        HorasDia = TextBox2DC.Text
        porcentaje1 = (HorasDia * Varinicial) / Canthoras
        porcentaje1 = Format((porcentaje1), "0.00")
        ' MAX(ID) returns one row even on an empty table, with a NULL ID.
        Dim siguiente1 As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        Dim adaptador1 As New SqlDataAdapter(siguiente1)
        Dim tabla1 As New DataTable()
        Try
            adaptador1.Fill(tabla1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim Codigo As Integer
        Codigo = Convert.ToString(tabla1.Rows(0)("ID"))
        Codigo = Codigo + 1

        ' Cadena1 is reset here, so the year clause always starts the filter and every month case
        ' below takes its append branch. With year Y and "MARZO", the result is " AND
        ' YEAR(fechainicio)='Y'  AND MONTH(fechainicio)='3'".
        Cadena1 = ""
        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If

        ' A selection outside these twelve names leaves MES unchanged and filters the grid by year
        ' only. The filter text is concatenated into the final grid query, not passed as a
        ' parameter.
        Select Case (ComboBox7DC.SelectedItem)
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
        ' Loads the contract itself, not its daily rows: types 'DIARIO DE CONTRATO' and 'PRESENCIA
        ' SIN' are excluded, and so are states F and C. A NULL ESTADO counts as open.
        Dim comando As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,zona2
             from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
        comando.Parameters.AddWithValue("@nexo", TextoSql(NEXODC))
        Dim adaptador As New SqlDataAdapter(comando)
        Dim tabla As New DataTable()
        Try
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Rows(0) requires at least one match for NEXODC. When several rows match, only the first
        ' is copied, and its values go into every daily row inserted below.
        ResIDPadreDC = Convert.ToString(tabla.Rows(0)("IDPADRE"))
        CliDC = Convert.ToString(tabla.Rows(0)("IDCLIENTE"))
        Cli2DC = Convert.ToString(tabla.Rows(0)("IDSUBCLIENTE"))
        CATDC = Convert.ToString(tabla.Rows(0)("IDCATEGORIA"))
        CliEDC = Convert.ToString(tabla.Rows(0)("CLIENTE"))
        CLIE2DC = Convert.ToString(tabla.Rows(0)("SUBCLIENTE"))
        CATEDC = Convert.ToString(tabla.Rows(0)("CATEGORIA"))
        PedidoPor = Convert.ToString(tabla.Rows(0)("pedidopor"))
        Observa = Convert.ToString(tabla.Rows(0)("observaciones"))
        ResTipoContrato = Convert.ToString(tabla.Rows(0)("TIPOCONTRATO"))
        valorEmpresaDC = Convert.ToString(tabla.Rows(0)("EMPRESA"))
        valorCentroDC = Convert.ToString(tabla.Rows(0)("CENTRO"))
        HorasContrato = Convert.ToString(tabla.Rows(0)("HORASCONTRATO"))
        Dpto = Convert.ToString(tabla.Rows(0)("departamento"))
        ResTrabajadorTTIDC = Convert.ToString(tabla.Rows(0)("IDTRABAJADOR"))
        ResTrabajadorDC = Convert.ToString(tabla.Rows(0)("TRABAJADOR"))
        cpd = Convert.ToString(tabla.Rows(0)("CPD"))
        VarLineaDC = Convert.ToString(tabla.Rows(0)("linea"))
        VarContraServDC = Convert.ToString(tabla.Rows(0)("contraserv"))
        NEXODC = Convert.ToString(tabla.Rows(0)("NEXO"))
        Dim FECHAFIN2 As String
        ' Keeping only the first 10 characters assumes the text begins with dd/MM/yyyy.
        FECHAFIN2 = Mid(Convert.ToString(tabla.Rows(0)("FECHAFIN")), 1, 10)
        Dim FECHAIN2 As String
        FECHAIN2 = Mid(Convert.ToString(tabla.Rows(0)("fechainicio")), 1, 10)
        Dim HORAENTRADA As String
        HORAENTRADA = Trim(Convert.ToString(tabla.Rows(0)("horaentrada")))
        Dim HORASALIDA As String
        HORASALIDA = Trim(Convert.ToString(tabla.Rows(0)("horasalida")))
        letra = Convert.ToString(tabla.Rows(0)("LETRACONTRATO"))
        NOVOFACTURAR = Convert.ToString(tabla.Rows(0)("NOVOFACTURAR"))
        NOVOFUNCIONES = Convert.ToString(tabla.Rows(0)("NOVOFUNCIONES"))
        NOVOSERVICIO = Convert.ToString(tabla.Rows(0)("NOVOSERVICIO"))
        DNI = Convert.ToString(tabla.Rows(0)("DNI"))
        NOVODIMENSION = Convert.ToString(tabla.Rows(0)("NOVODIMENSION"))
        NOVOSALON = Convert.ToString(tabla.Rows(0)("NOVOSALON"))
        NOVOEVENTO = Convert.ToString(tabla.Rows(0)("NOVOEVENTO"))
        VarIDDPTO = Convert.ToString(tabla.Rows(0)("IDDPTO"))
        VarProyecto = Convert.ToString(tabla.Rows(0)("PROYECTO"))
        VarServicioOEtt = Convert.ToString(tabla.Rows(0)("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(tabla.Rows(0)("HABITAOHORAS"))
        ' Zone values are copied only for company "1"; for any other company both zone columns are
        ' inserted as empty strings.
        If valorEmpresaDC = "1" Then
            VarZona = Convert.ToString(tabla.Rows(0)("zona"))
            Varzonafax = Convert.ToString(tabla.Rows(0)("zona2"))
        Else
            VarZona = ""
            Varzonafax = ""
        End If
        ' Splits the dd/MM/yyyy text by position: characters 1–2 are the day, 4–5 the month and
        ' 7–10 the year.
        Dim dia1 = Mid(FECHAFIN2, 1, 2)
        Dim mes1 = Mid(FECHAFIN2, 4, 2)
        Dim anno1 = Mid(FECHAFIN2, 7, 4)
        FechainicioDC2 = ""
        Dim final1 As Integer
        ' Joining the parts as year, month, day gives a yyyyMMdd number.
        final1 = anno1 & mes1 & dia1
        ' FechainicioDC2 holds the contract's end date, despite its name. It is the fixed target
        ' that DiasSemanal is measured against at the end of each pass.
        FechainicioDC2 = dia1 & "/" & mes1 & "/" & anno1

        Dim dia2 = Mid(FECHAIN2, 1, 2)
        Dim mes2 = Mid(FECHAIN2, 4, 2)
        Dim anno2 = Mid(FECHAIN2, 7, 4)
        FechainicioDC = ""
        ' FechainicioDC starts at the contract's first day and serves as the loop's day cursor.
        ' Every per-day query and the insert read it.
        FechainicioDC = dia2 & "/" & mes2 & "/" & anno2

        ' Counts the days inclusively. Start equal to end gives 0 + 1 = 1 day, and a start three
        ' days before the end gives 3 + 1 = 4. DateDiff converts the date strings with the current
        ' culture.
        DiasSemanal = DateDiff("d", FECHAIN2, FECHAFIN2) + 1
        HorasDia = TextBox2DC.Text

        ' ResTipoContrato and DiasSemanal have just been set from the contract read above.
        If ResTipoContrato = "FIN DE OBRA" Or (ResTipoContrato = "INDEFINIDO" And DiasSemanal > "31") Then
            ' An INDEFINIDO contract of 31 days or fewer falls through to the 40-day cap below; a
            ' FIN DE OBRA contract never does.
            MsgBox("Este contrato hay que rellenarlo mes a mes", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' A 41-day span stops here before any row is written. Spans of 40 days or fewer go on to
        ' the loop.
        If DiasSemanal > 40 Then
            MsgBox("No se puede tantos dias")
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' VB evaluates the For's upper bound once, on entry. Recomputing DiasSemanal at the end of
        ' each pass does not change the number of passes, which equals the span's day count.
        For l As Integer = 1 To DiasSemanal
            'Busco si ya existe una presecia ese dia para ver si se le quiere meter mas horas
            Dim siguiente As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador 
                                        AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fecha))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
            ' The query sums hours per client for the worker's daily records that day, ignoring
            ' states C, F and P. The prompt shows the first group; the cap below adds the hours of
            ' every group.
            siguiente.Parameters.AddWithValue("@idtrabajador", TextoSql(ResTrabajadorTTIDC))
            siguiente.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresaDC))
            siguiente.Parameters.AddWithValue("@fecha", TextoSql(FechainicioDC))
            Dim adaptador2 As New SqlDataAdapter(siguiente)
            Dim tabla2 As New DataTable()
            Try
                adaptador2.Fill(tabla2)
            Catch ex2 As Exception
                MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim contadorhorasdeldia As Double
            ' Only the first group's client and total appear in the prompt. Answering No jumps to
            ' salto, which skips this day's insert but still advances the date.
            If tabla2.Rows.Count > 0 Then
                contadorhorasdeldia = Convert.ToDouble(tabla2.Rows(0)("totalhoras"))
                Dim dialogo As MsgBoxResult = MsgBox("EL TRABAJADOR " & ResTrabajadorDC & " YA TIENE UNA PETICION ASIGNADA EL DIA " & Mid(Convert.ToString(tabla2.Rows(0)("FECHAINICIO")), 1, 10) & " EN " & Trim(Convert.ToString(tabla2.Rows(0)("CLIENTE"))) & " CON " & contadorhorasdeldia & " HORAS",
               MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                If dialogo = MsgBoxResult.No Then
                    GoTo salto
                Else
                    ' Adds every group's total to the hours being added now. For example, existing
                    ' groups of 3 and 2 hours plus 4 new hours give 9.
                    contadorhorasdeldia = Convert.ToDouble(tabla2.Compute("SUM(totalhoras)", "")) + Convert.ToDouble(TextBox2DC.Text)

                    ' The Double is compared numerically with "8", so 8 hours exactly passes and 9
                    ' is refused. The cap is waived when Cli is "531" or VarAcceso is "5" or "10",
                    ' and a refused day is skipped, not the whole run.
                    If contadorhorasdeldia > "8" And Cli <> "531" And (VarAcceso <> "5" And VarAcceso <> "10") Then
                        MsgBox("NO TIENES AUTORIZACION PARA METER ESTA PRESENCIA (supera las 8 horas)", MsgBoxStyle.Critical)

                        GoTo salto
                    End If

                End If
            End If

            ' Looks up the contract again, now also restricted to company, centre and worker.
            ' Rows(0) requires that one of them matches, or the read fails.
            Dim siguiente1r As New SqlClient.SqlCommand("SELECT fechainicio FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') and NEXO = @nexo
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            siguiente1r.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresaDC))
            siguiente1r.Parameters.AddWithValue("@centro", TextoSql(valorCentroDC))
            siguiente1r.Parameters.AddWithValue("@nexo", TextoSql(NEXODC))
            siguiente1r.Parameters.AddWithValue("@idtrabajador", TextoSql(ResTrabajadorTTIDC))
            Dim adapta1r As New SqlDataAdapter(siguiente1r)
            Dim tabla1r As New DataTable()
            Try
                adapta1r.Fill(tabla1r)
            Catch ex As Exception
                MsgBox("Error al buscar el contrato")
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim fechaInicioContrato As String
            fechaInicioContrato = Mid(Convert.ToString(tabla1r.Rows(0)("fechainicio")), 1, 10)
            ' Lists the worker's daily rows for the cursor day at this company and centre. Unlike
            ' the hours check above, state P is included here. Each row it returns is tested for a
            ' clash in the loop below.
            Dim siguiente1Y1 As New SqlClient.SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fecha and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            siguiente1Y1.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresaDC))
            siguiente1Y1.Parameters.AddWithValue("@centro", TextoSql(valorCentroDC))
            siguiente1Y1.Parameters.AddWithValue("@fecha", TextoSql(FechainicioDC))
            siguiente1Y1.Parameters.AddWithValue("@idtrabajador", TextoSql(ResTrabajadorTTIDC))
            Dim adapta1Y1 As New SqlDataAdapter(siguiente1Y1)
            Dim tabla1Y1 As New DataTable()
            Try
                adapta1Y1.Fill(tabla1Y1)
            Catch ex As Exception
                MsgBox("Error al ver las presencias del dia")
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim contador4 As Integer
            contador4 = tabla1Y1.Rows.Count
            ' With no daily rows for the day, the loop body never runs and no clash test is made.
            For t As Integer = 0 To contador4 - 1
                Dim FECHAFIN3 As String
                FECHAFIN3 = Mid(Convert.ToString(tabla1Y1.Rows(t)("FECHAFIN")), 1, 10)
                Dim FECHAIN3 As String
                FECHAIN3 = Mid(Convert.ToString(tabla1Y1.Rows(t)("fechainicio")), 1, 10)
                Dim HORAENTRADA3 As String
                HORAENTRADA3 = Trim(Convert.ToString(tabla1Y1.Rows(t)("horaentrada")))
                Dim HORASALIDA3 As String
                HORASALIDA3 = Trim(Convert.ToString(tabla1Y1.Rows(t)("horasalida")))
                ' A clash is found when the new start plus one minute, or the new end minus one
                ' minute, falls inside an existing shift. The minute lets shifts that only touch
                ' pass. With 08:00–12:00 stored, 12:00–16:00 passes because 12:01 and 15:59 fall
                ' outside, while 11:00–15:00 is caught because 11:01 falls inside, and so is a new
                ' shift holding the stored one. The new shift's times are the typed ones it stores.
                Dim todahora As New SqlClient.SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horaini))) 
            BETWEEN (CONVERT(DATETIME, @fechaini3) + CONVERT(DATETIME, @horaentrada3) )
            AND ( CONVERT(DATETIME, @fechafin3) + CONVERT(DATETIME, @horasalida3) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horafin) )) 
            BETWEEN (CONVERT(DATETIME, @fechaini3) + CONVERT(DATETIME, @horaentrada3) )
            AND ( CONVERT(DATETIME, @fechafin3) + CONVERT(DATETIME, @horasalida3) )) OR
            ((CONVERT(DATETIME, @fechaini3) + CONVERT(DATETIME, @horaentrada3)) BETWEEN dateadd(MINUTE, +1, (CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horaini))) AND dateadd(MINUTE, -1, (CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horafin)))))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fecha AND IDTRABAJADOR = @idtrabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                ' Every time parameter is a string that SQL Server converts with
                ' CONVERT(DATETIME). The masked box text must therefore be a valid time such as
                ' 08:00.
                todahora.Parameters.AddWithValue("@fecha", TextoSql(FechainicioDC))
                todahora.Parameters.AddWithValue("@horaini", TextoSql(MaskedTextBox1DC.Text))
                todahora.Parameters.AddWithValue("@horafin", TextoSql(MaskedTextBox2DC.Text))
                todahora.Parameters.AddWithValue("@fechaini3", TextoSql(FECHAIN3))
                todahora.Parameters.AddWithValue("@horaentrada3", TextoSql(HORAENTRADA3))
                todahora.Parameters.AddWithValue("@fechafin3", TextoSql(FECHAFIN3))
                todahora.Parameters.AddWithValue("@horasalida3", TextoSql(HORASALIDA3))
                todahora.Parameters.AddWithValue("@idtrabajador", TextoSql(ResTrabajadorTTIDC))
                Dim adaptatodahora As New SqlDataAdapter(todahora)
                Dim tablatodahora As New DataTable()
                Try
                    adaptatodahora.Fill(tablatodahora)
                Catch ex As Exception
                    MsgBox("Error al verificar solapamientos")
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim contadortoda As Integer
                contadortoda = tablatodahora.Rows.Count
                ' A clash ends the whole run, not just this day, after showing the NONONORES
                ' dialog. Days inserted in earlier passes remain. Access level "10" bypasses clash
                ' detection.
                If contadortoda > 0 And VarAcceso <> "10" Then
                    NONONORES.ShowDialog()
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Next

            ' Checks CLIENTESCERRADOS to see whether the client and subclient are closed for that
            ' month. The month and year come from the day being inserted, so each pass tests
            ' that day's month. VarAcceso "10" skips this check.
            If VarAcceso <> "10" Then
                Dim mesDia As Integer
                Dim annoDia As Integer
                ' Date.Parse reads FechainicioDC with the current culture, so the dd/MM/yyyy text
                ' assumes a culture that reads the day first.
                mesDia = Month(Date.Parse(FechainicioDC))
                annoDia = Year(Date.Parse(FechainicioDC))

                Dim orderyanoestaenlafactura As New SqlCommand("SELECT DISTINCT  ccIDCLIENTE  FROM CLIENTESCERRADOS
                        where  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
                        ccidcliente = @idcliente and ccidsubcliente = @idsubcliente 
                        AND ccmes = @mes AND ccyear = @anno", ConexionPrivavia)
                orderyanoestaenlafactura.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresaDC))
                orderyanoestaenlafactura.Parameters.AddWithValue("@centro", TextoSql(valorCentroDC))
                orderyanoestaenlafactura.Parameters.AddWithValue("@idcliente", TextoSql(CliDC))
                orderyanoestaenlafactura.Parameters.AddWithValue("@idsubcliente", TextoSql(Cli2DC))
                orderyanoestaenlafactura.Parameters.AddWithValue("@mes", mesDia)
                orderyanoestaenlafactura.Parameters.AddWithValue("@anno", annoDia)
                Dim tablaorderyanoestaenlafactura As New DataTable()
                Dim adaptadororderyanoestaenlafactura As New SqlDataAdapter(orderyanoestaenlafactura)
                Try
                    adaptadororderyanoestaenlafactura.Fill(tablaorderyanoestaenlafactura)
                    ' A closed month ends the run at the first day that falls in it. In a span
                    ' crossing into a closed month, the earlier days remain inserted.
                    If tablaorderyanoestaenlafactura.Rows.Count > 0 Then
                        MsgBox("Este contrato tiene presencias de un periodo de tiempo ya facturado", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("No se ha podido verificar si esta facturada", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If

            ' The insert takes MAX(ID) + 1 itself under lock, so it accounts for the rows added in
            ' earlier passes and by other users.
            Dim siguiente11 As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
            Dim adaptador11 As New SqlDataAdapter(siguiente11)
            Dim tabla11 As New DataTable()
            Try
                adaptador11.Fill(tabla11)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim Codigo1 As Integer
            Codigo1 = Convert.ToString(tabla11.Rows(0)("ID"))
            Codigo1 = Codigo1 + 1
            ' The INSERT … SELECT with a MAX aggregate and no GROUP BY yields exactly one row even
            ' on an empty table, where ISNULL makes the ID 1. UPDLOCK and HOLDLOCK keep the range
            ' locked until the statement finishes. The start and end columns both get the cursor
            ' day. Both time pairs get the typed entry and exit, and both hours columns get
            ' HorasDia. The flags CONFIRMADO, RESUELTA, MODIFICADA and CONTABILIZADA are fixed to
            ' S, S, N and S.
            Dim Insert11 As New SqlClient.SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO, HORAENTRADA2, 
                HORASALIDA2,horas2,LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, PROYECTO,
                SERVICIOOETT,HABITAOHORAS,PARCIALIDAD,linea,contraserv,zona,version,zona2,contrato) 
                SELECT ISNULL(MAX(ID), 0) + 1,@fecha,@fecha,@fecharecepcion,@entrada,
                @salida,@recibidopor,
                @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
                @pedidopor,@observaciones,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
                @param1,@empresa,@centro,@horascontrato,@departamento,@idtrabajador
                ,@trabajador,@cpd,@nexo,@entrada,
                @salida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
                @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servicioett,
                @habitaohoras,@param2,@linea,@contraserv,@zona,@version,@zona2,@contrato FROM Restauracion WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
            ' The insert runs through Fill. An INSERT returns no result set, so tabla3 stays
            ' empty; a failure surfaces as an exception.
            Dim adaptador3 As New SqlDataAdapter(Insert11)
            Dim tabla3 As New DataTable()
            Insert11.Parameters.AddWithValue("@id", Codigo1)
            Insert11.Parameters.AddWithValue("@fecha", TextoSql(FechainicioDC))
            Insert11.Parameters.AddWithValue("@fecharecepcion", CStr(FECHAHASTA))
            Insert11.Parameters.AddWithValue("@entrada", MaskedTextBox1DC.Text)
            Insert11.Parameters.AddWithValue("@salida", MaskedTextBox2DC.Text)
            Insert11.Parameters.AddWithValue("@recibidopor", TextoSql(NOMBREACCESO))
            Insert11.Parameters.AddWithValue("@idcliente", TextoSql(CliDC))
            Insert11.Parameters.AddWithValue("@idsubcliente", TextoSql(Cli2DC))
            Insert11.Parameters.AddWithValue("@idcategoria", TextoSql(CATDC))
            Insert11.Parameters.AddWithValue("@cliente", TextoSql(CliEDC))
            Insert11.Parameters.AddWithValue("@subcliente", TextoSql(CLIE2DC))
            Insert11.Parameters.AddWithValue("@categoria", TextoSql(CATEDC))
            Insert11.Parameters.AddWithValue("@idpadre", TextoSql(ResIDPadreDC))
            Insert11.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresaDC))
            Insert11.Parameters.AddWithValue("@centro", TextoSql(valorCentroDC))
            Insert11.Parameters.AddWithValue("@horascontrato", TextoSql(HorasContrato))
            Insert11.Parameters.AddWithValue("@departamento", TextoSql(Dpto))
            Insert11.Parameters.AddWithValue("@idtrabajador", TextoSql(ResTrabajadorTTIDC))
            Insert11.Parameters.AddWithValue("@trabajador", TextoSql(ResTrabajadorDC))
            Insert11.Parameters.AddWithValue("@cpd", TextoSql(cpd))
            Insert11.Parameters.AddWithValue("@nexo", TextoSql(NEXODC))
            Insert11.Parameters.AddWithValue("@letra", TextoSql(letra))
            Insert11.Parameters.AddWithValue("@novofacturar", TextoSql(NOVOFACTURAR))
            Insert11.Parameters.AddWithValue("@novofunciones", TextoSql(NOVOFUNCIONES))
            Insert11.Parameters.AddWithValue("@novoservicio", TextoSql(NOVOSERVICIO))
            Insert11.Parameters.AddWithValue("@novodimension", TextoSql(NOVODIMENSION))
            Insert11.Parameters.AddWithValue("@novosalon", TextoSql(NOVOSALON))
            Insert11.Parameters.AddWithValue("@novoevento", TextoSql(NOVOEVENTO))
            Insert11.Parameters.AddWithValue("@dni", TextoSql(DNI))
            Insert11.Parameters.AddWithValue("@iddpto", TextoSql(VarIDDPTO))
            Insert11.Parameters.AddWithValue("@servicioett", TextoSql(VarServicioOEtt))
            Insert11.Parameters.AddWithValue("@habitaohoras", TextoSql(VarHabitaoHoras))
            Insert11.Parameters.AddWithValue("@linea", TextoSql(VarLineaDC))
            Insert11.Parameters.AddWithValue("@contraserv", TextoSql(VarContraServDC))
            Insert11.Parameters.AddWithValue("@zona", TextoSql(VarZona))
            Insert11.Parameters.AddWithValue("@version", TextoSql(VERSIONsgt))
            Insert11.Parameters.AddWithValue("@zona2", TextoSql(Varzonafax))
            Insert11.Parameters.AddWithValue("@contrato", TextoSql(ContratoDC))
            ' HorasDia is the value re-read from TextBox2DC before the loop and is the same for
            ' every day. PARCIALIDAD gets porcentaje1, computed once at the top.
            Insert11.Parameters.AddWithValue("@param1", HorasDia)
            Insert11.Parameters.AddWithValue("@param2", porcentaje1)
            ' These values come from the form, not from the contract row. In particular, the
            ' project ignores the PROYECTO read into VarProyecto and takes the trimmed TextBoxpDC
            ' text.
            Insert11.Parameters.AddWithValue("@salon", TextBox3DC.Text)
            Insert11.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
            Insert11.Parameters.AddWithValue("@pedidopor", PedidoPor)
            Insert11.Parameters.AddWithValue("@observaciones", Observa)
            Insert11.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
            Try
                ' Execution happens here. Each pass inserts at most one row, and a failure shows
                ' the server message and ends the run.
                adaptador3.Fill(tabla3)
            Catch exinsert As Exception
                MsgBox("No se ha podido conectar al servidor" & vbLf & exinsert.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The addition converts the box text to a number. For example, five days at 6 hours
            ' with one day declined totals 24.
            todoaslashoras = todoaslashoras + TextBox2DC.Text
' Both the normal path and the skip jumps land here, so the cursor advances on every pass whether
' or not a row was inserted.
salto:

            'FECHAS+=========================
            Dim fecha2FECHA As DateTime
            fecha2FECHA = Date.Parse(FechainicioDC)
            ' The next day is written back as dd/MM/yyyy text, the same shape the queries and
            ' Date.Parse expect.
            FechainicioDC = fecha2FECHA.AddDays(1).ToString("dd/MM/yyyy")
            Codigo = Codigo + 1
            ' After the pass this holds the days left, counting the new cursor day. With three
            ' days, after the first pass the cursor is day 2 and the value is 1 + 1 = 2. It does
            ' not alter the For bound.
            DiasSemanal = DateDiff("d", FechainicioDC, FechainicioDC2) + 1
        Next
        ' Shows only the hours inserted in this run, not the day's or the contract's totals.
        Label6.Text = todoaslashoras

        ' Reloads all open daily rows of this NEXO, filtered by the year and month chosen in the
        ' combo boxes. These may differ from the generated span, so new days outside the chosen
        ' month do not appear.
        Dim siguiente10 As New SqlClient.SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')
                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & Cadena1 & "   
                                    order by FECHAINICIO", ConexionPrivavia)
        ' Trim is applied to NEXODC here. The earlier queries pass it through TextoSql without
        ' trimming.
        siguiente10.Parameters.AddWithValue("@nexo", Trim(NEXODC))
        Dim adaptador10 As New SqlDataAdapter(siguiente10)
        Dim tabla0 As New DataTable()
        Try
            adaptador10.Fill(tabla0)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The grid's column indexes follow the SELECT order above. Changing that select list means
        ' changing the index settings below.
        DataGridView1DC.DataSource = tabla0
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
        ' Columns 9 to 18 (id, nexo, the NOVO fields, idpadre and contrato) stay in the bound
        ' table but are hidden from view.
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
        ' Column 19 is the observaciones value copied from the contract into each daily row.
        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150
        ' Only the visible columns, 0 to 8 and 19, get the orange header.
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
        Cursor = Cursors.Default

        ' Returns focus to the date picker, ready for the next generation.
        DateTimePicker1DC.Select()
    End Sub

    ''' <summary>
    ''' Turns any parameter value into text. Convert.ToString gives an empty string for Nothing and
    ''' DBNull, so every value reaches AddWithValue as a string and SQL Server converts it to the
    ''' column's type.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        Return Convert.ToString(valor)
    End Function


End Class
