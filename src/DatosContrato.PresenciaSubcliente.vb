' Records one daily attendance row of type 'DIARIO DE CONTRATO' in Restauracion when PictureBox1DC
' is clicked, for the worker and parent request identified by NEXODC. The handler first validates
' the picked date, the subclient, the job and the entry and exit times, and turns the two HH:MM
' boxes into worked hours with an 8-hour cap. It then reads, in order, the category, the worker's
' other attendances that day, the parent request, the subclient's zone, billing closures, the
' active contract line and overlapping shifts, and it stops at the first check that fails. Only
' after all of them pass does it insert the row, read the worker's contract conditions and add a
' one-day contraxref assignment when none is active; it then reloads the month's grid and totals
' and moves the picker one day forward. Form-level values such as fechi2, fechs2, CliDC,
' valorEmpresaDC, VarAcceso and NEXODC must already be set, and an exit after the insert leaves
' the inserted row in place.
Imports System.Data.SqlClient

Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs on the UI thread, and every query below is a synchronous Fill, so the form is blocked
    ''' until each one returns.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1DC.Click
        ' Every exit path below restores the default cursor before leaving; a new early return
        ' must do the same, or the form keeps the wait cursor.
        Me.Cursor = Cursors.WaitCursor
        Dim vardia As String
        Dim varmes As String
        Dim varyear As String

        ' The picker's Date is turned into text with the current culture and cut by position, so
        ' the code expects a dd/MM/yyyy rendering: characters 1-2 are the day, 4-5 the month and
        ' 7-10 the year. Under another date order the pieces land in the wrong places.
        vardia = Mid(DateTimePicker1DC.Value, 1, 2)
        varmes = Mid(DateTimePicker1DC.Value, 4, 2)
        varyear = Mid(DateTimePicker1DC.Value, 7, 4)

        FechainicioDC = ""
        ' CInt parses the joined day, month and year digits as one integer; if any piece holds a
        ' non-digit, CInt throws here, outside any Try.
        Dim Fecha As Integer = CInt(vardia + varmes + varyear)
        ' FechainicioDC, rebuilt as dd/MM/yyyy text, is the date passed as @fechainicio to every
        ' later query and insert, and it is also the value checked against the contract range.
        FechainicioDC = (vardia + "/" + varmes + "/" + varyear)
        DiasSemanal = 0
        ' Inclusive day count of the contract range: when fechi2 and fechs2 are the same day,
        ' DateDiff gives 0 and DiasSemanal becomes 1; when they are ten days apart it becomes 11.
        DiasSemanal = DateDiff("d", fechi2, fechs2) + 1
        Dim varsalir As Integer
        ' The subclient needs both visible text and a nonzero selected value; that value becomes
        ' Cli2DC, the subclient code used by the zone lookup, the closure checks, the insert and
        ' the assignment.
        If ComboBox3DC.Text = "" Or ComboBox3DC.SelectedValue = 0 Then
            MsgBox("Falta seleccionar el Subcliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            Cli2DC = ComboBox3DC.SelectedValue
        End If

        ' A job is only required when valorEmpresadc is not "1"; for that company an empty
        ' ComboBox1DC passes.
        If (ComboBox1DC.Text = "" Or ComboBox1DC.SelectedValue = 0) And valorEmpresadc <> "1" Then
            MsgBox("Falta seleccionar el trabajo a efectuar")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The attendance date must lie inside the contract range, with both ends included.
        If FechainicioDC < fechi2 Or FechainicioDC > fechs2 Then
            MsgBox("Fecha no incluida en al contrato")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' comprobamos que no ponga mas de 8 horas

        If CDbl(TextBox2DC.Text) > 8 And CliDC <> "531" Then
            ' Reached when the hours already in TextBox2DC exceed 8 and the client is not "531".
            ' CDbl throws on text that is not a number, so TextBox2DC must hold a numeric value
            ' before the click.
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        ' Label6 carries the total hours shown after the previous save; its text must be numeric,
        ' or this conversion throws.
        Dim varnuma As Integer = Label6.Text
        Dim varnumb As Integer
        Dim LEN1 As String
        Dim LEN2 As String
        ' CInt rounds fractional text to the nearest whole number, with ties going to the even
        ' value, so 6.5 becomes 6 here.
        varnumb = CInt(TextBox2DC.Text)
        LEN1 = MaskedTextBox1DC.Text
        varsalir = LEN1.Length
        LEN2 = MaskedTextBox2DC.Text
        varsalir = LEN1.Length
        ' A fully typed time reads HH:MM, which is five characters with the colon; shorter text,
        ' such as a partly typed box, is rejected and focus goes back to the entry box.
        If varsalir < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox1DC
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The same five-character rule applies to the exit time, and focus is sent to the exit
        ' box.
        varsalir = LEN2.Length
        If varsalir < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox2DC
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim varhorastotales As Double
        ' Hours are only recomputed when both masks are complete; otherwise varhorastotales stays
        ' 0, the cap below passes, and TextBox2DC keeps the hours typed by hand.
        If MaskedTextBox2DC.MaskFull = True And MaskedTextBox1DC.MaskFull = True Then
            Dim horaentrada As String
            Dim horasalida As String
            Dim minutos As String
            ' Entry hour, exit hour and entry minutes as two-digit text cut from the HH:MM masks;
            ' the entry hour and the entry minutes drive the midnight branch below.
            horaentrada = Mid(MaskedTextBox1DC.Text, 1, 2)
            horasalida = Mid(MaskedTextBox2DC.Text, 1, 2)
            minutos = Mid(MaskedTextBox1DC.Text, 4, 2)
            ' Both times become Date values with the same date part, so the comparison and
            ' DateDiff look only at the time of day.
            Dim minutoentrada As Date = Format(MaskedTextBox1DC.Text, "Short Time")
            Dim minutosalida As Date = Format(MaskedTextBox2DC.Text, "Short Time")
            ' Same-day shift. For example 08:00 to 14:30 is 390 min / 60 = 6.5, shown as 6.5. The
            ' copy in varhorastotales keeps 6.5.
            If minutosalida > minutoentrada Then
                TextBox2DC.Text = DateDiff(DateInterval.Minute, minutoentrada, minutosalida) / 60
                varhorastotales = DateDiff(DateInterval.Minute, minutoentrada, minutosalida) / 60
            Else
                ' The exit is not after the entry, so the shift crosses midnight. The hours are
                ' compared as two-digit text, which orders them like numbers: entry hours 13 to 23
                ' take this branch, and 12 or earlier take the other one.
                If horaentrada > "12" Then
                    Dim diferencia As Double
                    ' Whole hours from the entry hour to midnight, ignoring the entry minutes.
                    ' Example: entry 22:30 and exit 06:00 give diferencia = 24 - 22 = 2.
                    diferencia = 24 - horaentrada
                    ' The entry is moved to 00:MM, so the span after midnight shrinks by the entry
                    ' minutes; this cancels the extra minutes counted when diferencia starts from
                    ' the whole entry hour. Only minutes 00, 15, 30 and 45 are moved, and any
                    ' other minute leaves minutoentrada at its full entry time.
                    Select Case minutos
                        Case "00"
                            minutoentrada = "00:00"
                        Case "15"
                            minutoentrada = "00:15"
                        Case "30"
                            minutoentrada = "00:30"
                        Case "45"
                            minutoentrada = "00:45"
                    End Select
                    ' Continuing the example, 00:30 to 06:00 is 330 minutes, or 5.5 hours, and
                    ' adding diferencia 2 gives 7.5, the span from 22:30 to 06:00. Equal times
                    ' such as 20:00 to 20:00 give 20 + 4 = 24.
                    TextBox2DC.Text = DateDiff(DateInterval.Minute, minutoentrada, minutosalida) / 60 + diferencia
                    varhorastotales = DateDiff(DateInterval.Minute, minutoentrada, minutosalida) / 60 + diferencia
                Else
                    ' Entry at 12 or earlier and exit not after it: the shift crosses midnight,
                    ' and varhorastotales takes the same hours, so the cap below applies.
                    TextBox2DC.Text = 24 - DateDiff(DateInterval.Minute, minutosalida, minutoentrada) / 60
                    ' Example: entry 10:00 and exit 02:00 give a backward span from 02:00 to 10:00
                    ' of 480 minutes, or 8 hours, so the shift counts 24 - 8 = 16 hours. Equal
                    ' entry and exit times give 24.
                    varhorastotales = 24 - DateDiff(DateInterval.Minute, minutosalida, minutoentrada) / 60

                End If

            End If
        End If

        ' Eight-hour cap on the worked hours, fractions included. Client "531" is exempt.
        If varhorastotales > 8 And CliDC <> "531" Then
            ' By this point TextBox2DC already holds the computed hours. The coral background
            ' marks them and is not set back anywhere in this handler, and focus moves to the
            ' entry time for correction.
            TextBox2DC.BackColor = Color.Coral
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            MaskedTextBox1DC.Select()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' HorasDia takes the computed hours here and is replaced from TextBox2DC a few steps
        ' below.
        HorasDia = varhorastotales
        Dim varDia2 As String
        Dim varMes2 As String
        Dim varYear2 As String
        ' The same dd/MM/yyyy cut as at the start of the handler; the picker has not changed since
        ' then, so FechainicioDC comes out the same.
        varDia2 = Mid(DateTimePicker1DC.Value, 1, 2)
        varMes2 = Mid(DateTimePicker1DC.Value, 4, 2)
        varYear2 = Mid(DateTimePicker1DC.Value, 7, 4)
        FechainicioDC = ""
        Dim Fechastr As Integer = CInt(varDia2 + varMes2 + varYear2)
        FechainicioDC = (varDia2 + "/" + varMes2 + "/" + varYear2)

        Dim fechain As Date = DateTimePicker1DC.Value
        ' fechavta is the current moment; its CStr text, in the current culture's date and time
        ' format, is stored as FECHARECEPCION of the new row.
        Dim fechavta As Date = Date.Now
        Dim Columnachs As Integer = 1
        ' Can, Resfechaini, Resfechafin, Reshoraini and Reshorafin are form-level values;
        ' Reshoraini and Reshorafin carry the new entry and exit times into the overlap query
        ' further down.
        Can = 1
        Resfechaini = FechainicioDC
        Resfechafin = FechainicioDC
        Reshoraini = MaskedTextBox1DC.Text
        Reshorafin = MaskedTextBox2DC.Text

        ' HorasDia is what the insert stores as horas and horas2 and what goes into the contraxref
        ' hour fields. Taken from TextBox2DC, it is the computed value when both masks are
        ' complete and the hand-typed value otherwise.
        HorasDia = TextBox2DC.Text
        Try
            ' porcentaje1 is this day's share of Canthoras scaled by Varinicial, and it is stored
            ' as PARCIALIDAD. Example: 4 hours with Varinicial 100 and Canthoras 8 gives 4 * 100 /
            ' 8 = 50. Any exception in the division or the formatting is swallowed, and
            ' porcentaje1 keeps the value it held at that moment.
            porcentaje1 = (HorasDia * Varinicial) / Canthoras
            ' The "0.00" format rounds to two decimals, so 33.3333 becomes 33.33, written with the
            ' current culture's decimal separator.
            porcentaje1 = porcentaje1.ToString("0.00")
        Catch ex As Exception

        End Try
        ' Looks up the category name for CATDC on the ConexionSYDANIA connection; CATDC still
        ' holds the category already loaded in the form, because it is refreshed from the parent
        ' request only further down.
        Dim cmdsub31DC As SqlCommand = New SqlCommand("SELECT canombre FROM CATEGO WHERE (cacodigo = @cacodigo)", ConexionSYDANIA)
        cmdsub31DC.Parameters.AddWithValue("@cacodigo", CATDC)
        Dim dasubDC As SqlDataAdapter = New SqlDataAdapter(cmdsub31DC)
        Dim dtsubdc As DataTable = New DataTable()
        Try
            dasubDC.Fill(dtsubdc)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Rows(0) needs a CATEGO row for the code; an empty result throws here, outside any Try.
        CATEDC = Convert.ToString(dtsubdc.Rows(0).Item("canombre"))
        'Comprobamos su hay presencias de mas de 8 horas este dia
        Dim cmdfactdc As SqlCommand = New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fechainicio))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
        ' Selects this worker's open daily attendances on the date, leaving out states C, F and P,
        ' with their hours summed per client. ResTrabajadorTTIDC and valorEmpresaDC still hold the
        ' values already loaded in the form at this point.
        cmdfactdc.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
        cmdfactdc.Parameters.AddWithValue("@empresa", valorEmpresaDC)
        cmdfactdc.Parameters.AddWithValue("@fechainicio", FechainicioDC)
        Dim faDC As SqlDataAdapter = New SqlDataAdapter(cmdfactdc)
        Dim dtf8DC As DataTable = New DataTable()
        Try
            faDC.Fill(dtf8DC)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The hours of every client row that day are added into horasdiaexiste.
        If dtf8DC.Rows.Count > 0 Then
            Dim horasdiaexiste As Double
            ' Compute adds the per-client sums into one total; for example, rows of 3 and 2 hours
            ' give 5.
            horasdiaexiste = Convert.ToDouble(dtf8DC.Compute("SUM(totalhoras)", ""))
            ' The prompt names only the first client row but shows the total across all of them;
            ' answering No cancels the save before anything is written.
            Dim varpreexiste As MsgBoxResult = MsgBox("EL TRABAJADOR " & (ResTrabajadorDC) & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA EN " & Trim(Convert.ToString(dtf8DC.Rows(0).Item("CLIENTE"))) & " CON " & horasdiaexiste & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
            If varpreexiste = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Example: 5 existing hours plus 4 new ones make 9, which is over 8 and is refused
            ' unless the client is "531" or the access level is "5" or "10".
            horasdiaexiste = horasdiaexiste + Convert.ToDouble(TextBox2DC.Text)
            If horasdiaexiste > 8 And CliDC <> "531" And VarAcceso <> "5" And VarAcceso <> "10" Then
                MsgBox("NO TIENES AUTORIZACION PARA METER ESTA PRESENCIA (supera las 8 horas)", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

        End If

        ' Cadena1 is rebuilt on each click as a year filter followed by a month filter. Its text
        ' is pasted straight into the grid query at the end, so ComboBox5DC must hold a plain year
        ' value.
        Cadena1 = ""
        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 += " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If

        ' Each Spanish month name appends the matching MONTH filter and sets MES to the month
        ' number without a leading zero. Example: "MARZO" gives MES "3" and appends " AND
        ' MONTH(fechainicio)='3'". A selection that matches no case adds no month filter and
        ' leaves MES as it was.
        Select Case ComboBox7DC.SelectedItem
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='11'"
                End If
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 += " AND MONTH(fechainicio)='12'"
                End If
        End Select
        ' Loads the parent request for NEXODC: rows of any type other than 'DIARIO DE CONTRATO'
        ' and 'PRESENCIA SIN' that are not in state F or C. Only Rows(0) is read later, so at
        ' least one such row must exist, or the reads after the zone lookup throw outside any Try.
        Dim cmdusDC As SqlCommand = New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR,
                                                    IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                                                    MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,
                                                    LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DNI, IDDPTO, PROYECTO,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,
                                                    contrato,zona2
                                                    from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
                                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
        cmdusDC.Parameters.AddWithValue("@nexo", NEXODC)
        Dim adapdc As SqlDataAdapter = New SqlDataAdapter(cmdusDC)
        Dim dtusdc As DataTable = New DataTable
        Try
            adapdc.Fill(dtusdc)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Finds the subclient centre for CliDC and Cli2DC within the company and centre, skipping
        ' blocked centres and a set of placeholder names, to get its cclzona and cclfax.
        Dim cmdsub31DC2 As SqlCommand = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona,cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @clcodigo) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) and cclCENTROCLIENTE = @centrocliente AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        cmdsub31DC2.Parameters.AddWithValue("@clcodigo", CliDC)
        cmdsub31DC2.Parameters.AddWithValue("@empresa", valorEmpresaDC)
        cmdsub31DC2.Parameters.AddWithValue("@centro", valorCentroDC)
        cmdsub31DC2.Parameters.AddWithValue("@centrocliente", Cli2DC)
        Dim dasub2DC As SqlDataAdapter = New SqlDataAdapter(cmdsub31DC2)
        Dim dtsub2DC As DataTable = New DataTable()
        Try
            dasub2DC.Fill(dtsub2DC)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' If the subclient row is missing, the exception is swallowed. VarZona, varzona2 and
        ' Varzonafax then stay empty.
        VarZona = ""
        varzona2 = ""
        Varzonafax = ""
        Try
            VarZona = Convert.ToString(dtsub2DC.Rows(0).Item("cclzona"))
            ' varzona2 also copies cclzona; the zona2 column of the insert is filled from
            ' Varzonafax, which is cclfax.
            varzona2 = Convert.ToString(dtsub2DC.Rows(0).Item("cclzona"))
            Varzonafax = Convert.ToString(dtsub2DC.Rows(0).Item("cclfax"))

        Catch ex As Exception

        End Try

        ' From here on, the form-level fields are refreshed from the first parent row, and each of
        ' them feeds the insert or the contract lookups below.
        ResIDPadreDC = Convert.ToString(dtusdc.Rows(0).Item("IDPADRE"))
        CATDC = Convert.ToString(dtusdc.Rows(0).Item("IDCATEGORIA"))

        CliEDC = TextBox8DC.Text
        CLIE2DC = ComboBox3DC.Text
        CATEDC = Convert.ToString(dtusdc.Rows(0).Item("CATEGORIA"))
        PedidoPor = Convert.ToString(dtusdc.Rows(0).Item("pedidopor"))
        Observa = Convert.ToString(dtusdc.Rows(0).Item("observaciones"))

        ResTipoContrato = Convert.ToString(dtusdc.Rows(0).Item("TIPOCONTRATO"))
        valorEmpresaDC = Convert.ToString(dtusdc.Rows(0).Item("EMPRESA"))
        ' "Madrid" sets centre "1" and hides the selector and its label, and "Servicios internos"
        ' sets "99"; any other selection leaves valorCentroDC unchanged.
        Select Case ComboBox2DC.SelectedItem
            Case "Madrid"
                valorCentroDC = "1"
                Label1.Visible = False
                ComboBox2DC.Visible = False
            Case "Servicios internos"
                valorCentroDC = "99"
        End Select

        ' Unless the centre is "99", it is replaced by the parent row's CENTRO, so the "1" set for
        ' "Madrid" is overwritten too. Example: a parent CENTRO of "3" with "Madrid" selected ends
        ' with centre "3".
        If valorCentroDC <> "99" Then
            valorCentroDC = Convert.ToString(dtusdc.Rows(0).Item("CENTRO"))
        End If
        HorasContrato = Convert.ToString(dtusdc.Rows(0).Item("HORASCONTRATO"))
        Dpto = Convert.ToString(dtusdc.Rows(0).Item("departamento"))
        ResTrabajadorTTIDC = Convert.ToString(dtusdc.Rows(0).Item("IDTRABAJADOR"))
        ResTrabajadorDC = Convert.ToString(dtusdc.Rows(0).Item("TRABAJADOR"))
        ' Each row inserted by this handler gets the fixed CPD text "9999999999".
        cpd = "9999999999"

        NEXODC = Convert.ToString(dtusdc.Rows(0).Item("NEXO"))

        ' The first ten characters of the parent's date texts, plus its trimmed entry and exit
        ' times.
        Dim FECHAFIN2 As String = Mid(Convert.ToString(dtusdc.Rows(0).Item("FECHAFIN")), 1, 10)
        Dim FECHAIN2 As String = Mid(Convert.ToString(dtusdc.Rows(0).Item("fechainicio")), 1, 10)
        Dim horaEntradaContrato As String = Trim(Convert.ToString(dtusdc.Rows(0).Item("horaentrada")))
        Dim horaSalidaContrato As String = Trim(Convert.ToString(dtusdc.Rows(0).Item("horasalida")))
        letra = Convert.ToString(dtusdc.Rows(0).Item("LETRACONTRATO"))

        NOVOFACTURAR = Convert.ToString(dtusdc.Rows(0).Item("NOVOFACTURAR"))
        NOVOFUNCIONES = Convert.ToString(dtusdc.Rows(0).Item("NOVOFUNCIONES"))
        NOVOSERVICIO = Convert.ToString(dtusdc.Rows(0).Item("NOVOSERVICIO"))

        DNI = Convert.ToString(dtusdc.Rows(0).Item("DNI"))
        NOVODIMENSION = Convert.ToString(dtusdc.Rows(0).Item("NOVODIMENSION"))
        NOVOSALON = Convert.ToString(dtusdc.Rows(0).Item("NOVOSALON"))
        NOVOEVENTO = Convert.ToString(dtusdc.Rows(0).Item("NOVOEVENTO"))
        VarIDDPTO = Convert.ToString(dtusdc.Rows(0).Item("IDDPTO"))
        VarProyecto = Convert.ToString(dtusdc.Rows(0).Item("PROYECTO"))
        VarServicioOEtt = Convert.ToString(dtusdc.Rows(0).Item("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(dtusdc.Rows(0).Item("HABITAOHORAS"))

        'miramos si esta facturada esta presencia
        Dim mesfact As String
        ' Month and year come from the dd/MM/yyyy text, so the month keeps its leading zero, as in
        ' "03".
        mesfact = Mid(FechainicioDC, 4, 2)
        Dim yearfact As String
        yearfact = Mid(FechainicioDC, 7, 4)
        Dim cmdcfact As SqlCommand = New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @idcliente AND CCIDSUBCLIENTE = @idsubcliente and ccmes = @mes AND 
         ccyear = @year", ConexionPrivavia)
        cmdcfact.Parameters.AddWithValue("@empresa", valorEmpresaDC)
        cmdcfact.Parameters.AddWithValue("@centro", valorCentroDC)
        cmdcfact.Parameters.AddWithValue("@idcliente", CliDC)
        cmdcfact.Parameters.AddWithValue("@idsubcliente", Cli2DC)
        cmdcfact.Parameters.AddWithValue("@mes", mesfact)
        cmdcfact.Parameters.AddWithValue("@year", yearfact)
        Dim adafDC As SqlDataAdapter = New SqlDataAdapter(cmdcfact)
        Dim dtfDC As DataTable = New DataTable()
        ' A CLIENTESCERRADOS row marks a client and subclient month as closed for billing; any row
        ' for this month blocks the save unless the access level is "10".
        adafDC.Fill(dtfDC)
        Dim cont As Integer
        cont = dtfDC.Rows.Count

        ' Everything from the contract number check to the final refresh runs inside the Else
        ' branch of this test.
        If cont > 0 And VarAcceso <> "10" Then
            MsgBox("Ya esta facturada, para cualquier cambio habla con Marta")
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            Dim varcontrato As String = Convert.ToString(dtusdc.Rows(0).Item("contrato"))
            ' The contract number is compared as text against "0". "123" passes, while an empty
            ' value (a null column converts to an empty string), "0", or text starting with a
            ' character that sorts before "0" stops the save.
            If System.Convert.ToString(dtusdc.Rows(0).Item("contrato")) > "0" Then
                contrato = Trim(System.Convert.ToString(dtusdc.Rows(0).Item("contrato")))
            Else
                MsgBox("La petición no tiene asignado nº de contrato, avisa a administración para que se lo asigne", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim cadenazona As String
            Dim zonaempresa As String
            Dim zonacliente As String
            cadenazona = ""
            ' For company "1" with a zone, VarZona holds both lookup keys: the first character is
            ' the company and the next three are the client. Example: "2045" gives company "2" and
            ' client "045". Otherwise the current company and the client code in TextBox11DC are
            ' used.
            If VarZona <> "" Then
                'miramos si tiene zona para seleccionar el centro
                If valorEmpresaDC = "1" Then
                    zonaempresa = Mid(VarZona, 1, 1)
                    zonacliente = Mid(VarZona, 2, 3)
                Else
                    zonaempresa = valorEmpresaDC
                    zonacliente = TextBox11DC.Text

                End If

            Else
                zonaempresa = valorEmpresaDC
                zonacliente = TextBox11DC.Text

            End If
            ' Only the parameter names go into the SQL text; the zone values themselves are passed
            ' as parameters.
            cadenazona = "sliempresa = @zonaempresa AND slicliente = @zonacliente"
            'buscamos su linea de producto
            Dim cmddatos As SqlCommand = New SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where " + cadenazona + " AND slicentro = @centro AND 
         ((slifechaini <= @fechainicio and slifechafinprev is null) or 
        (slifechaini <= @fechainicio and [slifechafinprev] >= @fechainicio))

        order by sliempresa, slicliente", ConexionPrivavia)
            ' The contract line must be active on the date: starting on or before it, with a
            ' planned end that is empty or on or after it. The row of the chosen line (VarLineaDC)
            ' gives the contract service; without it, the first row in sort order does.
            cmddatos.Parameters.AddWithValue("@zonaempresa", zonaempresa)
            cmddatos.Parameters.AddWithValue("@zonacliente", zonacliente)
            cmddatos.Parameters.AddWithValue("@centro", valorCentroDC)
            cmddatos.Parameters.AddWithValue("@fechainicio", FechainicioDC)
            Dim datoslinea As New DataTable
            Dim dtdatoslinea As SqlDataAdapter = New SqlDataAdapter(cmddatos)
            Try
                dtdatoslinea.Fill(datoslinea)
                ' No matching line, or any exception from the query, shows the same message and
                ' stops the save before anything is written.
                If datoslinea.Rows.Count > 0 Then
                    ' The first row's service is taken first, then each row whose slilinea equals
                    ' VarLineaDC overwrites it, so with several matches the last one in sort order
                    ' wins.
                    VarContraServDC = Convert.ToString(datoslinea.Rows(0).Item("sliservcontra"))
                    For Each filaLinea As DataRow In datoslinea.Rows
                        If Convert.ToString(filaLinea("slilinea")) = VarLineaDC Then VarContraServDC = Convert.ToString(filaLinea("sliservcontra"))
                    Next
                Else
                    MsgBox("No encuentro la linea de contratación, selecciona una y si no hay, habla con Tomás o Informatica para que incluya la zona", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If
            Catch ex As Exception
                MsgBox("No encuentro la linea de contratación, selecciona una y si no hay, habla con Tomás o Informatica para que incluya la zona", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            'miramos si habia ya una presencia
            Dim cmdpresencia As SqlCommand = New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fechainicio and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            ' Takes all open daily attendances of the worker on that date, for any client; each
            ' becomes one existing interval that the new shift is tested against. With none, the
            ' loop does not run and no overlap is checked.
            cmdpresencia.Parameters.AddWithValue("@empresa", valorEmpresaDC)
            cmdpresencia.Parameters.AddWithValue("@centro", valorCentroDC)
            cmdpresencia.Parameters.AddWithValue("@fechainicio", FechainicioDC)
            cmdpresencia.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
            Dim adannDC As SqlDataAdapter = New SqlDataAdapter(cmdpresencia)
            Dim dtnnDC As DataTable = New DataTable()
            Try
                adannDC.Fill(dtnnDC)
            Catch ex As Exception
                MsgBox("Error al ver las presencias del dia")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim cuentaDC As Integer = dtnnDC.Rows.Count
            For i As Integer = 0 To cuentaDC - 1
                ' Each existing row supplies its start date and entry time and its end date and
                ' exit time, with the dates cut to their first ten characters.
                Dim FECHAFIN3 As String = Mid(Convert.ToString(dtnnDC.Rows(i).Item("FECHAFIN")), 1, 10)
                Dim FECHAIN3 As String = Mid(Convert.ToString(dtnnDC.Rows(i).Item("fechainicio")), 1, 10)
                Dim HORAENTRADA3 As String = Trim(Convert.ToString(dtnnDC.Rows(i).Item("horaentrada")))
                Dim horasal As String = Trim(Convert.ToString(dtnnDC.Rows(i).Item("horasalida")))

                'COMPROBAR RANGOS
                Dim cmdva As SqlCommand = New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaini))) 
            BETWEEN (CONVERT(DATETIME, @cpd) + CONVERT(DATETIME, @cvs) )
            AND ( CONVERT(DATETIME, @cif) + CONVERT(DATETIME, @horasal) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horafin) )) 
            BETWEEN (CONVERT(DATETIME, @cpd) + CONVERT(DATETIME, @cvs) )
            AND ( CONVERT(DATETIME, @cif) + CONVERT(DATETIME, @horasal) )) OR
            ((CONVERT(DATETIME, @cpd) + CONVERT(DATETIME, @cvs))
            BETWEEN dateadd(MINUTE, +1, (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaini)))
            AND dateadd(MINUTE, -1, (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horafin)))))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fechainicio AND IDTRABAJADOR = @idtrabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                ' The overlap test shrinks the new shift by one minute at each end, so shifts that
                ' only touch do not count. Example: for an existing 08:00-12:00 and a new
                ' 12:00-16:00, 12:01 and 15:59 lie outside the existing range and 08:00 lies
                ' outside 12:01-15:59, so there is no overlap. A new 11:00-15:00 fails because
                ' 11:01 lies inside 08:00-12:00. Both ends of the new shift use FechainicioDC as
                ' their date.
                cmdva.Parameters.AddWithValue("@fechainicio", FechainicioDC)
                cmdva.Parameters.AddWithValue("@horaini", Reshoraini)
                cmdva.Parameters.AddWithValue("@horafin", Reshorafin)
                cmdva.Parameters.AddWithValue("@cpd", FECHAIN3)
                cmdva.Parameters.AddWithValue("@cvs", HORAENTRADA3)
                cmdva.Parameters.AddWithValue("@cif", FECHAFIN3)
                cmdva.Parameters.AddWithValue("@horasal", horasal)
                cmdva.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
                Dim adava As SqlDataAdapter = New SqlDataAdapter(cmdva)
                Dim dtva As DataTable = New DataTable()

                Try
                    adava.Fill(dtva)
                Catch ex As Exception
                    MsgBox("Error al verificar solapamientos")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim contsolDC As Integer = dtva.Rows.Count
                If contsolDC > 0 And VarAcceso <> "10" Then
                    ' The first overlapping interval opens NONONORES as a modal dialog and stops
                    ' the save; access level "10" skips this block.
                    NONONORES.ShowDialog()
                    Me.Cursor = Cursors.Default
                    Exit Sub


                End If

            Next
            'si es acceso 10 si podemos hacer el cambio aunque ya este facturado el mes
            If VarAcceso <> "10" Then
                ' Month and year of the picked date as numbers, so the month is passed without a
                ' leading zero, as in "3".
                Dim MESNUM As Integer
                MESNUM = Month(DateTimePicker1DC.Value)
                Dim yearmesnum1 As Integer
                yearmesnum1 = Year(DateTimePicker1DC.Value)

                Dim cmclientecerrado As SqlCommand = New SqlCommand("SELECT DISTINCT  ccIDCLIENTE  FROM CLIENTESCERRADOS
                        where  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
                        ccidcliente = @idcliente and ccidsubcliente = @idsubcliente 
                        AND ccmes = @mes AND ccyear = @year", ConexionPrivavia)
                cmclientecerrado.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                cmclientecerrado.Parameters.AddWithValue("@centro", valorCentroDC)
                cmclientecerrado.Parameters.AddWithValue("@idcliente", CliDC)
                cmclientecerrado.Parameters.AddWithValue("@idsubcliente", Cli2DC)
                cmclientecerrado.Parameters.AddWithValue("@mes", CStr(MESNUM))
                cmclientecerrado.Parameters.AddWithValue("@year", CStr(yearmesnum1))
                Dim datacerradoDC As New DataTable
                Dim dtaclciadoDC As SqlDataAdapter = New SqlDataAdapter(cmclientecerrado)
                Try
                    dtaclciadoDC.Fill(datacerradoDC)
                    ' A closure row for the month stops the save, and a query error also stops it
                    ' rather than letting it through.
                    If datacerradoDC.Rows.Count > 0 Then
                        MsgBox("Esta precencia esta en un periodo de tiempo ya facturado", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("No se ha podido verificar si esta facturada", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If

            'coger nuevo numero de ID
            Dim comandoDC As SqlCommand = New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
            Dim adapDC2 As SqlDataAdapter = New SqlDataAdapter(comandoDC)
            Dim dtDC As DataTable = New DataTable
            Try
                adapDC2.Fill(dtDC)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim varnumero As Integer
            ' varnumero is MAX(ID)+1 as read at this moment. On an empty table MAX returns NULL,
            ' which converts to an empty string and makes this Integer assignment throw.
            varnumero = Convert.ToString(dtDC.Rows(0).Item("ID"))
            varnumero = varnumero + 1

            ' The new ID is worked out inside the INSERT as MAX(ID)+1, with UPDLOCK and HOLDLOCK
            ' on that read. The row gets FECHAFIN equal to FECHAINICIO, CONFIRMADO 'S', RESUELTA
            ' 'S', MODIFICADA 'N', CONTABILIZADA 'S' and estado 'L'. horas and horas2 both take
            ' HorasDia, HORAENTRADA2 and HORASALIDA2 repeat the entry and exit times, and
            ' PARCIALIDAD takes porcentaje1. Columns and values are matched by position, so both
            ' lists must change together.
            Dim cmdnewDC As SqlCommand = New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
            MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,HORAENTRADA2, 
            HORASALIDA2,horas2, LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, 
            DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,PARCIALIDAD,estado, linea,contraserv,zona,version,contrato,zona2) 
            VALUES((SELECT MAX(ID) + 1 FROM Restauracion WITH (UPDLOCK, HOLDLOCK)),@fechainicio,@fechainicio,@fecharecepcion,@horaentrada,
            @horasalida,@recibidopor,
            @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
            @pedidopor,@observaciones,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
            @param1,@empresa,@centro,@horascontrato,@departamento,@idtrabajador
            ,@trabajador,@cpd,@nexo,@horaentrada,
            @horasalida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
            @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servicioett,
            @habitaohoras,@param2,'L',@linea,@contraserv,@zona,@version,@contrato,@zona2)", ConexionPrivavia)
            ' Fill on this adapter runs the INSERT text and returns no rows; the empty DataTable
            ' only serves as the target.
            Dim adapnDC As SqlDataAdapter = New SqlDataAdapter(cmdnewDC)
            Dim dtnDC As DataTable = New DataTable
            cmdnewDC.Parameters.AddWithValue("@param1", HorasDia)
            cmdnewDC.Parameters.AddWithValue("@param2", porcentaje1)
            cmdnewDC.Parameters.AddWithValue("@id", CStr(varnumero))
            cmdnewDC.Parameters.AddWithValue("@fechainicio", FechainicioDC)
            ' CStr formats the timestamp using the current culture.
            cmdnewDC.Parameters.AddWithValue("@fecharecepcion", CStr(fechavta))
            cmdnewDC.Parameters.AddWithValue("@horaentrada", MaskedTextBox1DC.Text)
            cmdnewDC.Parameters.AddWithValue("@horasalida", MaskedTextBox2DC.Text)
            ' A null NOMBREACCESO is stored as an empty string.
            cmdnewDC.Parameters.AddWithValue("@recibidopor", If(NOMBREACCESO, ""))
            cmdnewDC.Parameters.AddWithValue("@idcliente", CliDC)
            cmdnewDC.Parameters.AddWithValue("@idsubcliente", Cli2DC)
            cmdnewDC.Parameters.AddWithValue("@idcategoria", CATDC)
            cmdnewDC.Parameters.AddWithValue("@cliente", CliEDC)
            cmdnewDC.Parameters.AddWithValue("@subcliente", CLIE2DC)
            cmdnewDC.Parameters.AddWithValue("@categoria", CATEDC)
            cmdnewDC.Parameters.AddWithValue("@salon", TextBox3DC.Text)
            cmdnewDC.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
            cmdnewDC.Parameters.AddWithValue("@pedidopor", PedidoPor)
            cmdnewDC.Parameters.AddWithValue("@observaciones", Observa)
            cmdnewDC.Parameters.AddWithValue("@idpadre", ResIDPadreDC)
            cmdnewDC.Parameters.AddWithValue("@empresa", valorEmpresaDC)
            cmdnewDC.Parameters.AddWithValue("@centro", valorCentroDC)
            cmdnewDC.Parameters.AddWithValue("@horascontrato", HorasContrato)
            cmdnewDC.Parameters.AddWithValue("@departamento", Dpto)
            cmdnewDC.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIDC)
            cmdnewDC.Parameters.AddWithValue("@trabajador", ResTrabajadorDC)
            cmdnewDC.Parameters.AddWithValue("@cpd", Convert.ToString(cpd))
            cmdnewDC.Parameters.AddWithValue("@nexo", NEXODC)
            cmdnewDC.Parameters.AddWithValue("@letra", Convert.ToString(letra))
            cmdnewDC.Parameters.AddWithValue("@novofacturar", NOVOFACTURAR)
            cmdnewDC.Parameters.AddWithValue("@novofunciones", NOVOFUNCIONES)
            cmdnewDC.Parameters.AddWithValue("@novoservicio", NOVOSERVICIO)
            cmdnewDC.Parameters.AddWithValue("@novodimension", NOVODIMENSION)
            cmdnewDC.Parameters.AddWithValue("@novosalon", NOVOSALON)
            cmdnewDC.Parameters.AddWithValue("@novoevento", NOVOEVENTO)
            cmdnewDC.Parameters.AddWithValue("@dni", DNI)
            cmdnewDC.Parameters.AddWithValue("@iddpto", VarIDDPTO)
            cmdnewDC.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
            cmdnewDC.Parameters.AddWithValue("@servicioett", VarServicioOEtt)
            cmdnewDC.Parameters.AddWithValue("@habitaohoras", VarHabitaoHoras)
            cmdnewDC.Parameters.AddWithValue("@linea", VarLineaDC)
            cmdnewDC.Parameters.AddWithValue("@contraserv", VarContraServDC)
            cmdnewDC.Parameters.AddWithValue("@zona", VarZona)
            cmdnewDC.Parameters.AddWithValue("@version", VERSIONsgt)
            cmdnewDC.Parameters.AddWithValue("@contrato", ContratoDC)
            cmdnewDC.Parameters.AddWithValue("@zona2", Varzonafax)

            Try
                adapnDC.Fill(dtnDC)
            Catch ex As Exception
                ' This click has written nothing before this insert, so a failure here leaves the
                ' database as it was.
                MsgBox("No se ha podido crear la presencia de otro centro", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            'asignamos nuevo contrato

            Dim ctrDC As Object
            Dim ctrDCsal As Object
            Dim ctrDChor As Object
            'buscamos las condiciones del trabajador
            Dim cmvfcdDC As SqlCommand = New SqlCommand("select [cxtipsal],[cxcatesalario],[cxhorasdia]  FROM [no3001].[dbo].[contraxref] 
        where cxtipoxcontra = 'cse' and cxempresa = @empresa and [cxcentrocontrato] = @centro
          and cxcontrato = @contrato and [cxtrabajador] = @trabajador and 
          ([cxfechafinreal] is null or cxfechafinreal >= @fechainicio)", ConexionPrivavia)
            ' Reads the worker's salary type, salary category and daily hours from the 'cse'
            ' contraxref row for this contract, company, centre and worker that has not ended
            ' before the date. The first row is used. If there is no row, or the query fails, the
            ' handler shows the message and exits, and the attendance inserted above stays in
            ' Restauracion.
            cmvfcdDC.Parameters.AddWithValue("@empresa", valorEmpresaDC)
            cmvfcdDC.Parameters.AddWithValue("@centro", valorCentroDC)
            cmvfcdDC.Parameters.AddWithValue("@contrato", Trim(contrato))
            cmvfcdDC.Parameters.AddWithValue("@trabajador", ResTrabajadorTTIDC)
            cmvfcdDC.Parameters.AddWithValue("@fechainicio", FechainicioDC)
            Dim advfDC As SqlDataAdapter = New SqlDataAdapter(cmvfcdDC)
            Dim valocontraDC As New DataTable
            Try
                advfDC.Fill(valocontraDC)

                ctrDC = Convert.ToString(valocontraDC.Rows(0).Item("cxtipsal"))
                ctrDCsal = Convert.ToString(valocontraDC.Rows(0).Item("cxcatesalario"))
                ctrDChor = Convert.ToString(valocontraDC.Rows(0).Item("cxhorasdia"))

            Catch ex As Exception
                MsgBox("No se ha podido encontrar el contrato inicial", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            'buscamos si tiene asignaciones activas

            Dim cmasignaDC As SqlCommand = New SqlCommand("select * from contraxref
        where (cxfechafinprev >= @fechainicio ) and cxcliente = @cliente and cxempresa = @empresa and cxtrabajador = @trabajador and [cxcentrocontrato] = @centro
        and cxcausabaja is null", ConexionSYDANIA)
            ' An assignment counts as active when its planned end is on or after the date, it has
            ' no cxcausabaja, and it matches the client, company, worker and centre. This query
            ' runs on ConexionSYDANIA, while the insert below goes to ConexionPrivavia.
            cmasignaDC.Parameters.AddWithValue("@fechainicio", FechainicioDC)
            cmasignaDC.Parameters.AddWithValue("@cliente", CliDC)
            cmasignaDC.Parameters.AddWithValue("@empresa", valorEmpresaDC)
            cmasignaDC.Parameters.AddWithValue("@trabajador", ResTrabajadorTTIDC)
            cmasignaDC.Parameters.AddWithValue("@centro", valorCentroDC)
            Dim Adapconasignadc As SqlDataAdapter = New SqlDataAdapter(cmasignaDC)
            Dim dtaifaDC As New DataTable
            Try
                Adapconasignadc.Fill(dtaifaDC)
            Catch ex As Exception
                MsgBox("No se ha podido ver las aginaciones actuales", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' When no assignment is active, a one-day CSE assignment is written: start, planned
            ' end and real end all equal the attendance date, cxcausabaja is '1', and weekly
            ' hours, daily hours and cxhorlun all take HorasDia. When an active assignment exists,
            ' nothing is added.
            If dtaifaDC.Rows.Count = 0 Then
                'Insertamos el nuevo contrato
                Dim ins2DC As SqlCommand = New SqlCommand("INSERT INTO [no3001].[dbo].[contraxref] ([cxempresa]
            ,[cxcentrocontrato] ,[cxcontrato] ,[cxcentroxcontra] ,[cxtipoxcontra] ,[cxcodigoxcontra] ,[cxlineaxcontra] ,[cxtrabajador] ,[cxcliente] ,[cxcencli] ,[cxfechaini] ,[cxfechafinprev]  ,[cxfechafinreal] ,[cxcausabaja]
            ,[cxcatepuesto] ,[cxcatesalario] ,[cxtipsal] ,[cxhorassemana] ,[cxhorasdia] ,[cxhorlun]  ,[cxsatisfechocliente] ,[cxsatisfechotrabajador] ,[cxfechaultmodif] ,[cxsuplencia] ) 
              VALUES(@empresa,@centro,@contrato,@centro,'CSE',
              @contraserv,@linea,@trabajador,@cliente,@cencli,@fechainicio,@fechainicio,@fechainicio,'1',@catepuesto,
              @catesalario,@tipsal,@param1 ,@param1,@param1,'S','S',@fechamodif,'N')", ConexionPrivavia)
                Dim ads311dc As SqlDataAdapter = New SqlDataAdapter(ins2DC)
                Dim dts991dc As DataTable = New DataTable()

                ins2DC.Parameters.AddWithValue("@param1", HorasDia)
                ins2DC.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                ins2DC.Parameters.AddWithValue("@centro", valorCentroDC)
                ins2DC.Parameters.AddWithValue("@contrato", ContratoDC)
                ins2DC.Parameters.AddWithValue("@contraserv", VarContraServDC)
                ins2DC.Parameters.AddWithValue("@linea", VarLineaDC)
                ins2DC.Parameters.AddWithValue("@trabajador", ResTrabajadorTTIDC)
                ins2DC.Parameters.AddWithValue("@cliente", CliDC)
                ins2DC.Parameters.AddWithValue("@cencli", Cli2DC)
                ins2DC.Parameters.AddWithValue("@fechainicio", FechainicioDC)
                ins2DC.Parameters.AddWithValue("@catepuesto", CATDC)
                ins2DC.Parameters.AddWithValue("@catesalario", Convert.ToString(ctrDCsal))
                ins2DC.Parameters.AddWithValue("@tipsal", Convert.ToString(ctrDC))
                ' The last-modified date is today's date as current-culture text.
                ins2DC.Parameters.AddWithValue("@fechamodif", CStr(Now.Date))
                Try
                    ads311dc.Fill(dts991dc)
                Catch ex As Exception
                    MsgBox("No se ha podido hacer la asignacion", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ' A failure here leaves the attendance row that was already inserted.
                    Exit Sub
                End Try
            End If
            '**********************************************************
            Dim cmdfotoppDC As SqlCommand = New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo 
                                    and (TIPOCONTRATO = 'DIARIO DE CONTRATO')
                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " + Cadena1 + "   
                                    order by FECHAINICIO", ConexionPrivavia)
            ' Grid reload: the open daily attendances for this NEXODC, limited to the year and
            ' month in Cadena1 and ordered by date.
            cmdfotoppDC.Parameters.AddWithValue("@nexo", Trim(NEXODC))
            Dim adapttdta11DC As SqlDataAdapter = New SqlDataAdapter(cmdfotoppDC)
            Dim dttdtadc11 As DataTable = New DataTable
            Try
                adapttdta11DC.Fill(dttdtadc11)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Column indexes follow the order of the SELECT list: 0 cliente through 8 proyecto,
            ' which is hidden, 9 to 18 hidden, and 19 observaciones. Reordering the SELECT means
            ' changing these indexes.
            DataGridView1DC.DataSource = dttdtadc11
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
            DataGridView1DC.Columns(8).Visible = False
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
            ' *************************************************************
            Dim cmdconDC As SqlCommand = New SqlCommand("Select (SELECT sum(horas) FROM Restauracion WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)) as TotalHoras,
                                    TRABAJADOR, cliente, HorasContrato, contrato,HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, salon, grupo, horas,idpadre
                                    FROM RESTAURACION WHERE NEXO = @nexo AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            ' TotalHoras is a subquery, so every returned row carries the same sum of open daily
            ' hours for this NEXODC across all months; only Rows(0) is read. The row just inserted
            ' has estado 'L', so at least one row comes back.
            cmdconDC.Parameters.AddWithValue("@nexo", NEXODC)
            Dim adaptableDC As SqlDataAdapter = New SqlDataAdapter(cmdconDC)
            Dim dttablaDC As DataTable = New DataTable

            Try
                adaptableDC.Fill(dttablaDC)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim cmdconSDC As SqlCommand = New SqlCommand("Select  cliente
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') 
                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            ' The client name of the parent request, shown in two labels below.
            cmdconSDC.Parameters.AddWithValue("@nexo", NEXODC)
            Dim adaptableSDC As SqlDataAdapter = New SqlDataAdapter(cmdconSDC)
            Dim dttablaSDC As DataTable = New DataTable

            Try
                adaptableSDC.Fill(dttablaSDC)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' *************************************************************
            Label10DC.Text = Convert.ToString(dttablaDC.Rows(0).Item("TRABAJADOR"))
            ' The picker moves one day forward so the next entry defaults to the following day.
            DateTimePicker1DC.Value = DateTimePicker1DC.Value.AddDays(1)
            'sumar y poner las horas

            If Convert.ToString(dttablaDC.Rows(0).Item("TotalHoras")) Is DBNull.Value Then
                Label6.Text = "0"
            Else
                Label6.Text = Convert.ToString(dttablaDC.Rows(0).Item("TotalHoras"))
                ' Convert.ToString turns DBNull into an empty string, so a null SUM reaches here
                ' as "" and is shown as "0".
                If Label6.Text = "" Then
                    Label6.Text = "0"
                End If
            End If
            ' Label11 and Label7DC both show the parent request's client.
            Label11.Text = Convert.ToString(dttablaSDC.Rows(0).Item("cliente"))
            Label7DC.Text = Convert.ToString(dttablaSDC.Rows(0).Item("cliente"))
            Me.Cursor = Cursors.Default


            ' Focus goes back to the date picker for the next entry; the cursor was already
            ' restored just above.
            DateTimePicker1DC.Select()
        End If

    End Sub
End Class
