' Repeats each selected contract row of the grid into a new date range, copying its request, its
' assignments and the contract itself, and adding one daily presence row per day. The handler
' confirms with the user and rejects selections that contain daily rows. It reads the range that
' the FechaCopiarCont dialog leaves in AsignacionVariables, refuses to go on if any selected
' worker already has an active contract overlapping that range, and asks for confirmation through
' a ListadoCopiados form. Each new request code, ID, IDPADRE and NEXO is a table maximum plus one,
' read before its insert. Module-level values such as stcodigoNFC, NOMBREACCESO, VERSIONsgt,
' VarAcceso and ModoSG2 feed the inserts and the closing notices.
Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    'Repetir contrato en fechas concretas con los mismos datos
    Private Sub ButRepCont_Click(sender As Object, e As EventArgs) Handles ButRepCont.Click
        ' The prompt warns that the worker must have no shift in the new period; any answer but
        ' Yes falls to the outer Else and leaves without touching the database.
        Dim textito = "Este proceso es para repetir contratos con otras fechas con los mismos datos que el contrato al que haces referencia." & vbLf &
           "Mismo cliente, mismo horario, etc." & vbLf &
           "El trabajador no tiene que tener nigun turno en el nuevo periodo." & vbLf &
           "¿estas seguro que quieres continuar?"
        Dim Resultado As MsgBoxResult = MsgBox(textito, MsgBoxStyle.YesNo, Nothing)
        If Resultado = MsgBoxResult.Yes Then
            ' The loops over the selected rows reuse these variables, overwriting them from the
            ' current row before each use.
            Dim Trabajador As String = ""
            Dim IDtrabajador As String = ""
            Dim contador As Integer = 0
            ' DecirRecordatorio receives the row's empresa code and dtcons its centro code; both
            ' are Integers, so the trimmed cell text is converted on assignment and a non-numeric
            ' cell raises a conversion error.
            Dim DecirRecordatorio As Integer = 1
            Dim dtcons As Integer = 1
            Dim IDcliente As Integer = 0
            Dim tipocontrato As String = ""
            Dim pedirperiodo As Integer = 0
            Dim NumeroElegidoCCC As Integer = 0
            ' Every selected row is scanned before anything else happens, so one daily row
            ' ("DIARIO DE CONTRATO") anywhere in the selection stops the process before the dates
            ' are asked for; the daily rows this handler inserts carry that type, so they cannot
            ' be repeated in turn.
            For Each lin As DataGridViewRow In Me.DataGridViewVerPetPis.SelectedRows
                contador = contador + 1
                tipocontrato = Trim(lin.Cells("tipocontrato").Value)
                If tipocontrato = "DIARIO DE CONTRATO" Then
                    MsgBox("Hay selecionadas que no son contratos, selecciona contratos válidos")
                    Exit Sub
                End If
            Next
            ' contador counts every selected row that passed the type check, so zero means nothing
            ' was selected.
            If contador = 0 Then
                MsgBox("No hay nada seleccionado")
                Exit Sub
            Else
                'pedimos la fechas
                FechaCopiarCont.ShowDialog()
                ' The dates chosen in FechaCopiarCont come back through
                ' AsignacionVariables.FechaCopContINI and FechaCopContFIN. A start earlier than
                ' the current moment ends the process with no message, and because Date.Now
                ' carries the time of day, a start of today at midnight counts as earlier. The end
                ' is not compared with the start here.
                If AsignacionVariables.FechaCopContINI < Date.Now Then
                    Exit Sub
                End If
                ' fechaInicioCopia keeps the original start because fechaACopiar is advanced day
                ' by day later and must be reset from it for each row.
                Dim fechaACopiar As Date = AsignacionVariables.FechaCopContINI
                Dim fechaACopiarFIN As Date = AsignacionVariables.FechaCopContFIN
                Dim fechaInicioCopia As Date = fechaACopiar
                Dim Trabajadores As String = ""
                'Comprobamos que no hay nada en las fechas.
                For Each lin As DataGridViewRow In Me.DataGridViewVerPetPis.SelectedRows
                    ' The overlap check reads worker, company, centre and client from each
                    ' selected row; a worker selected twice is checked, and reported, twice.
                    Trabajador = Trim(lin.Cells("trabajador").Value)
                    IDtrabajador = Trim(lin.Cells("IDtrabajador").Value)
                    ' Company, centre and client are converted to Integers and embedded into the
                    ' query text, while the worker ID and the two dates go in as parameters.
                    DecirRecordatorio = Trim(lin.Cells("empresa").Value)
                    dtcons = Trim(lin.Cells("centro").Value)
                    IDcliente = Trim(lin.Cells("idcliente").Value)

                    'Hay que comprobar que No hay ningun contrato en ese periodo.

                    Dim Consulta4x As New SqlClient.SqlCommand("SELECT distinct idpadre,contrato, nexo,cliente,fechainicio,fechafin,id
                    FROM PRIVAVIA.DBO.RESTAURACION 
                    WHERE empresa = '" & DecirRecordatorio & "' and idtrabajador = @idtrabajador and centro = '" & dtcons & "'
            		and (fechainicio <= @fechafincopia and fechafin >= @fechainiciocopia) 
                    AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
                    and idcliente = '" & IDcliente & "' 
                    and (tipocontrato <> 'DIARIO DE CONTRATO' AND tipocontrato <> 'PRESENCIA SIN')
                    group by idpadre,contrato, nexo,cliente,fechainicio,fechafin,id", ConexionSYDANIA)
                    ' The query finds rows of this worker for the same company, centre and client
                    ' whose span overlaps the new range: a span overlaps when it starts on or
                    ' before the new end and ends on or after the new start, so a contract ending
                    ' exactly on the new start day counts. Rows with ESTADO F, C or P are ignored
                    ' while a NULL ESTADO counts, daily rows and "PRESENCIA SIN" rows are left
                    ' out, and a contract for another client in those dates is not found.
                    Consulta4x.Parameters.AddWithValue("@idtrabajador", IDtrabajador)
                    Consulta4x.Parameters.AddWithValue("@fechainiciocopia", fechaACopiar)
                    Consulta4x.Parameters.AddWithValue("@fechafincopia", fechaACopiarFIN)
                    ' Fill opens the connection if it is closed, closes it again afterwards, and
                    ' loads every overlapping row into the table.
                    Dim sortida4x As New DataTable
                    Dim da4x As New SqlClient.SqlDataAdapter(Consulta4x)
                    da4x.Fill(sortida4x)
                    ' Each worker with at least one overlapping row adds a line to Trabajadores,
                    ' so the final message lists every conflict at once rather than stopping at
                    ' the first.
                    If sortida4x.Rows.Count > 0 Then
                        Dim Textoespera As String = Trabajador & " ya tiene algo en las fechas seleccionadas" & vbLf & ""
                        Trabajadores = Trabajadores & Textoespera
                    End If
                Next
                ' Any single conflict cancels the whole batch before anything is written,
                ' including for workers whose dates were free.
                If Trabajadores <> "" Then
                    MsgBox(Trabajadores & vbLf & "Tienen que estar limpios totalmente en esas fechas para poder hacer este tipo de proceso")
                    Exit Sub
                End If

                ' Pairs of worker ID and name are collected to show in the confirmation form; the
                ' creation loop further down reads the grid's selected rows again, not this list.
                Dim filasSeleccionadas As New List(Of KeyValuePair(Of Integer, String))()


                ' 1) Extraer TODAS las filas seleccionadas
                For Each fila As DataGridViewRow In DataGridViewVerPetPis.SelectedRows
                    ' The new-row placeholder holds no data and is skipped.
                    If fila.IsNewRow Then Continue For

                    ' Ojo: toma los nombres de columna de tu grid (usa los correctos)
                    Dim valorTra As Object = If(DataGridViewVerPetPis.Columns.Contains("IDTRABAJADOR"), fila.Cells("IDTRABAJADOR").Value, fila.Cells(0).Value)
                    Dim valorNombre As Object = If(DataGridViewVerPetPis.Columns.Contains("TRABAJADOR"), fila.Cells("TRABAJADOR").Value, fila.Cells(1).Value)

                    Dim idTrab As Integer = 0
                    ' A value that is not an integer leaves idTrab at 0 instead of failing, so
                    ' such a row appears in the form with ID 0.
                    Integer.TryParse(Convert.ToString(valorTra), idTrab)

                    ' Nothing and DBNull names become empty text, so the sort and the form never
                    ' receive Nothing.
                    Dim nombre As String = If(valorNombre Is Nothing OrElse valorNombre Is DBNull.Value, String.Empty, Convert.ToString(valorNombre).Trim())

                    filasSeleccionadas.Add(New KeyValuePair(Of Integer, String)(idTrab, nombre))
                Next

                ' 2) Mostrar pantalla de confirmación y obtener lista resultante
                If filasSeleccionadas.Count = 0 Then
                    MessageBox.Show("No hay filas seleccionadas.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The pairs are sorted by worker name before display; OrderBy is a stable sort, so
                ' workers with the same name keep their selection order.
                Dim listaOrdenada As List(Of KeyValuePair(Of Integer, String)) = filasSeleccionadas.OrderBy(Function(k) k.Value).ToList()
                Dim listaFinal As List(Of KeyValuePair(Of Integer, String))

                ' Using disposes the form when the block ends, which is why its ListadoCopiados
                ' property is read inside the block.
                Using frm As New ListadoCopiados(listaOrdenada)


                    ' ShowDialog(Me) blocks until the form closes and makes this window its owner.
                    Dim res As DialogResult = frm.ShowDialog(Me)
                    ' The form's resulting list is read whatever the dialog result is, so the
                    ' cancel message can show it.
                    listaFinal = frm.ListadoCopiados

                    ' Only Cancel stops here; any other result goes on to the final confirmation.
                    If res = DialogResult.Cancel Then

                        ' Each remaining pair is shown as "name (ID:n)", one per line.
                        MessageBox.Show("Usuario canceló. Elementos que estaban en la lista:" & vbCrLf &
                                String.Join(vbCrLf, listaFinal.Select(Function(k) $"{k.Value} (ID:{k.Key})")),
                                "Cancelado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End Using

                ' A last Yes/No stands between the confirmed list and the first write.
                Dim textitorep = "Vas a repetir el contrato de los trabajadores de la lista. ¿Estas seguro que quieres continuar?"
                Dim Resultadorep As MsgBoxResult = MsgBox(textitorep, MsgBoxStyle.YesNo, Nothing)
                ' From here on, each selected row is written in turn; a failure that exits stops
                ' the batch at that row, and rows processed before it are not revisited.
                If Resultadorep = MsgBoxResult.Yes Then
                    ' The wait cursor stays on until the loop ends or until a failure restores it
                    ' before leaving.
                    Me.Cursor = Cursors.WaitCursor

                    For Each lin As DataGridViewRow In Me.DataGridViewVerPetPis.SelectedRows
                        ' Resetting fechaACopiar is needed because the weekday loop below moved it
                        ' past the end while processing the previous row.
                        fechaACopiar = fechaInicioCopia
                        contador = contador + 1
                        Trabajador = Trim(lin.Cells("trabajador").Value)
                        IDtrabajador = Trim(lin.Cells("IDtrabajador").Value)
                        DecirRecordatorio = Trim(lin.Cells("empresa").Value)
                        dtcons = Trim(lin.Cells("centro").Value)
                        IDcliente = Trim(lin.Cells("idcliente").Value)
                        ' Cells read without a Try must exist and hold convertible values;
                        ' otherwise the exception leaves the handler before anything for this row
                        ' is written.
                        tipocontrato = Trim(lin.Cells("TIPOCONTRATO").Value).Trim
                        ' IDPETICIONN4 gives the code of the request to copy and ID gives the
                        ' contract row to copy; both are converted from trimmed text to Integer.
                        Dim idpeticioncopiar As Integer = Trim(lin.Cells("IDPETICIONN4").Value)
                        Dim IDcontrato As Integer = Trim(lin.Cells("ID").Value)
                        ' Entry and exit times are kept as the text returned by Trim, and that
                        ' text is what the daily rows, the clause text and the notices receive.
                        Dim docHORAENTRADA As Object = Trim(lin.Cells("HORAENTRADA").Value)
                        Dim docHORASALIDA As Object = Trim(lin.Cells("HORASALIDA").Value)
                        Dim docIDCATEGORIA = Trim(lin.Cells("IDCATEGORIA").Value)
                        Dim docCATEGORIA = Trim(lin.Cells("CATEGORIA").Value).Trim
                        Dim docIDSUBCLIENTE = Trim(lin.Cells("IDSUBCLIENTE").Value)
                        Dim docSALON = Trim(lin.Cells("SALON").Value).Trim
                        Dim docGRUPO = Trim(lin.Cells("GRUPO").Value).Trim
                        Dim docPEDIDOPOR = Trim(lin.Cells("PEDIDOPOR").Value).Trim
                        Dim docOBSERVACIONES
                        ' OBSERVACIONES, LETRACONTRATO, PROYECTO, MOTIVOIMPREVISTO and zona2 are
                        ' optional: a missing column or a value Trim cannot convert falls into the
                        ' Catch and becomes empty text.
                        Try
                            docOBSERVACIONES = Trim(lin.Cells("OBSERVACIONES").Value).Trim
                        Catch ex As Exception
                            docOBSERVACIONES = ""
                        End Try

                        ' HORAS and HORASCONTRATO are converted to Decimal under the current
                        ' culture and go to the daily rows as @param1 and @param2.
                        Dim docHORAS As Decimal = Trim(lin.Cells("HORAS").Value)
                        Dim docHORASCONTRATO As Decimal = Trim(lin.Cells("HORASCONTRATO").Value)
                        Dim docDEPARTAMENTO = Trim(lin.Cells("DEPARTAMENTO").Value).Trim
                        Dim letracontra
                        Try
                            letracontra = Trim(lin.Cells("LETRACONTRATO").Value).Trim
                        Catch ex As Exception
                            letracontra = ""
                        End Try
                        ' The client and subclient names come from CLIENTE2 and SUBCLIENTE2 and
                        ' are written as CLIENTE and SUBCLIENTE on both the copied contract and
                        ' the daily rows.
                        Dim ClienteCont = Trim(lin.Cells("CLIENTE2").Value).Trim
                        Dim SubcliCont = Trim(lin.Cells("SUBCLIENTE2").Value).Trim
                        Dim IDDEPTOcont = Trim(lin.Cells("IDDPTO").Value)
                        Dim PROYECTOcont
                        Try
                            PROYECTOcont = Trim(lin.Cells("PROYECTO").Value).Trim
                        Catch ex As Exception
                            PROYECTOcont = ""
                        End Try


                        Dim LINEAcont = Trim(lin.Cells("linea").Value)
                        Dim CONTRASERVcont = Trim(lin.Cells("contraserv").Value)
                        Dim zonacont = Trim(lin.Cells("zona").Value)
                        Dim impreCont = Trim(lin.Cells("IMPREVISTO").Value)
                        Dim motImpreCont
                        Try
                            motImpreCont = Trim(lin.Cells("MOTIVOIMPREVISTO").Value).Trim
                        Catch ex As Exception
                            motImpreCont = ""
                        End Try

                        Dim zona2cont
                        Try
                            zona2cont = Trim(lin.Cells("zona2").Value)
                        Catch ex As Exception
                            zona2cont = ""
                        End Try

                        ' docNOVOSERVICIO reads the same "horas" cell as docHORAS but keeps it as
                        ' text for the weekday columns of the request.
                        Dim docNOVOSERVICIO As String = Trim(lin.Cells("horas").Value)

                        ' DAREMOS AVISO SOLO EN LOS CONTRATOS PRIVAVIA
                        If DecirRecordatorio = 1 Then
                            ' The count includes both ends: a start and an end six days apart give
                            ' 6 + 1 = 7 days.
                            Dim days As Long = DateDiff(DateInterval.Day, fechaACopiar, fechaACopiarFIN) + 1
                            ' The Long day count is narrowed to Integer for the viability check.
                            Dim dayscheck As Integer = days
                            Dim MaximasHorasSuperadas As Integer
                            Dim NumeroHorasQueSuperan As Integer
                            Dim HorasPermitidas As Integer
                            Dim HorasPermitidasMax As Integer
                            ' The check receives the literal 1, the row's centre and client,
                            ' AsignacionVariables.SubCliTraMensual, the worker and the day count;
                            ' the four Integers after the day count are read after the call to
                            ' build the warning.
                            Dim EsViable As Boolean = ContratoEsViable(1, dtcons, IDcliente, AsignacionVariables.SubCliTraMensual, IDtrabajador, dayscheck, MaximasHorasSuperadas, HorasPermitidasMax, NumeroHorasQueSuperan, True, True)
                            ' The remaining allowance is the cap minus what has been used, floored
                            ' at zero: 180 and 170 give 10, while 180 and 190 give -10, which is
                            ' shown as 0.
                            HorasPermitidas = MaximasHorasSuperadas - NumeroHorasQueSuperan
                            If HorasPermitidas < 0 Then
                                HorasPermitidas = 0
                            End If
                            ' A non-viable result only shows the warning, and the copy continues
                            ' either way.
                            If EsViable = True Then
                            Else
                                MsgBox("¡¡HASTA EL 1/1/2026 ESTO SOLO ES UN AVISO. A PARTIR DE ESE DIA YA NO TE DEJARÁ HACER EL CONTRATO!!" & vbCrLf & vbCrLf &
                                        "Este contrato excede el tope anual de los contratos FD." & vbCrLf &
                                        "Tope CCC: " & MaximasHorasSuperadas & vbCrLf &
                                        "Días que lleva: " & NumeroHorasQueSuperan & vbCrLf &
                                        "Días de este contrato: " & dayscheck & vbCrLf &
                                        "Días totales con este contrato: " & HorasPermitidasMax & vbCrLf &
                                        "Días máximos para este contrato: " & HorasPermitidas)
                            End If
                        End If


                        'CREAMOS PETICION.

                        Dim Consulta1 As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                        ' The highest contract ID is read here, before the request is copied, and
                        ' is used later for the new contract as that maximum plus one; the request
                        ' and assignment inserts in between target other tables.
                        Dim sortida1 As New DataTable
                        Dim da1 As New SqlClient.SqlDataAdapter(Consulta1)
                        Try
                            da1.Fill(sortida1)
                        Catch ex As Exception
                            ' A failed read stops the batch, and the cursor is restored first
                            ' because Exit Sub skips the reset at the end.
                            MsgBox("No se ha podido obtener el ID maximo", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' The request code is scoped to company and centre, and ISNULL turns an
                        ' empty set into 0, so the first request of a centre becomes 1 and a
                        ' highest code of 120 gives 121.
                        Dim Consulta2 As New SqlClient.SqlCommand("SELECT ISNULL(MAX(ptccodigo),0) ptccodigo FROM peticion WHERE ptcempresa = '" & DecirRecordatorio & "' AND ptccentro = '" & dtcons & "'", ConexionSYDANIA)
                        Dim sortida2 As New DataTable
                        Dim da2 As New SqlClient.SqlDataAdapter(Consulta2)
                        Try
                            da2.Fill(sortida2)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        Dim codigopeticion As Integer = 0
                        ' The value passes through text into an Integer before one is added.
                        codigopeticion = Convert.ToString(sortida2.Rows(0)("ptccodigo"))
                        codigopeticion = codigopeticion + 1
                        ' The same inclusive count as above; an end one day before the start gives
                        ' 0, so the weekday loop does not run and the clause text stays empty.
                        Dim days2 As Long = DateDiff(DateInterval.Day, fechaACopiar, fechaACopiarFIN) + 1
                        ' FechaRedes is the first ten characters of the start as text, meaning its
                        ' date part in the current culture's format, and it is written as text
                        ' into both copied rows.
                        Dim FechaRedes As String = Mid(fechaACopiar, 1, 10)
                        ' The weekday values start as DBNull, so days the range does not cover are
                        ' inserted as NULL.
                        Dim Reddes1 As Object = DBNull.Value
                        Dim Reddes2 As Object = DBNull.Value
                        Dim Reddes3 As Object = DBNull.Value
                        Dim Reddes4 As Object = DBNull.Value
                        Dim Reddes5 As Object = DBNull.Value
                        Dim Reddes6 As Object = DBNull.Value
                        Dim Reddes0 As Object = DBNull.Value
                        ' ptchordefinal collects the worker-clause text one day at a time.
                        Dim ptchordefinal As String = ""

                        ' BUCLE: DIAS DE LA PETICION
                        For ix As Long = 0 To (days2 - 1)
                            ' With Sunday as the first day, Weekday gives 1 for Sunday through 7
                            ' for Saturday.
                            Dim numerodia As Integer = Weekday(fechaACopiar, FirstDayOfWeek.Sunday)
                            Dim NOVOEREDAD As String = docNOVOSERVICIO
                            ' The decimal comma in the hours text becomes a dot, so "7,5" is
                            ' stored as "7.5".
                            NOVOEREDAD = Replace(NOVOEREDAD, ",", ".", 1, -1, CompareMethod.Text)
                            ' Day 1 (Sunday) fills Reddes0, sent as @ptchordom, and days 2 to 7
                            ' fill Reddes1 to Reddes6, sent as Monday to Saturday. A three-day
                            ' range starting on a Friday sets Reddes5, Reddes6 and Reddes0 and
                            ' leaves the rest NULL, while a range of seven days or more sets all
                            ' seven to the same value.
                            Select Case numerodia
                                Case "1"
                                    Reddes0 = NOVOEREDAD
                                Case "2"
                                    Reddes1 = NOVOEREDAD
                                Case "3"
                                    Reddes2 = NOVOEREDAD
                                Case "4"
                                    Reddes3 = NOVOEREDAD
                                Case "5"
                                    Reddes4 = NOVOEREDAD
                                Case "6"
                                    Reddes5 = NOVOEREDAD
                                Case "7"
                                    Reddes6 = NOVOEREDAD
                            End Select
                            ' Each day adds a line of the form "Dia <date> de <entrada> hasta
                            ' <salida>", and the whole text becomes ptcclaustrabajador.
                            ptchordefinal = ptchordefinal & "Dia " & Mid(Trim(fechaACopiar), 1, 10) & " de " & docHORAENTRADA & " hasta " & docHORASALIDA & " "

                            ptchordefinal = ptchordefinal & vbLf
                            ' The next day is formatted as dd/MM/yyyy text and converted back into
                            ' the Date variable, which also drops any time of day.
                            fechaACopiar = fechaACopiar.AddDays(1).ToString("dd/MM/yyyy")
                        Next
                        ' The request is copied with INSERT ... SELECT from the original matched
                        ' by code, company and centre, replacing only the code, start, planned
                        ' end, worker clauses and the seven weekday hours; if no original matches,
                        ' nothing is inserted and no error is raised.
                        Dim ConsultaInsertarPeticion As String = "INSERT INTO [no3001].[dbo].[peticion] (
    [ptcempresa],
    [ptccentro],
    ptccodigo,
    [ptccliente],
    [ptccencli],
    [ptcnumtrabajadores],
    [ptcfechapeticion],
    [ptcfechaini],
    [ptcfechafinprev],
    [ptcfechafinreal],
    [ptcvendedor],
    [ptccatepuesto],
    [ptccatesalario],
    [ptccodsupuesto],
    [ptctxtsupuesto],
    [ptccodriesgo],
    [ptctxtriesgo],
    [ptcfuncion],
    [ptcproteccion],
    [ptcinstalacion],
    [ptccualificacion],
    [ptcclauscliente],
    [ptcclaustrabajador],
    [ptchorlun],
    [ptchormar],
    [ptchormie],
    [ptchorjue],
    [ptchorvie],
    [ptchorsab],
    [ptchordom],
    [ptchordes1],
    [ptchorhas1],
    [ptchordes2],
    [ptchorhas2],
    [ptcgrutar],
    [ptctipcon],
    [ptccno],
    [ptctipcot],
    [ptcocupacion],
    [ptcoferta],
    [ptcestado],
    [ptcasignaciones],
    [ptcobservaciones],
    [ptcreviweb],
    [ptcfechafinpeticion],
    [ptresponsable],
    [ptseleccion],
    [ptseledadmin],
    [ptseledadmax],
    [ptselsexo],
    [ptselestado],
    [ptselcarnet],
    [ptselvehiculopropio],
    [ptselpoblacion],
    [ptselprovincia],
    [ptselpais],
    [ptselareafun],
    [ptselsector],
    [ptselpuestopri],
    [ptselpuestosec],
    [ptselnivelexpe],
    [ptselnivelestudios],
    [ptseltitulo],
    [ptselexareafun],
    [ptselexsector],
    [ptselexpuesto],
    [ptselididioma],
    [ptselidhabla],
    [ptselidescribe],
    [ptselidtraduce],
    [ptselidlee],
    [ptselididioma1],
    [ptselidhabla1],
    [ptselidescribe1],
    [ptselidtraduce1],
    [ptselidlee1],
    [ptccausacierre],
    [ptobs],
    [ptbilingue],
    [ptnativo],
    [ptbilingue1],
    [ptnativo1],
    [ptcfecharedes],
    [ptcagc],
    [ptcformacionprl],
    [ptcnomclpide],
    [ptcnomclautoriza],
    [ptcfechapempleo],
    [ptcestadopempleo],
    [ptcturno],
    [ptcestadoepreselec],
    [ptccodigoepreselec],
    [ptcestadogoogle],
    [ptcfechagoogle],
    [ptccodigotc],
    [ptcrequisitostc],
    [ptcusuenviatc],
    [ptcobservacionesepi],
    [ptcvestuariomaterial],
    [ptctitulo],
    [ptcdescripcionpuesto],
    [ptcvacantes],
    [ptcsector],
    [ptchorario],
    [ptcpoblacion],
    [ptcprovincia],
    [ptcpuestoweb],
    [ptcfechapubliepreselec],
    [ptcfechapublitc],
    [ptcescse],
    [ptctipsal],
    [ptcconvenio],
    [ptcrequisitosmin],
    [ptcsalariomoneda],
    [ptcsalariodesde],
    [ptcsalariohasta],
    [ptcpersonalcargo],
    [ptcexperienciaminima],
    [ptcreclutador],
    [ptcmunicipio],
    [ptcbzsolicitud]
)
SELECT 
    [ptcempresa],
    [ptccentro],
    '" & codigopeticion & "',
    [ptccliente],
    [ptccencli],
    [ptcnumtrabajadores],
    [ptcfechapeticion],
    '" & FechaRedes & "',              
    '" & fechaACopiarFIN & "',              
    [ptcfechafinreal],
    [ptcvendedor],
    [ptccatepuesto],
    [ptccatesalario],
    [ptccodsupuesto],
    [ptctxtsupuesto],
    [ptccodriesgo],
    [ptctxtriesgo],
    [ptcfuncion],
    [ptcproteccion],
    [ptcinstalacion],
    [ptccualificacion],
    [ptcclauscliente],
    @ptcclaustrabajador,@ptchorlun,@ptchormar,@ptchormie,@ptchorjue,@ptchorvie,@ptchorsab,@ptchordom,
    [ptchordes1],
    [ptchorhas1],
    [ptchordes2],
    [ptchorhas2],
    [ptcgrutar],
    [ptctipcon],
    [ptccno],
    [ptctipcot],
    [ptcocupacion],
    [ptcoferta],
    [ptcestado],
    [ptcasignaciones],
    [ptcobservaciones],
    [ptcreviweb],
    [ptcfechafinpeticion],
    [ptresponsable],
    [ptseleccion],
    [ptseledadmin],
    [ptseledadmax],
    [ptselsexo],
    [ptselestado],
    [ptselcarnet],
    [ptselvehiculopropio],
    [ptselpoblacion],
    [ptselprovincia],
    [ptselpais],
    [ptselareafun],
    [ptselsector],
    [ptselpuestopri],
    [ptselpuestosec],
    [ptselnivelexpe],
    [ptselnivelestudios],
    [ptseltitulo],
    [ptselexareafun],
    [ptselexsector],
    [ptselexpuesto],
    [ptselididioma],
    [ptselidhabla],
    [ptselidescribe],
    [ptselidtraduce],
    [ptselidlee],
    [ptselididioma1],
    [ptselidhabla1],
    [ptselidescribe1],
    [ptselidtraduce1],
    [ptselidlee1],
    [ptccausacierre],
    [ptobs],
    [ptbilingue],
    [ptnativo],
    [ptbilingue1],
    [ptnativo1],
    [ptcfecharedes],
    [ptcagc],
    [ptcformacionprl],
    [ptcnomclpide],
    [ptcnomclautoriza],
    [ptcfechapempleo],
    [ptcestadopempleo],
    [ptcturno],
    [ptcestadoepreselec],
    [ptccodigoepreselec],
    [ptcestadogoogle],
    [ptcfechagoogle],
    [ptccodigotc],
    [ptcrequisitostc],
    [ptcusuenviatc],
    [ptcobservacionesepi],
    [ptcvestuariomaterial],
    [ptctitulo],
    [ptcdescripcionpuesto],
    [ptcvacantes],
    [ptcsector],
    [ptchorario],
    [ptcpoblacion],
    [ptcprovincia],
    [ptcpuestoweb],
    [ptcfechapubliepreselec],
    [ptcfechapublitc],
    [ptcescse],
    [ptctipsal],
    [ptcconvenio],
    [ptcrequisitosmin],
    [ptcsalariomoneda],
    [ptcsalariodesde],
    [ptcsalariohasta],
    [ptcpersonalcargo],
    [ptcexperienciaminima],
    [ptcreclutador],
    [ptcmunicipio],
    [ptcbzsolicitud]
FROM [no3001].[dbo].[peticion]
WHERE [ptccodigo] = '" & idpeticioncopiar & "'  and ptcempresa = " & DecirRecordatorio & " and ptccentro = " & dtcons & ";"
                        ' The clauses and weekday values go in as parameters, while the code,
                        ' dates, company and centre are embedded in the text.
                        Dim ComandoInsertarPeticion As New SqlClient.SqlCommand(ConsultaInsertarPeticion, ConexionSYDANIA)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptcclaustrabajador", ptchordefinal)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchorlun", Reddes1)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchormar", Reddes2)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchormie", Reddes3)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchorjue", Reddes4)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchorvie", Reddes5)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchorsab", Reddes6)
                        ComandoInsertarPeticion.Parameters.AddWithValue("@ptchordom", Reddes0)
                        ' Fill runs the insert, and the table stays empty because the statement
                        ' returns no rows.
                        Dim DAInsertarPeticion As New SqlClient.SqlDataAdapter(ComandoInsertarPeticion)
                        Dim DTInsertarPeticion As New DataTable
                        Try
                            ' A failure is reported and stops the process before the asignaciones
                            ' and the contract are attempted.
                            DAInsertarPeticion.Fill(DTInsertarPeticion)
                        Catch ex As Exception
                            ' The message includes the error text from the exception.
                            MsgBox("No se ha podido añadir la petición en Net4" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' Runs only after the insert above succeeded.
                        AsignacionVariables.GuardaTraza("5", "8", "Añadida petición copiada a " & codigopeticion & " de la petición " & idpeticioncopiar & "", Date.Now, AsignacionVariables.IDEmpleado, IDtrabajador, codigopeticion, "0", DecirRecordatorio, dtcons)
                        'CREAMOS ASIGNACION DE PETICION COPIADA
                        Dim ConsultaCopiarLaAsignacion As New SqlClient.SqlCommand("INSERT INTO [no3001].[dbo].[asignaciones] (
    [asgempresa],
    [asgcentro],
    [asgpeticion],
    [asgcandidato],
    [asgestado],
    [asgcausarechazo],
    [asgtrabajador],
    [asgcandicodigope],
    [asgcuando],
    [asgorigen],
    [asgfechaestado],
    [asgorden],
    [asgordenbolsa],
    [asgconsultor]
)
SELECT 
    [asgempresa],
    [asgcentro],
    '" & codigopeticion & "',       
    [asgcandidato],
    [asgestado],
    [asgcausarechazo],
    [asgtrabajador],
    [asgcandicodigope],
    [asgcuando],
    [asgorigen],
    '" & Mid(Date.Now, 1, 10) & "',              
    [asgorden],
    [asgordenbolsa],
    [asgconsultor]
FROM [no3001].[dbo].[asignaciones]
WHERE [asgpeticion] = '" & idpeticioncopiar & "' and asgempresa = " & DecirRecordatorio & " and asgcentro = " & dtcons & ";", ConexionSYDANIA)
                        ' The assignments of the original request for the same company and centre
                        ' are duplicated under the new request code, with asgfechaestado set to
                        ' the first ten characters of the current date as text; a request without
                        ' assignments copies none.
                        Dim DataAdapterCopiarAsignacion As New SqlClient.SqlDataAdapter(ConsultaCopiarLaAsignacion)
                        Dim datatableCopiarAsignacion As New DataTable
                        Try
                            DataAdapterCopiarAsignacion.Fill(datatableCopiarAsignacion)
                        Catch ex As Exception
                            ' Unlike the other failures, this one restores the cursor but does not
                            ' leave, so the contract and daily rows are still created for this
                            ' worker.
                            MsgBox("No se ha podido añadir la asignacion", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                        End Try

                        'CON LA PETICION CREADA. PRIMER CONTRATO
                        Dim idreservcompleta As String = Convert.ToString(sortida1.Rows(0)("ID"))
                        idreservcompleta = idreservcompleta + 1

                        'Buscamos idpadre
                        Dim ConsultaIDPADRE As New SqlClient.SqlCommand(" SELECT MAX(IDPADRE) IDPADRE FROM Restauracion", ConexionPrivavia)
                        ' IDPADRE and NEXO are each the table maximum plus one, and the same two
                        ' values are written on the copied contract and on every daily row of this
                        ' copy.
                        Dim DaIDPADRE As New SqlClient.SqlDataAdapter(ConsultaIDPADRE)
                        Dim sortidaIDPADRE As New DataTable
                        Try
                            DaIDPADRE.Fill(sortidaIDPADRE)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener el IDPADRE maximo", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' The worker's code for this company is the NFCODIGO of the first matching
                        ' DETALLENFCTRABAJADOR row, or "0" when there is none, and stcodigoNFC
                        ' carries it to both the contract and the daily rows.
                        Dim ConsultaIDPADRE3 As New SqlClient.SqlCommand(" SELECT * FROM [V6SHERCOCFG].[dbo].[DETALLENFCTRABAJADOR] WHERE NFEMPRESA = '" & DecirRecordatorio & "' and NFIDTRABAJADOR = @idtrabajador", ConexionPrivavia)
                        ConsultaIDPADRE3.Parameters.AddWithValue("@idtrabajador", IDtrabajador)
                        Dim DaIDPADRE3 As New SqlClient.SqlDataAdapter(ConsultaIDPADRE3)
                        Dim sortidaIDPADRE3 As New DataTable
                        DaIDPADRE3.Fill(sortidaIDPADRE3)
                        If sortidaIDPADRE3.Rows.Count > 0 Then
                            stcodigoNFC = Convert.ToString(sortidaIDPADRE3.Rows(0)("NFCODIGO"))
                        Else
                            stcodigoNFC = "0"
                        End If

                        ' The IDPADRE maximum was read before the code lookup but is only used
                        ' here, plus one.
                        Dim codigopeticiora As String = Convert.ToString(sortidaIDPADRE.Rows(0)("IDPADRE"))
                        codigopeticiora = codigopeticiora + 1
                        ' The new IDPADRE is also left in AsignacionVariables.VarIDMULTIPLE, which
                        ' is state shared outside this handler.
                        AsignacionVariables.VarIDMULTIPLE = codigopeticiora

                        Dim ConsultaNEXO1 As New SqlClient.SqlCommand(" SELECT MAX(NEXO) NEXO FROM Restauracion", ConexionPrivavia)
                        Dim DaNEXO1 As New SqlClient.SqlDataAdapter(ConsultaNEXO1)
                        Dim sortidaNEXO1 As New DataTable
                        Try
                            DaNEXO1.Fill(sortidaNEXO1)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener el NEXO maximo", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        Dim CodigoNEXO2 As String = Convert.ToString(sortidaNEXO1.Rows(0)("NEXO"))
                        ' Adding to the text converts it to a number, so a NEXO of "900" becomes
                        ' "901".
                        CodigoNEXO2 = CodigoNEXO2 + 1

                        ' The contract is copied from the original row by ID with INSERT ...
                        ' SELECT. ID, start, end, IDPADRE, NEXO, IDPETICIONN4 (the new request
                        ' code) and codigonfc are replaced; RESUELTA, CONTABILIZADA, OKENTRADA and
                        ' OKSALIDA are set to 'N' and CONFIRMADO to 'S'. FECHARECEPCION gets
                        ' today's date text, RECIBIDOPOR gets NOMBREACCESO, and every other column
                        ' keeps the original's value.
                        Dim querybusqueda As String = "INSERT INTO [PRIVAVIA].[dbo].[RESTAURACION] (id,
    
    [IDCLIENTE],
    [IDSUBCLIENTE],
    [IDCATEGORIA],
    [FECHAINICIO],
    [FECHAFIN],
    [HORAENTRADA],
    [HORASALIDA],
    [IDTRABAJADOR],
    [OBSERVACIONES],
    [RESUELTA],
    [CONTABILIZADA],
    [RECIBIDOPOR],
    [CLIENTE],
    [SUBCLIENTE],
    [CATEGORIA],
    [TRABAJADOR],
    [GRUPO],
    [CONTABILIZADOPOR],
    [PARTEPENDIENTE],
    [PEDIDOPOR],
    [CANTIDAD],
    [DEPARTAMENTO],
    [RESPONSABLE],
    [IDPADRE],
    [MODSOLICITADA],
    [HORAENTRADA2],
    [HORASALIDA2],
    [TIPOCONTRATO],
    [IDACCESO],
    [EMPRESA],
    [CENTRO],
    [HORASCONTRATO],
    [IMPRESO],
    [OBSERVAPARTES],
    [NEXO],
    [HORASDIA2],
    [HORAS],
    [DOBLA],
    [MODI],
    [GUARDIA],
    [HORAS2],
    [FECHARESERVA],
    [USUARIORESERVA],
    [LETRACONTRATO],
    [TOTALHORAS2],
    [TOTALHORASTTI],
    [BLOQUEADO],
    [FECHARECEPCION],
    [HABITACIONES],
    [FORMAPEDIDO],
    [EQUIPO],
    [IDLABOR],
    [NOVOFACTURAR],
    [NOVOFUNCIONES],
    [NOVODIMENSION],
    [NOVOSALON],
    [NOVOEVENTO],
    [SALON],
    [NOVOSERVICIO],
    [NOMINA],
    [FACTURACION],
    [OBSERVACIONPEDAL],
    [PRECIOPEDAL],
    [DNI],
    [FECHACONTA],
    [FECHAINICIOPUNTEO],
    [FECHAFINPUNTEO],
    [COMPLEMENTARIA],
    [OKENTRADA],
    [OKSALIDA],
    [IDUSUARIOOKE],
    [IDUSUARIOOKS],
    [FIRMAOBSER],
    [HORASCONTRATO2],
    [DETECTADOERROR],
    [HORAENTRADAREAL],
    [HORASALIDAREAL],
    [PROYECTO3],
    [IDDPTO],
    [PROYECTO],
    [OKNOVACION],
    [HORAS3],
    [RATIO],
    [PESO],
    [FESTIVO],
    [ESTADOTRABAJADOR],
    [TIPOTRABAJO],
    [TRABAJO],
    [DOCAUSENCIA],
    [BBDD],
    [CAMBIOCENTRO],
    [SERVICIOOETT],
    [HABITAOHORAS],
    [STATUS],
    [PARCIALIDAD],
    [LINEA],
    [CONTRASERV],
    [HORAS4],
    [ENVIADOCERTI],
    [ENVIADOPARTE],
    [CONTROLFIRMAS],
    [ENVIONUM],
    [CANTIFIRMASE],
    [CANTIFIRMASS],
    [FIRMASTOTALES],
    [IDMULTIPLE],
    [VERSION],
    [IDPETICIONCLIENTE],
    [EVIADOCORREOTRA],
    [FECHACONFIRMADO],
    [PROPIEDADPRESENCIA],
    [SUSNOMBRE],
    [SUSDNI],
    [SUSSS],
    [SUSMOTIVO],
    [IMPREVISTO],
    [IDPC],
    [MOTIVOIMPREVISTO],
    [IDPADRE2],
    [IDPETICIONN4],
    [ESTADODOCUMENTO],
    [NUMORDEN],
    [CODIGOORDEN],
    [ANTIGUEDAD],
    [ZONA],
    [ZONA2],CONFIRMADO,codigonfc 
   )
SELECT " & idreservcompleta & ", 
    
    [IDCLIENTE],
    [IDSUBCLIENTE],
    [IDCATEGORIA],
    '" & FechaRedes & "',              
    '" & fechaACopiarFIN & "',        
    [HORAENTRADA],
    [HORASALIDA],
    [IDTRABAJADOR],
    [OBSERVACIONES],
    'N',
    'N',
    @recibidopor,
    @cliente,
    @subcliente,
    [CATEGORIA],
    [TRABAJADOR],
    [GRUPO],
    [CONTABILIZADOPOR],
    [PARTEPENDIENTE],
    [PEDIDOPOR],
    [CANTIDAD],
    [DEPARTAMENTO],
    [RESPONSABLE],
    " & codigopeticiora & ",
    [MODSOLICITADA],
    [HORAENTRADA2],
    [HORASALIDA2],
    [TIPOCONTRATO],
    [IDACCESO],
    [EMPRESA],
    [CENTRO],
    [HORASCONTRATO],
    [IMPRESO],
    [OBSERVAPARTES],
    " & CodigoNEXO2 & ",
    [HORASDIA2],
    [HORAS],
    [DOBLA],
    [MODI],
    [GUARDIA],
    [HORAS2],
    [FECHARESERVA],
    [USUARIORESERVA],
    [LETRACONTRATO],
    [TOTALHORAS2],
    [TOTALHORASTTI],
    [BLOQUEADO],
    '" & Mid(Date.Now, 1, 10) & "', 
    [HABITACIONES],
    [FORMAPEDIDO],
    [EQUIPO],
    [IDLABOR],
    [NOVOFACTURAR],
    [NOVOFUNCIONES],
    [NOVODIMENSION],
    [NOVOSALON],
    [NOVOEVENTO],
    [SALON],
    [NOVOSERVICIO],
    [NOMINA],
    [FACTURACION],
    [OBSERVACIONPEDAL],
    [PRECIOPEDAL],
    [DNI],
    [FECHACONTA],
    [FECHAINICIOPUNTEO],
    [FECHAFINPUNTEO],
    [COMPLEMENTARIA],
    'N',
    'N',
    [IDUSUARIOOKE],
    [IDUSUARIOOKS],
    [FIRMAOBSER],
    [HORASCONTRATO2],
    [DETECTADOERROR],
    [HORAENTRADAREAL],
    [HORASALIDAREAL],
    [PROYECTO3],
    [IDDPTO],
    [PROYECTO],
    [OKNOVACION],
    [HORAS3],
    [RATIO],
    [PESO],
    [FESTIVO],
    [ESTADOTRABAJADOR],
    [TIPOTRABAJO],
    [TRABAJO],
    [DOCAUSENCIA],
    [BBDD],
    [CAMBIOCENTRO],
    [SERVICIOOETT],
    [HABITAOHORAS],
    [STATUS],
    [PARCIALIDAD],
    [LINEA],
    [CONTRASERV],
    [HORAS4],
    [ENVIADOCERTI],
    [ENVIADOPARTE],
    [CONTROLFIRMAS],
    [ENVIONUM],
    [CANTIFIRMASE],
    [CANTIFIRMASS],
    [FIRMASTOTALES],
    [IDMULTIPLE],
    [VERSION],
    [IDPETICIONCLIENTE],
    [EVIADOCORREOTRA],
    [FECHACONFIRMADO],
    [PROPIEDADPRESENCIA],
    [SUSNOMBRE],
    [SUSDNI],
    [SUSSS],
    [SUSMOTIVO],
    [IMPREVISTO],
    [IDPC],
    [MOTIVOIMPREVISTO],
    [IDPADRE2],
    '" & codigopeticion & "',
    [ESTADODOCUMENTO],
    [NUMORDEN],
    [CODIGOORDEN],
    [ANTIGUEDAD],
    [ZONA],
    [ZONA2] ,'S',@codigonfc
FROM [PRIVAVIA].[dbo].[RESTAURACION]
WHERE [ID] = " & IDcontrato & ";"
                        ' The insert runs on the same connection as the ID, IDPADRE and NEXO
                        ' reads; its four parameters are the user name, the two client names from
                        ' the grid and the worker's code.
                        Dim ComandoinsertContrato As New SqlClient.SqlCommand(querybusqueda, ConexionPrivavia)
                        ComandoinsertContrato.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                        ComandoinsertContrato.Parameters.AddWithValue("@cliente", ClienteCont)
                        ComandoinsertContrato.Parameters.AddWithValue("@subcliente", SubcliCont)
                        ComandoinsertContrato.Parameters.AddWithValue("@codigonfc", stcodigoNFC)
                        Dim sdainsertContrato As New SqlClient.SqlDataAdapter(ComandoinsertContrato)
                        Dim dtinsertcontrato As New DataTable
                        sdainsertContrato.Fill(dtinsertcontrato)

                        Dim contadorday As Integer = 0
                        ' daysdos counts the same inclusive range starting from the text start, so
                        ' a seven-day range gives seven daily rows.
                        Dim daysdos As Long = DateDiff("d", FechaRedes, fechaACopiarFIN) + 1
                        ' FECHAALINICIO is the start with no time of day, the first day to insert.
                        Dim FECHAALINICIO As Date = Mid(Convert.ToDateTime(FechaRedes), 1, 10)

                        ' Each day's ID is the table maximum read again just before its insert, so
                        ' after the contract took 5001 the days get 5002, 5003 and so on.
                        For i As Long = 1 To daysdos
                            Dim ConsultaBusicarglobal As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                            Dim Dabusicarglobal As New SqlClient.SqlDataAdapter(ConsultaBusicarglobal)
                            Dim sortidabusicarglobal As New DataTable
                            Try
                                Dabusicarglobal.Fill(sortidabusicarglobal)
                            Catch ex As Exception
                                MsgBox("No se ha podido otener el ID en multiple", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                            ' The maximum read on each pass already includes the row inserted on
                            ' the previous pass.
                            Dim idreserv As Integer = Convert.ToString(sortidabusicarglobal.Rows(0)("ID"))

                            idreserv = idreserv + 1
                            contadorday = contadorday + 1

                            ' Each daily row covers a single day (same start and end) with type
                            ' "DIARIO DE CONTRATO" and FORMAPEDIDO "Dup por SG". It repeats the
                            ' entry and exit times and the hours into the second set of time and
                            ' hours columns, shares IDPADRE, NEXO and the request code with the
                            ' copied contract, and gets VERSIONsgt as version.
                            Dim querybusquedainserMULTI As Object = "INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                                            MODIFICADA, CONTABILIZADA, TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, DEPARTAMENTO,HORAENTRADA2, 
                                            HORASALIDA2,HORAS2,LETRACONTRATO,FORMAPEDIDO,HORASCONTRATO2, IDDPTO, PROYECTO,
                                             linea,contraserv,zona,version,IMPREVISTO,MOTIVOIMPREVISTO,IDPETICIONN4,zona2,IDPADRE,NEXO,IDTRABAJADOR,TRABAJADOR,codigonfc ) 
                                            VALUES(" & idreserv & ",'" & FECHAALINICIO & "','" & FECHAALINICIO & "','" & Mid(Date.Now, 1, 10) & "', @horaentrada,
                                            @horasalida,@recibidopor,
                                            " & IDcliente & ",@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
                                            @pedidopor,@observaciones,'S' ,'N','N','N','DIARIO DE CONTRATO',
                                            @param1," & DecirRecordatorio & "," & dtcons & ",@param2,@departamento,
                                            @horaentrada,@horasalida, @param1, @letracontrato,'Dup por SG',
                                            @param2, @iddpto,@proyecto,
                                            @linea,@contraserv,@zona,'" & VERSIONsgt & "',@imprevisto,
                                            @motivoimprevisto," & codigopeticion & ",@zona2," & codigopeticiora & "," & CodigoNEXO2 & ",@idtrabajador,@trabajador,@codigonfc)"
                            Dim comandoInserMCode As New SqlClient.SqlCommand(querybusquedainserMULTI, ConexionPrivavia)

                            Dim datAInserM As New SqlClient.SqlDataAdapter(comandoInserMCode)
                            Dim dtINSERMulti As New DataTable
                            ' The parameters are added inside the Try, so a problem with any
                            ' value, as well as with the insert, stops the batch with this
                            ' message.
                            Try
                                comandoInserMCode.Parameters.AddWithValue("@param1", docHORAS)
                                comandoInserMCode.Parameters.AddWithValue("@param2", docHORASCONTRATO)
                                comandoInserMCode.Parameters.AddWithValue("@recibidopor", NOMBREACCESO.Trim)
                                comandoInserMCode.Parameters.AddWithValue("@cliente", ClienteCont)
                                comandoInserMCode.Parameters.AddWithValue("@subcliente", SubcliCont)
                                comandoInserMCode.Parameters.AddWithValue("@categoria", docCATEGORIA)
                                comandoInserMCode.Parameters.AddWithValue("@salon", docSALON)
                                comandoInserMCode.Parameters.AddWithValue("@grupo", docGRUPO)
                                comandoInserMCode.Parameters.AddWithValue("@pedidopor", docPEDIDOPOR)
                                comandoInserMCode.Parameters.AddWithValue("@observaciones", docOBSERVACIONES)
                                comandoInserMCode.Parameters.AddWithValue("@departamento", docDEPARTAMENTO)
                                comandoInserMCode.Parameters.AddWithValue("@letracontrato", letracontra)
                                comandoInserMCode.Parameters.AddWithValue("@proyecto", PROYECTOcont)
                                comandoInserMCode.Parameters.AddWithValue("@zona", zonacont)
                                comandoInserMCode.Parameters.AddWithValue("@imprevisto", impreCont)
                                comandoInserMCode.Parameters.AddWithValue("@motivoimprevisto", motImpreCont)
                                comandoInserMCode.Parameters.AddWithValue("@zona2", zona2cont)
                                comandoInserMCode.Parameters.AddWithValue("@idtrabajador", IDtrabajador)
                                comandoInserMCode.Parameters.AddWithValue("@trabajador", Trabajador)
                                comandoInserMCode.Parameters.AddWithValue("@codigonfc", stcodigoNFC)
                                comandoInserMCode.Parameters.AddWithValue("@horaentrada", docHORAENTRADA)
                                comandoInserMCode.Parameters.AddWithValue("@horasalida", docHORASALIDA)
                                comandoInserMCode.Parameters.AddWithValue("@idsubcliente", docIDSUBCLIENTE)
                                comandoInserMCode.Parameters.AddWithValue("@idcategoria", docIDCATEGORIA)
                                comandoInserMCode.Parameters.AddWithValue("@iddpto", IDDEPTOcont)
                                comandoInserMCode.Parameters.AddWithValue("@linea", LINEAcont)
                                comandoInserMCode.Parameters.AddWithValue("@contraserv", CONTRASERVcont)

                                datAInserM.Fill(dtINSERMulti)
                            Catch ex As Exception
                                MsgBox("No se ha podido añadir la presencia al contrato" & vbLf & ex.Message, MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            ' The day advances through dd/MM/yyyy text and back, and the second
                            ' line keeps only the first ten characters of the converted date, so
                            ' the variable stays at midnight.
                            FECHAALINICIO = FECHAALINICIO.AddDays(1).ToString("dd/MM/yyyy")
                            FECHAALINICIO = Mid(Convert.ToDateTime(FECHAALINICIO), 1, 10)

                        Next
                        Dim calendarioactual As String = ""

                        ' The server's current time is read through a query; TOP 1 over
                        ' RESTAURACION returns a row because the contract was just inserted there.
                        Dim ConsultaIda As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
                        Dim DatablaHora As New DataTable
                        Dim DataHora As New SqlClient.SqlDataAdapter(ConsultaIda)
                        Try
                            DataHora.Fill(DatablaHora)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                        End Try
                        ' calendarioactual holds the server time as text in the current culture,
                        ' and that text is later cut by position.
                        calendarioactual = Convert.ToString(DatablaHora.Rows(0)("FECHASERVER"))

                        ' The day loop above moved fechaACopiar past the end; the notices below are
                        ' about the copy's first day.
                        fechaACopiar = fechaInicioCopia
                        ' The start text is cut by position (day from 1-2, month from 4-5, year
                        ' from 7-10), which assumes a dd/MM/yyyy rendering; sl joins the parts as
                        ' yyyyMMdd.
                        Dim sldia As String = Mid(fechaACopiar, 1, 2)
                        Dim slmes As String = Mid(fechaACopiar, 4, 2)
                        Dim slany As String = Mid(fechaACopiar, 7, 4)
                        Dim sl As Integer = slany & slmes & sldia


                        ' slrecepcion is the start date as dd/MM/yyyy, and both notification calls
                        ' receive it.
                        Dim slrecepcion As String = sldia & "/" & slmes & "/" & slany

                        Dim hayactualhoras As Integer = 0
                        Dim hayactualminutos As Integer = 0
                        Dim haysl As Integer = 0
                        Dim haysm As Integer = 0

                        ' The same date parts are now cut from the server time text.
                        sldia = Mid(calendarioactual, 1, 2)
                        slmes = Mid(calendarioactual, 4, 2)
                        slany = Mid(calendarioactual, 7, 4)

                        ' The entry and exit times become plain text so they can be sliced by
                        ' position.
                        Dim hayasalidahoraria As String = docHORASALIDA.ToString
                        Dim hayaentradahoraria As String = docHORAENTRADA.ToString

                        ' haysl is the hour and haysm the minutes of the entry time, both cut
                        ' from "hh:mm" text.
                        haysl = Mid(hayaentradahoraria, 1, 2)
                        haysm = Mid(hayaentradahoraria, 4, 2)

                        ' The server time of day renders as hh:mm:ss, so 14:05:30 gives 14 hours
                        ' and 5 minutes.
                        Dim slfecha As Date = CDate(calendarioactual)
                        Dim ysobro As TimeSpan = slfecha.TimeOfDay
                        Dim horayminutos As String = ysobro.ToString
                        hayactualminutos = Mid(horayminutos, 4, 2)
                        hayactualhoras = Mid(horayminutos, 1, 2)

                        Dim hayasl As Integer = slany & slmes & sldia
                        ' ahoraactual, maniana and paraque hold the first ten characters of today,
                        ' tomorrow and the copy's first day, and they are compared below as
                        ' strings.
                        Dim ahoraactual As String = Mid(DateTime.Now(), 1, 10)
                        Dim maniana As String = Mid(DateAdd("d", 1, ahoraactual), 1, 10)
                        Dim paraque As String = Mid(fechaACopiar, 1, 10)

                        ' Users whose VarAcceso is "10" or "5" skip the lead-time check.
                        If VarAcceso <> "10" And VarAcceso <> "5" Then

                            If ahoraactual = paraque Then
                                ' The entry must be at least 30 minutes after the server time,
                                ' counted in minutes of the day. It only shows a message and
                                ' never stops the copy.
                                If (haysl * 60 + haysm) - (hayactualhoras * 60 + hayactualminutos) < 30 Then
                                    ' For an entry at 09:15 and a server time of 09:00, 555 - 540
                                    ' = 15, which is below 30, so the message shows; an entry time
                                    ' that has already passed gives a negative difference and
                                    ' shows it too.
                                    MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN. !!AVISA A ADMINISTRACIÓN URGENTE!!")
                                End If
                            End If
                        End If

                        Dim MIINICIO As Integer
                        Dim MIFIN As Integer
                        ' These are the weekday numbers of the copy's first day and of today, 1
                        ' for Sunday and 7 for Saturday.
                        MIINICIO = Weekday(fechaACopiar, FirstDayOfWeek.Sunday)
                        MIFIN = Weekday(Date.Now, FirstDayOfWeek.Sunday)
                        Dim horaactual As String
                        ' horaactual is 24-hour text with leading zeros, so the string comparison
                        ' with "18:00" below orders times correctly.
                        horaactual = Format(Date.Now, "HH:mm")

                        'Aqui buscaremos si el contraro que estan haciendo es en dia festivo de restaurante.
                        Dim consultFes As New SqlClient.SqlCommand("SELECT PRIVAVIA" & ModoSG2 & ".DBO.FESTIVOS.FECHA,PRIVAVIA" & ModoSG2 & ".DBO.FESTIVOS.TIPO FROM PRIVAVIA" & ModoSG2 & ".DBO.FESTIVOS
                        WHERE  fecha = '" & Mid(fechaACopiar, 1, 10) & "' ", ConexionSYDANIA)
                        ' The holiday lookup matches the copy's first day as text in the FESTIVOS
                        ' table of the database chosen by ModoSG2; if it fails, dtFes stays empty
                        ' and the day counts as not a holiday.
                        Dim datAFEs As New SqlClient.SqlDataAdapter(consultFes)
                        Dim dtFes As New DataTable
                        Try
                            datAFEs.Fill(dtFes)
                        Catch ex As Exception
                            MsgBox("No se ha podido comprobar si la fecha es festivo" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        End Try

                        Dim ejudi As String
                        Dim ejudi2 As String

                        ' ejudi and ejudi2 become the entry and exit times as text, formatted
                        ' hh:mm from a TimeSpan or passed through unchanged from a String; ejudi
                        ' is the time sent in the notices.
                        If TypeOf docHORAENTRADA Is TimeSpan Then
                            ' Hacerlo si los valores son TimeSpan
                            Dim horaENTRADA As TimeSpan = DirectCast(docHORAENTRADA, TimeSpan)
                            Dim horaentrada1 As TimeSpan = DirectCast(docHORASALIDA, TimeSpan)

                            ejudi = horaENTRADA.ToString("hh\:mm")
                            ejudi2 = horaentrada1.ToString("hh\:mm")
                        ElseIf TypeOf docHORAENTRADA Is String Then
                            ' Hacerlo si los valores son Strings
                            ejudi2 = CStr(docHORASALIDA)
                            ejudi = CStr(docHORAENTRADA)
                        End If

                        ' And binds tighter than Or. Notices therefore go out when the copy starts
                        ' today on a holiday, or when it starts on a weekend day and either starts
                        ' today or starts tomorrow while today is also a weekend day. Run on a
                        ' Saturday for a copy starting Sunday, MIINICIO is 1, MIFIN is 7 and
                        ' paraque equals maniana, so both notices are sent.
                        If dtFes.Rows.Count > 0 And paraque = ahoraactual Or (MIINICIO = "1" Or MIINICIO = "7") And (paraque = ahoraactual Or (MIFIN = "1" Or MIFIN = "7") And paraque = maniana) Then
                            ' Enviar mensaje para SHERCowas
                            MandaMensajeAdminsc(Trim(ClienteCont), ejudi, slrecepcion)
                            MandaMensajeSupervisionsc(Trim(ClienteCont), ejudi, slrecepcion)
                        Else
                            'send en hora normal
                            If (haysl = hayactualhoras + 1 Or haysl = hayactualhoras Or haysl = hayactualhoras + 2) And paraque = ahoraactual Then
                                MsgBox("PETICION ACEPTADA, YA SE HA AVISADO A ADMINISTRACION POR TELEGRAM PARA QUE HAGA EL CONTRATO RAPIDAMENTE", MsgBoxStyle.Exclamation)

                                'nuevo envio de telegram
                                MandaMensajeAdminsc(Trim(ClienteCont), ejudi, slrecepcion)
                                MandaMensajeSupervisionsc(Trim(ClienteCont), ejudi, slrecepcion)
                            Else
                                ' ejudi3 is the entry time as a TimeSpan, parsed from text such as
                                ' "08:30".
                                Dim ejudi3 As TimeSpan

                                If TypeOf docHORAENTRADA Is TimeSpan Then
                                    ejudi3 = DirectCast(docHORAENTRADA, TimeSpan)

                                ElseIf TypeOf docHORAENTRADA Is String Then
                                    ' TimeSpan.Parse raises an error on text it cannot read as a
                                    ' time.
                                    ejudi3 = TimeSpan.Parse(CStr(docHORAENTRADA))
                                End If

                                ' From 18:00 local time, a copy starting today or tomorrow with an
                                ' entry between 00:00 and 09:00 inclusive also sends the notices,
                                ' without the message box; at 19:30, an entry at 07:00 tomorrow
                                ' qualifies.
                                If horaactual >= "18:00" Then
                                    If ejudi3 >= TimeSpan.Parse("00:00") AndAlso ejudi3 <= TimeSpan.Parse("09:00") Then
                                        If paraque = ahoraactual OrElse (paraque = maniana AndAlso ejudi3 < TimeSpan.Parse("11:00")) Then
                                            MandaMensajeAdminsc(Trim(ClienteCont), ejudi, slrecepcion)
                                            MandaMensajeSupervisionsc(Trim(ClienteCont), ejudi, slrecepcion)
                                        End If
                                    End If
                                End If

                            End If

                        End If
                    Next

                    ' The cursor is restored and success is reported once, after every selected
                    ' row has been processed.
                    Me.Cursor = Cursors.Default
                    MsgBox("Contratos creados con exito con sus presencias.")
                Else
                    ' Answering No to the final confirmation leaves before any write.
                    Exit Sub
                End If
            End If
        Else
            ' Answering No to the first prompt leaves at once.
            Exit Sub
        End If
        ' Only the success path reaches this line, because every earlier exit returns before it.
        Me.Cursor = Cursors.Default


    End Sub


End Class
