' Adds one daily presence row, of type 'DIARIO DE CONTRATO', to Restauracion for the contract
' whose NEXO is in NEXODC when PictureBox3DC is clicked, then readies the form for the next day.
' The handler runs in a fixed order: it validates the date, project and times, works out the hours
' and the partiality, and checks the worker's other presences that day. It then reloads the
' contract row into the form's shared fields, checks closed months and overlapping shifts,
' inserts, and finally rebinds the grid and labels. A failed check shows a message, restores the
' default cursor and leaves without writing.
Imports System.Data.SqlClient

Partial Public Class DatosContrato
    Inherits Form

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3DC.Click
        ' The wait cursor is set first, and each Exit Sub below is preceded by putting
        ' Cursors.Default back.
        Cursor = Cursors.WaitCursor
        ' The picker's Value is turned into text in the current culture and cut by position, which
        ' relies on a dd/MM/yyyy layout; for example "05/03/2024 0:00:00" gives "05", "03" and
        ' "2024".
        Dim vardia As String = Mid(DateTimePicker1DC.Value, 1, 2)
        Dim varmes As String = Mid(DateTimePicker1DC.Value, 4, 2)
        Dim varyear As String = Mid(DateTimePicker1DC.Value, 7, 4)
        FechainicioDC = ""
        ' Fecha11 takes the digits run together, e.g. 5032024 for 05/03/2024; further down the
        ' same variable is reused to hold the next ID.
        Dim Fecha11 As Integer = vardia & varmes & varyear
        ' FechainicioDC is the dd/MM/yyyy text sent as @fechainicio to the same-day queries and to
        ' the insert.
        FechainicioDC = vardia & "/" & varmes & "/" & varyear

        DiasSemanal = 0
        ' Inclusive count of contract days: fechi2 on the 1st and fechs2 on the 7th give 6 + 1 =
        ' 7.
        DiasSemanal = DateDiff("d", fechi2, fechs2) + 1


        'VEMOS SI LO HACEMOS()

        If TextBoxpDC.Text = "" And CliDC = "72" And valorEmpresaDC = "1" And (IDDPTO = "1" Or IDDPTO = "2") Then
            ' The project is required only for client 72 in company 1 with IDDPTO 1 or 2; only
            ' empty text is rejected, so typing 0 passes.
            MsgBox("Falta poner el proyecto, si no tiene pon 0")
            Cursor = Cursors.Default : Exit Sub
        End If


        ' Rejects a day before fechi2 or after fechs2; both end days are allowed.
        If FechainicioDC < fechi2 Or FechainicioDC > fechs2 Then
            MsgBox("Fecha no incluida en al contrato")
            Cursor = Cursors.Default : Exit Sub
        End If

        'AQUI VEMOS SI ESTA BIEN LA PRESENCIA
        Dim horainicio As Integer = Label6.Text
        ' Label6 and TextBox2DC must hold numeric text when the click arrives, or these
        ' conversions throw before any check runs.
        Dim horafinal As Integer = TextBox2DC.Text

        ' This first gate looks at the hours already in TextBox2DC, left by the last save or typed
        ' by hand, before the times are read; client 531 is exempt. When it fails, the handler
        ' falls through to its end with nothing saved.
        If CDbl(TextBox2DC.Text) > 8 And CliDC <> "531" Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Cursor = Cursors.Default
        Else

            Dim Var1 As Integer
            Dim Var2 As Integer
            Dim Var4 As String
            Dim Var5 As String
            ' Lengths of the masked texts, counting the literal colon: a complete entry such as
            ' "08:30" has 5 characters.
            Var4 = MaskedTextBox1DC.Text
            Var1 = Var4.Length
            Var5 = MaskedTextBox2DC.Text
            Var2 = Var5.Length


            ' The comparison with "5" is numeric because VB converts the string to match the
            ' Integer; any length under 5 means an incomplete time, and focus goes to the short
            ' box. Entry is checked before exit.
            If Var1 < "5" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                ActiveControl = MaskedTextBox1DC
                Cursor = Cursors.Default
                Exit Sub
            Else
                If Var2 < "5" Then
                    MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                    ActiveControl = MaskedTextBox2DC
                    Cursor = Cursors.Default
                    Exit Sub

                End If

            End If

            Dim VarHoraEntrada2 As DateTime
            Dim VarHoraSalida2 As DateTime
            Dim a As Double


            ' Hours are recomputed only when both masks are full; otherwise a stays 0, passes the
            ' 8-hour gate below, and TextBox2DC keeps whatever it held.
            If MaskedTextBox2DC.MaskFull = True And MaskedTextBox1DC.MaskFull = True Then
                Dim Horas As String
                Dim Minutos As String
                Dim Completar As String
                Dim diferencia As Double
                ' Horas and Minutos are the entry's HH and MM, cut by position from the HH:MM
                ' text.
                Horas = Mid(MaskedTextBox1DC.Text, 1, 2)

                Completar = Mid(MaskedTextBox2DC.Text, 1, 2)

                Minutos = Mid(MaskedTextBox1DC.Text, 4, 2)
                ' CDate gives both times the same default date, so the comparison below is between
                ' times of day only.
                VarHoraEntrada2 = CDate(Format(MaskedTextBox1DC.Text, "Short Time"))
                VarHoraSalida2 = CDate(Format(MaskedTextBox2DC.Text, "Short Time"))
                ' Exit later than entry is a same-day shift: 08:00 to 12:30 is 270 minutes, so 4.5
                ' hours.
                If VarHoraSalida2 > VarHoraEntrada2 Then
                    TextBox2DC.Text = DateDiff(DateInterval.Minute, VarHoraEntrada2, VarHoraSalida2) / 60
                    ' a keeps the fraction too, so the check at 115 sees the same hours as
                    ' TextBox2DC.
                    a = DateDiff(DateInterval.Minute, VarHoraEntrada2, VarHoraSalida2) / 60

                Else

                    ' Both sides are two-digit strings, so text order matches numeric order:
                    ' entries from 13 to 23 take this branch, while "09" or "12" do not.
                    If Horas > "12" Then

                        ' The overnight shift is split at midnight: diferencia counts the whole
                        ' hours to 24 and the entry is moved to 00:MM. For 22:30 to 06:00,
                        ' diferencia is 2 and 00:30 to 06:00 is 5.5, so 7.5 in total. Equal entry
                        ' and exit, such as 14:00 to 14:00, give 14 + 10 = 24.
                        diferencia = 24 - Horas
                        'SE CONSERVAN LOS MINUTOS DE LA ENTRADA, SEAN LOS QUE SEAN
                        If Minutos = "00" Then VarHoraEntrada2 = CDate("00:00")
                        If Minutos = "15" Then VarHoraEntrada2 = CDate("00:15")
                        If Minutos = "30" Then VarHoraEntrada2 = CDate("00:30")
                        If Minutos = "45" Then VarHoraEntrada2 = CDate("00:45")
                        VarHoraEntrada2 = CDate("00:" & Minutos)


                        TextBox2DC.Text = (DateDiff(DateInterval.Minute, VarHoraEntrada2, VarHoraSalida2) / 60) + diferencia

                        a = DateDiff(DateInterval.Minute, VarHoraEntrada2, VarHoraSalida2) / 60 + diferencia

                    Else
                        ' Entry at or before 12 and exit earlier than entry, so the shift crosses
                        ' midnight. a takes the same hours, so the check at 115 applies.
                        TextBox2DC.Text = 24 - DateDiff(DateInterval.Minute, VarHoraSalida2, VarHoraEntrada2) / 60
                        ' For example, entry 11:00 and exit 03:00 give 24 - 8 = 16 hours, and
                        ' equal times give 24; the 8-hour gate below stops either unless the
                        ' client is 531.
                        a = 24 - DateDiff(DateInterval.Minute, VarHoraSalida2, VarHoraEntrada2) / 60


                    End If
                End If
            End If


            ' Second gate, on the computed hours, again with client 531 exempt. Nothing in this
            ' handler resets the coral colour on a later save.
            If a > 8 And CliDC <> "531" Then
                TextBox2DC.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox1DC.Select()
                Cursor = Cursors.Default

            Else
                HorasDia = a

                ' FechainicioDC is rebuilt from the picker exactly as at the start, giving the
                ' same dd/MM/yyyy text; Fecha12 holds the digits run together.
                Dim vardia2 As String = Mid(DateTimePicker1DC.Value, 1, 2)
                Dim varmes2 As String = Mid(DateTimePicker1DC.Value, 4, 2)
                Dim varyear2 As String = Mid(DateTimePicker1DC.Value, 7, 4)
                FechainicioDC = ""
                Dim Fecha12 As Integer = vardia2 & varmes2 & varyear2
                FechainicioDC = vardia2 & "/" & varmes2 & "/" & varyear2


                ' Obtener el día

                Dim Fecha3 As Date = DateTimePicker1DC.Value

                ' The current time is stored as FECHARECEPCION, passed as text in the local
                ' culture.
                Dim Fecha4 As Date = DateTime.Now

                Dim Numerodiastrabajo As Integer = 1
                ' Can, Resfechaini, Resfechafin, Reshoraini and Reshorafin are form-level fields;
                ' Reshoraini and Reshorafin are the new shift's start and end in the overlap query
                ' below.
                Can = 1
                Resfechaini = FechainicioDC
                Resfechafin = FechainicioDC
                Reshoraini = MaskedTextBox1DC.Text
                Reshorafin = MaskedTextBox2DC.Text
                ' HorasDia is read back from TextBox2DC's text; when both masks were full this
                ' equals a, otherwise it is the value left from before.
                HorasDia = TextBox2DC.Text
                Try
                    ' Share of the contract's hours. For example, HorasDia 4 with Varinicial 100
                    ' and Canthoras 40 gives 10.00. If it cannot be worked out, a message is
                    ' shown and the entry is not saved.
                    porcentaje1 = (HorasDia * Varinicial) / Canthoras
                    ' Rounds to two decimals through a text round trip, e.g. 10.666 becomes
                    ' "10.67"; this value goes into PARCIALIDAD.
                    porcentaje1 = Format(porcentaje1, "0.00")
                Catch ex As Exception
                    MsgBox("No se ha podido calcular la parcialidad", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try


                ' Looks up the name of the request's category (categoRes, set by VerPeticionesETT;
                ' CATDC is set from the contract row only below). Rows(0) needs a matching row.
                Dim cmd As New SqlCommand("SELECT canombre " &
                "FROM CATEGO WHERE (cacodigo = @cacodigo)", ConexionSYDANIA)
                ' A Nothing categoRes is sent as an empty string.
                cmd.Parameters.AddWithValue("@cacodigo", If(categoRes, ""))
                Dim adapter As New SqlDataAdapter(cmd)
                Dim tabla As New DataTable()
                Try
                    adapter.Fill(tabla)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' CATEDC keeps this name only until the contract row is read further down, where
                ' it is set again from CATEGORIA before the insert.
                CATEDC = Convert.ToString(tabla.Rows(0)("canombre"))

                ' Sums the worker's active daily presences on the same date in the same company
                ' and centre, one row per client; states C, F and P are left out, and a NULL state
                ' counts as active.
                Dim cmd18 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador 
                                        AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and centro = @centro and
                                         ((FECHAINICIO = @fechainicio))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
                ' These parameters use the worker, company and centre as they stand before the
                ' contract row is reloaded below, so these fields must already be set when the
                ' click arrives.
                cmd18.Parameters.AddWithValue("@idtrabajador", If(ResTrabajadorTTIDC, ""))
                cmd18.Parameters.AddWithValue("@empresa", If(valorEmpresaDC, ""))
                cmd18.Parameters.AddWithValue("@centro", If(valorCentroDC, ""))
                cmd18.Parameters.AddWithValue("@fechainicio", FechainicioDC)

                Dim adapter18 As New SqlDataAdapter(cmd18)
                Dim tabla18 As New DataTable()
                Try
                    adapter18.Fill(tabla18)
                Catch ex As Exception
                    MsgBox("No se ha podido comprobar si tiene mas presencias este dia", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim contadorhorasdeldia As Double

                ' The prompt names only the first client and its hours, while the sum below takes
                ' every returned row; answering No cancels the save.
                If tabla18.Rows.Count > 0 Then
                    contadorhorasdeldia = Convert.ToDouble(tabla18.Rows(0)("totalhoras"))

                    Dim dialogo As MsgBoxResult = MsgBox("EL TRABAJADOR " & ResTrabajadorDC & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA EN " & Trim(Convert.ToString(tabla18.Rows(0)("CLIENTE"))) & " CON " & contadorhorasdeldia & " HORAS", vbYesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                    If dialogo = MsgBoxResult.No Then
                        Cursor = Cursors.Default : Exit Sub
                    End If
                    ' The total restarts from the new entry's hours and adds each client's total:
                    ' a new 3 with existing 4 and 2 gives 9, which is over 8.
                    contadorhorasdeldia = Convert.ToDouble(TextBox2DC.Text)
                    For Each filaDia As DataRow In tabla18.Rows
                        contadorhorasdeldia = contadorhorasdeldia + Convert.ToDouble(filaDia("totalhoras"))
                    Next
                    ' The limit applies unless the client is 531 or VarAcceso is 5 or 10; the
                    ' comparison with "8" is numeric because the left side is a Double. CliDC
                    ' still holds its value from before the reload.
                    If contadorhorasdeldia > "8" And CliDC <> "531" And (VarAcceso <> "5" And VarAcceso <> "10") Then
                        MsgBox("NO TIENES AUTORIZACION PARA METER ESTA PRESENCIA (supera las 8 horas)", vbCritical)
                        Cursor = Cursors.Default : Exit Sub
                    End If
                End If

                ' Cadena1 is emptied just above, so the year clause always takes its first branch.
                ' For 2024 it becomes " AND YEAR(fechainicio)='2024' ". This text is later joined
                ' into the grid query's WHERE clause.
                Cadena1 = ""

                ANNO = ComboBox5DC.SelectedItem
                If Cadena1 = "" Then
                    Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
                Else
                    Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
                End If
                ' Each Spanish month name appends its number and sets MES: MARZO adds " AND
                ' MONTH(fechainicio)='3'" and sets MES to "3". An item not in the list leaves only
                ' the year filter, and MES keeps its old value.
                Select Case ComboBox7DC.SelectedItem
                    Case "ENERO"
                        If Cadena1 = "" Then
                            Cadena1 = " AND MONTH(fechainicio)='1'" : MES = "1"
                        Else
                            Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'" : MES = "1"
                        End If
                    Case "FEBRERO"
                        If Cadena1 = "" Then
                            Cadena1 = " AND MONTH(fechainicio)='2'" : MES = "2"
                        Else
                            Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'" : MES = "2"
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


                ' Reads the contract row itself: the one for this NEXO that is neither a daily
                ' presence nor 'PRESENCIA SIN' and is not F or C. Rows(0) below needs such a row;
                ' when there are several, the first is used.
                Dim cmd15 As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, 
        HORASALIDA2, RECIBIDOPOR,
        IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,
        CONFIRMADO,RESUELTA,
        MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, 
        TRABAJADOR, CPD, NEXO,
        LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DNI, IDDPTO, PROYECTO,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,IDMULTIPLE,zona2
        from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                cmd15.Parameters.AddWithValue("@nexo", If(NEXODC, ""))
                Dim adapter15 As New SqlDataAdapter(cmd15)
                Dim tabla15 As New DataTable()
                Try
                    adapter15.Fill(tabla15)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' From here the form's shared fields are overwritten from the contract row,
                ' including CliDC, CATEDC, valorEmpresaDC, valorCentroDC, ResTrabajadorTTIDC and
                ' NEXODC. The checks above used their previous values; the checks below and the
                ' insert use these.
                ResIDPadreDC = Convert.ToString(tabla15.Rows(0)("IDPADRE"))
                CliDC = Convert.ToString(tabla15.Rows(0)("IDCLIENTE"))
                Cli2DC = Convert.ToString(tabla15.Rows(0)("IDSUBCLIENTE"))
                CATDC = Convert.ToString(tabla15.Rows(0)("IDCATEGORIA"))
                CliEDC = Convert.ToString(tabla15.Rows(0)("CLIENTE"))
                CLIE2DC = Convert.ToString(tabla15.Rows(0)("SUBCLIENTE"))
                CATEDC = Convert.ToString(tabla15.Rows(0)("CATEGORIA"))

                PedidoPor = Convert.ToString(tabla15.Rows(0)("pedidopor"))
                Observa = Convert.ToString(tabla15.Rows(0)("observaciones"))
                ResTipoContrato = Convert.ToString(tabla15.Rows(0)("TIPOCONTRATO"))
                valorEmpresaDC = Convert.ToString(tabla15.Rows(0)("EMPRESA"))
                valorCentroDC = Convert.ToString(tabla15.Rows(0)("CENTRO"))
                HorasContrato = Convert.ToString(tabla15.Rows(0)("HORASCONTRATO"))
                Dpto = Convert.ToString(tabla15.Rows(0)("departamento"))
                ResTrabajadorTTIDC = Convert.ToString(tabla15.Rows(0)("IDTRABAJADOR"))
                ResTrabajadorDC = Convert.ToString(tabla15.Rows(0)("TRABAJADOR"))
                cpd = Convert.ToString(tabla15.Rows(0)("CPD"))
                VarLineaDC = Convert.ToString(tabla15.Rows(0)("linea"))
                VarContraServDC = Convert.ToString(tabla15.Rows(0)("contraserv"))
                NEXODC = Convert.ToString(tabla15.Rows(0)("NEXO"))
                Dim FECHAFIN2 As String = Mid(Convert.ToString(tabla15.Rows(0)("FECHAFIN")), 1, 10)
                Dim FECHAIN2 As String = Mid(Convert.ToString(tabla15.Rows(0)("fechainicio")), 1, 10)
                Dim HORAENTRADA As String = Trim(Convert.ToString(tabla15.Rows(0)("horaentrada")))
                Dim HORASALIDA As String = Trim(Convert.ToString(tabla15.Rows(0)("horasalida")))
                letra = Convert.ToString(tabla15.Rows(0)("LETRACONTRATO"))

                NOVOFACTURAR = Convert.ToString(tabla15.Rows(0)("NOVOFACTURAR"))
                NOVOFUNCIONES = Convert.ToString(tabla15.Rows(0)("NOVOFUNCIONES"))
                NOVOSERVICIO = Convert.ToString(tabla15.Rows(0)("NOVOSERVICIO"))
                DNI = Convert.ToString(tabla15.Rows(0)("DNI"))
                NOVODIMENSION = Convert.ToString(tabla15.Rows(0)("NOVODIMENSION"))
                NOVOSALON = Convert.ToString(tabla15.Rows(0)("NOVOSALON"))
                NOVOEVENTO = Convert.ToString(tabla15.Rows(0)("NOVOEVENTO"))

                VarIDDPTO = Convert.ToString(tabla15.Rows(0)("IDDPTO"))
                VarProyecto = Convert.ToString(tabla15.Rows(0)("PROYECTO"))
                VarServicioOEtt = Convert.ToString(tabla15.Rows(0)("SERVICIOOETT"))
                VarHabitaoHoras = Convert.ToString(tabla15.Rows(0)("HABITAOHORAS"))
                VarIDMULTIPLE = Convert.ToString(tabla15.Rows(0)("IDMULTIPLE"))
                '' CambioZona
                If valorEmpresaDC = "1" Then
                    ' Zones are copied only for company 1; other companies insert empty zona and
                    ' zona2.
                    VarZona = Convert.ToString(tabla15.Rows(0)("zona"))
                    Varzonafax = Convert.ToString(tabla15.Rows(0)("zona2"))
                Else
                    VarZona = ""
                    Varzonafax = ""
                End If



                'Aqui hemos añadido para que compruebe si hay clientes cerrados el mes en la tabla de clientes cerrados
                'y además sea distingo si es fax o SYDANIA.
                'Para ello:
                'Obtenemos el mes y el año que vamos a dar de alta
                Dim mescarga = Mid(FechainicioDC, 4, 2)
                ' Month and year are cut from the dd/MM/yyyy text, so the month keeps its leading
                ' zero, e.g. "03"; the later closed-month check passes Month() of the picker
                ' instead, e.g. "3".
                Dim anocarga = Mid(FechainicioDC, 7, 4)
                Dim cmd210 As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @idcliente AND CCIDSUBCLIENTE = @idsubcliente and ccmes = @mes AND 
         ccyear = @year", ConexionPrivavia)
                ' Uses the company, centre, client and subclient just read from the contract row.
                cmd210.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                cmd210.Parameters.AddWithValue("@centro", valorCentroDC)
                cmd210.Parameters.AddWithValue("@idcliente", CliDC)
                cmd210.Parameters.AddWithValue("@idsubcliente", Cli2DC)
                cmd210.Parameters.AddWithValue("@mes", mescarga)
                cmd210.Parameters.AddWithValue("@year", anocarga)
                Dim adapter210 As New SqlDataAdapter(cmd210)
                Dim tabla210 As New DataTable()
                adapter210.Fill(tabla210)
                Dim hr8 As Integer
                hr8 = tabla210.Rows.Count

                ' Any row means this client and subclient are closed for that month and year; only
                ' VarAcceso 10 goes past.
                If hr8 > 0 And VarAcceso <> "10" Then
                    MsgBox("Ya esta facturada, para cualquier cambio habla con Carmen")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                'Aqui terminamos de comprobar el cliente



                Dim cmdLunesDC3 As New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fechainicio and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C') OR ESTADO IS NULL)", ConexionPrivavia)
                ' Lists the worker's active daily presences on the same date, company and centre;
                ' the loop below tests each against the new shift.
                cmdLunesDC3.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                cmdLunesDC3.Parameters.AddWithValue("@centro", valorCentroDC)
                cmdLunesDC3.Parameters.AddWithValue("@fechainicio", FechainicioDC)
                cmdLunesDC3.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
                Dim adapterLunesDC3 As New SqlDataAdapter(cmdLunesDC3)
                Dim tablaLunesDC3 As New DataTable()
                Try
                    adapterLunesDC3.Fill(tablaLunesDC3)
                Catch ex As Exception
                    MsgBox("Error al ver las presencias del dia")
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim hrWA As Integer
                hrWA = tablaLunesDC3.Rows.Count


                ' With no presences that day the loop body never runs, so the first presence of a
                ' day gets no overlap query.
                For i3 As Integer = 0 To hrWA - 1

                    ' Dates are cut to their first 10 characters and times trimmed, then sent as
                    ' text for the server's CONVERT(DATETIME) to add date and time together.
                    Dim FECHAFIN3 As String = Mid(Convert.ToString(tablaLunesDC3.Rows(i3)("FECHAFIN")), 1, 10)
                    Dim FECHAIN3 As String = Mid(Convert.ToString(tablaLunesDC3.Rows(i3)("fechainicio")), 1, 10)
                    Dim HORAENTRADA3 As String = Trim(Convert.ToString(tablaLunesDC3.Rows(i3)("horaentrada")))
                    Dim HORASALIDA3 As String = Trim(Convert.ToString(tablaLunesDC3.Rows(i3)("horasalida")))

                    'Buscamos en las de RESTAURACION SI HAY ALGUNA PRESENCIA que sea para ese mismo
                    'dia en un horario que solape. Para ello cruzamos que la hora de entrada de la presencia
                    'que existe no solape con ninguna pàrte de la entrada y salida de la presenacia que damos de alta

                    Dim cmdPresensiDC As New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaini))) 
            BETWEEN (CONVERT(DATETIME, @fechaexini) + CONVERT(DATETIME, @horaexent) )
            AND ( CONVERT(DATETIME, @fechaexfin) + CONVERT(DATETIME, @horaexsal) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horafin) )) 
            BETWEEN (CONVERT(DATETIME, @fechaexini) + CONVERT(DATETIME, @horaexent) )
            AND ( CONVERT(DATETIME, @fechaexfin) + CONVERT(DATETIME, @horaexsal) )) OR
            ((CONVERT(DATETIME, @fechaexini) + CONVERT(DATETIME, @horaexent)) BETWEEN dateadd(MINUTE, +1, (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaini))) AND dateadd(MINUTE, -1, (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horafin)))))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fechainicio AND IDTRABAJADOR = @idtrabajador and centro = @centro and EMPRESA = @empresa
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                    ' The new shift is narrowed by one minute at each end, so shifts that only
                    ' touch do not clash. The three tests catch the new start or end falling
                    ' inside the existing shift, or the existing start falling inside the new one.
                    ' Against an existing 08:00 to 12:00, a new 12:00 to 16:00 gives 12:01 and
                    ' 15:59, both outside 08:00 to 12:00, and 08:00 is outside 12:01 to 15:59, so
                    ' no row comes back.
                    cmdPresensiDC.Parameters.AddWithValue("@fechainicio", FechainicioDC)
                    cmdPresensiDC.Parameters.AddWithValue("@horaini", Reshoraini)
                    cmdPresensiDC.Parameters.AddWithValue("@horafin", Reshorafin)
                    cmdPresensiDC.Parameters.AddWithValue("@fechaexini", FECHAIN3)
                    cmdPresensiDC.Parameters.AddWithValue("@horaexent", HORAENTRADA3)
                    cmdPresensiDC.Parameters.AddWithValue("@fechaexfin", FECHAFIN3)
                    cmdPresensiDC.Parameters.AddWithValue("@horaexsal", HORASALIDA3)
                    cmdPresensiDC.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
                    cmdPresensiDC.Parameters.AddWithValue("@centro", valorCentroDC)
                    cmdPresensiDC.Parameters.AddWithValue("@empresa", valorEmpresaDC)


                    Dim adapterPresenciasDC As New SqlDataAdapter(cmdPresensiDC)
                    Dim tablaPresenciasDC As New DataTable()
                    Try
                        adapterPresenciasDC.Fill(tablaPresenciasDC)
                    Catch ex As Exception
                        MsgBox("Error al verificar solapamientos")
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Dim hrPre As Integer
                    hrPre = tablaPresenciasDC.Rows.Count

                    ' A clash stops the save through the NONONORES dialog, shown modally, unless
                    ' VarAcceso is 10.
                    If hrPre > 0 And VarAcceso <> "10" Then
                        NONONORES.ShowDialog()
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                Next

                ' Vemos si el cliente esta cerrado a final de mes
                If VarAcceso <> "10" Then
                    ' Closed-month check again, keyed on the picker's month and year as plain
                    ' numbers converted to text; any match stops the save. VarAcceso 10 skips this
                    ' block entirely.
                    Dim mescarga2 As Integer = Month(DateTimePicker1DC.Value)
                    Dim anocarga2 As Integer = Year(DateTimePicker1DC.Value)
                    Dim cmdclientencerrado As New SqlCommand("SELECT DISTINCT  ccIDCLIENTE  FROM CLIENTESCERRADOS
                        where  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
                        ccidcliente = @idcliente and ccidsubcliente = @idsubcliente 
                        AND ccmes = @mes AND ccyear = @year", ConexionPrivavia)
                    cmdclientencerrado.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                    cmdclientencerrado.Parameters.AddWithValue("@centro", valorCentroDC)
                    cmdclientencerrado.Parameters.AddWithValue("@idcliente", CliDC)
                    cmdclientencerrado.Parameters.AddWithValue("@idsubcliente", Cli2DC)
                    cmdclientencerrado.Parameters.AddWithValue("@mes", CStr(mescarga2))
                    cmdclientencerrado.Parameters.AddWithValue("@year", CStr(anocarga2))
                    Dim viewNC As New DataTable
                    Dim adapterNC As New SqlDataAdapter(cmdclientencerrado)
                    Try
                        adapterNC.Fill(viewNC)
                        If viewNC.Rows.Count > 0 Then
                            MsgBox("Este contrato tiene presencias de un periodo de tiempo ya facturado, tienes que hacerlo una a una", vbCritical)
                            Cursor = Cursors.Default : Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("No se ha podido verificar si esta facturada", vbCritical)
                        Cursor = Cursors.Default : Exit Sub
                    End Try
                End If
                ' MAX(ID) + 1 is worked out here into Fecha11; on an empty table MAX returns NULL,
                ' and the conversion to Integer raises an error.
                Dim cmdAcumulado As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                Dim adapterAcumulado As New SqlDataAdapter(cmdAcumulado)
                Dim tablaAcumulado As New DataTable
                Try
                    adapterAcumulado.Fill(tablaAcumulado)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Fecha11 = Convert.ToString(tablaAcumulado.Rows(0)("ID"))
                Fecha11 = Fecha11 + 1

                ' INSERT ... SELECT computes its own ID as ISNULL(MAX(ID), 0) + 1; the aggregate
                ' yields exactly one row even on an empty table, so one row is inserted. UPDLOCK
                ' and HOLDLOCK keep the range read locked for the statement, so two concurrent
                ' saves cannot both read the same MAX. FECHAFIN repeats FECHAINICIO, the second
                ' entry, exit and hours columns repeat the first, CONFIRMADO, RESUELTA and
                ' CONTABILIZADA get 'S', and MODIFICADA gets 'N'.
                Dim cmd6 As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
            MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,HORAENTRADA2, 
            HORASALIDA2,horas2, LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, 
            DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,PARCIALIDAD, linea,contraserv,zona,IDMULTIPLE,version,zona2,contrato) 
            SELECT ISNULL(MAX(ID), 0) + 1,@fechainicio,@fechainicio,@fecharecepcion,@horaentrada,
            @horasalida,@recibidopor,
            @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
            @pedidopor,@observaciones,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
            @param1,@empresa,@centro,@horascontrato,@departamento,@idtrabajador
            ,@trabajador,@cpd,@nexo,@horaentrada,
            @horasalida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
            @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servicioett,
            @habitaohoras,@param2,@linea,@contraserv,@zona,@idmultiple,@version,@zona2,@contrato FROM Restauracion WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
                Dim adapter6 As New SqlDataAdapter(cmd6)
                Dim tabla6 As New DataTable()
                ' @param1 carries HorasDia into both horas and horas2, and @param2 carries the
                ' rounded partiality into PARCIALIDAD.
                cmd6.Parameters.AddWithValue("@param1", HorasDia)
                cmd6.Parameters.AddWithValue("@param2", porcentaje1)
                cmd6.Parameters.AddWithValue("@id", CStr(Fecha11))
                cmd6.Parameters.AddWithValue("@fechainicio", FechainicioDC)
                cmd6.Parameters.AddWithValue("@fecharecepcion", CStr(Fecha4))
                cmd6.Parameters.AddWithValue("@horaentrada", MaskedTextBox1DC.Text)
                cmd6.Parameters.AddWithValue("@horasalida", MaskedTextBox2DC.Text)
                cmd6.Parameters.AddWithValue("@recibidopor", If(NOMBREACCESO, ""))
                cmd6.Parameters.AddWithValue("@idcliente", CliDC)
                cmd6.Parameters.AddWithValue("@idsubcliente", Cli2DC)
                cmd6.Parameters.AddWithValue("@idcategoria", CATDC)
                cmd6.Parameters.AddWithValue("@cliente", CliEDC)
                cmd6.Parameters.AddWithValue("@subcliente", CLIE2DC)
                cmd6.Parameters.AddWithValue("@categoria", CATEDC)
                cmd6.Parameters.AddWithValue("@salon", TextBox3DC.Text)
                cmd6.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
                cmd6.Parameters.AddWithValue("@pedidopor", PedidoPor)
                cmd6.Parameters.AddWithValue("@observaciones", Observa)
                cmd6.Parameters.AddWithValue("@idpadre", ResIDPadreDC)
                cmd6.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                cmd6.Parameters.AddWithValue("@centro", valorCentroDC)
                cmd6.Parameters.AddWithValue("@horascontrato", HorasContrato)
                cmd6.Parameters.AddWithValue("@departamento", Dpto)
                cmd6.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
                cmd6.Parameters.AddWithValue("@trabajador", ResTrabajadorDC)
                cmd6.Parameters.AddWithValue("@cpd", cpd)
                cmd6.Parameters.AddWithValue("@nexo", NEXODC)
                cmd6.Parameters.AddWithValue("@letra", letra)
                cmd6.Parameters.AddWithValue("@novofacturar", NOVOFACTURAR)
                cmd6.Parameters.AddWithValue("@novofunciones", NOVOFUNCIONES)
                cmd6.Parameters.AddWithValue("@novoservicio", NOVOSERVICIO)
                cmd6.Parameters.AddWithValue("@novodimension", NOVODIMENSION)
                cmd6.Parameters.AddWithValue("@novosalon", NOVOSALON)
                cmd6.Parameters.AddWithValue("@novoevento", NOVOEVENTO)
                cmd6.Parameters.AddWithValue("@dni", DNI)
                cmd6.Parameters.AddWithValue("@iddpto", VarIDDPTO)
                ' The project is trimmed, while salon and grupo come straight from their text
                ' boxes.
                cmd6.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
                cmd6.Parameters.AddWithValue("@servicioett", VarServicioOEtt)
                cmd6.Parameters.AddWithValue("@habitaohoras", VarHabitaoHoras)
                cmd6.Parameters.AddWithValue("@linea", VarLineaDC)
                cmd6.Parameters.AddWithValue("@contraserv", VarContraServDC)
                cmd6.Parameters.AddWithValue("@zona", VarZona)
                cmd6.Parameters.AddWithValue("@idmultiple", VarIDMULTIPLE)
                cmd6.Parameters.AddWithValue("@version", If(VERSIONsgt, ""))
                cmd6.Parameters.AddWithValue("@zona2", Varzonafax)
                cmd6.Parameters.AddWithValue("@contrato", If(ContratoDC, ""))
                Try
                    ' Fill here only runs the INSERT; no rows come back into tabla6.
                    adapter6.Fill(tabla6)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Reloads the contract's active daily presences with Cadena1 appended to the WHERE
                ' clause, so only the selected year and month show, ordered by date.
                Dim cmd2 As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo 
                                    and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & Cadena1 & "  
                                    order by FECHAINICIO", ConexionPrivavia)
                cmd2.Parameters.AddWithValue("@nexo", Trim(NEXODC))
                Dim adapter2 As New SqlDataAdapter(cmd2)
                Dim tabla2 As New DataTable()
                Try
                    adapter2.Fill(tabla2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Column indexes follow the SELECT list: 0 to 8 are shown, 9 to 18 (id through
                ' contrato) are hidden, and 19 is observaciones. Reordering the SELECT shifts
                ' every one of these settings.
                DataGridView1DC.DataSource = tabla2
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


                ' The TotalHoras subquery, like the outer rows, leaves out 'F' and 'C'. The new
                ' row makes sure Rows(0) exists.
                Dim cmd5 As New SqlCommand("Select (SELECT sum(horas) FROM Restauracion WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)) as TotalHoras,
                                    TRABAJADOR, cliente, HorasContrato, contrato,HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, salon, grupo, horas,idpadre
                                    FROM RESTAURACION WHERE NEXO = @nexo AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) ", ConexionPrivavia)
                ' One row per active row of the contract. TotalHoras is the same in each row: the
                ' sum of all active daily hours for this NEXO, with no year or month filter.
                cmd5.Parameters.AddWithValue("@nexo", NEXODC)
                Dim adapter5 As New SqlDataAdapter(cmd5)
                Dim tabla5 As New DataTable()
                Try
                    adapter5.Fill(tabla5)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Label10DC.Text = Convert.ToString(tabla5.Rows(0)("TRABAJADOR"))

                ' Moves the picker one day on, so the next click enters the following day by
                ' default.
                DateTimePicker1DC.Value = DateTimePicker1DC.Value.AddDays(1)

                If Convert.ToString(tabla5.Rows(0)("TotalHoras")) Is DBNull.Value Then
                    Label6.Text = "0"

                Else
                    ' A NULL sum arrives as an empty string and is shown as 0; Label6 is read as a
                    ' number at the start of the next click.
                    Label6.Text = Convert.ToString(tabla5.Rows(0)("TotalHoras"))
                    If Label6.Text = "" Then Label6.Text = "0"

                End If
                ' ver presencia

                Dim cmd8 As New SqlCommand("Select cliente FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                ' Client of the contract row, shown in two labels; Rows(0) relies on the contract
                ' row that the earlier read with the same filter also required.
                cmd8.Parameters.AddWithValue("@nexo", NEXODC)
                Dim adapter8 As New SqlDataAdapter(cmd8)
                Dim tabla8 As New DataTable()
                Try
                    adapter8.Fill(tabla8)

                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Label11.Text = Convert.ToString(tabla8.Rows(0)("cliente"))



                ' presencia

                Label7DC.Text = Convert.ToString(tabla8.Rows(0)("cliente"))


                ' Success path: the cursor is restored and focus returns to the date picker for
                ' the next entry.
                Cursor = Cursors.Default
                DateTimePicker1DC.Select()
            End If
        End If
    End Sub

End Class
