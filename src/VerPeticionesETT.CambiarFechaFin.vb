' Changes the end date of one worker's contract from the petition grid. It either extends the
' contract and creates one daily presence row per added day, or shortens it and cancels the daily
' rows that fall after the new end. Control runs in a single pass: read the one selected grid row,
' check the contract start, contract type and typed date, stop on a sent 'MB' row in a22red, ask
' for confirmation, then write. When the current end is today or later, contra, contraxref and cpd
' get the new date and unsent 'MB' rows are deleted. Both branches then update the petition in
' Restauracion and insert an AGENDA2 task before their day loop. Class-level fields such as
' DiasSemanal, USUARIOTXT, cpd and the petition copies carry values between these steps, and every
' statement runs through SqlDataAdapter.Fill on ConexionPrivavia with no transaction, so a failure
' midway keeps the earlier writes.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesETT
    Inherits Form

    ''' <summary>
    ''' Changes the end date of the contract behind the one selected petition. The steps run in this
    ''' order: check the selection and the dates, stop if a sent 'MB' row exists, update the payroll
    ''' contract tables, then update the petition, log a task, and create or cancel one daily row
    ''' for each day between the old and new end dates.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        '******************************************
        '*************AMPLIAR CONTRATO*************
        '******************************************

        Dim VariableFecha As Object
        ' FechaInicio is a Date, so the ten characters cut from the grid cell are converted with
        ' the current culture when assigned in the loop; its only use is the comparison with the
        ' cutoff date below.
        Dim FechaInicio As Date
        ' These are late-bound Object variables that keep the trimmed cell text as String;
        ' FechaFinPrevia is later both converted to a Date and sent as text in the a22red check,
        ' and EmpresaPrevia, CentroPrevio and Contrato key every contract table query.
        Dim VariableTrabajador, Contrato, EmpresaPrevia, CentroPrevio, FechaFinPrevia, TipoDocumento As Object
        Dim nombre As String = ""
        ' id is the petition key from the grid's ID cell; it selects and updates the Restauracion
        ' row and is written as IDPETICION in the cancellation log.
        Dim id As String = ""
        ' j counts every selected row and z only the rows with another contract type, so after the
        ' loop a run that may go on has j = 1 and z = 0.
        Dim j As Integer = 0
        Dim z As Integer = 0
        ' Assigning Trim's text to this Integer converts it, so an empty or non-numeric IDPADRE
        ' cell throws inside the loop before any check.
        Dim idpadre As Integer = 0
        ' Only one selected row is accepted, so the values kept are those of the last row read.
        ' The counts are checked after the loop.
        For Each fila As DataGridViewRow In DataGridView1VPETT.SelectedRows
            j = j + 1
            id = Trim(fila.Cells("ID").Value)
            ' VariableTrabajador is the worker name shown in the confirmation prompt.
            VariableTrabajador = Trim(fila.Cells("TRABAJADOR").Value)
            idpadre = Trim(fila.Cells("IDPADRE").Value)
            'Buscar Fecha del contrato
            FechaInicio = Mid(Trim(fila.Cells("fechainicio").Value), 1, 10)
            ' VariableFecha starts as the start-date text and becomes a Date after the DateAdd
            ' below; the extension branch later cuts it by position into USUARIOTXT.
            VariableFecha = Mid(Trim(fila.Cells("fechainicio").Value), 1, 10)
            ' FechaFinPrevia is the contract's current end date as text, taken from the first ten
            ' characters of the cell; it decides below whether the change extends or shortens the
            ' contract.
            FechaFinPrevia = Mid(Trim(fila.Cells("fechafin").Value), 1, 10)
            ' Convert.ToString turns a DBNull cell into an empty string, so a row with no contract
            ' type counts as not FIJO/DISCONTINUO and is refused after the loop.
            Dim tipocontrato = Trim(Convert.ToString(fila.Cells("tipocontrato").Value))
            'Buscar empresa y centro
            EmpresaPrevia = Trim(fila.Cells("empresa").Value)
            ' Only a DBNull cell is refused here; a contract cell holding any text, even blank
            ' after Trim, passes and becomes @contrato in the later queries.
            If fila.Cells("contrato").Value IsNot DBNull.Value Then
                Contrato = Trim(fila.Cells("contrato").Value)
            Else
                ' A row without a contract stops the handler at once, before the count checks
                ' below.
                MsgBox("Tiene que tener contrato en net4, mejor elimina esta petición y hazla nueva con las fechas correctas")
                Exit Sub
            End If
            ' The idtrabajador cell goes into TipoDocumento and is matched against arproductor in
            ' the a22red check.
            TipoDocumento = Trim(fila.Cells("idtrabajador").Value)
            ' CentroPrevio together with EmpresaPrevia narrows every contract table statement to
            ' one company and centre.
            CentroPrevio = Trim(fila.Cells("centro").Value)
            ' Example: a start of 01/12/2022 becomes 02/12/2022; DateAdd returns a Date, which the
            ' Object variable now holds instead of text.
            VariableFecha = DateAdd(DateInterval.Day, 1, VariableFecha)
            ' z counts the selected rows whose contract type is not "FIJO/DISCONTINUO".
            If Trim(tipocontrato) <> "FIJO/DISCONTINUO" Then z = z + 1
        Next
        ' With j = 0 the loop body never ran, so none of the cell values are set and nothing is
        ' read or written.
        If j = 0 Then
            MsgBox("No hay nada seleccionado")
            Exit Sub
        End If
        If j > 1 Then
            ' Multiple selections are refused rather than processed one by one, so each run
            ' changes exactly one contract.
            MsgBox("Hay varias seleccionadas, selecciona solo un contrato")
            Exit Sub
        End If
        ' The string literal is converted to a date with the current culture before comparing.
        If FechaInicio < "1/11/2022" Then
            ' The comparison is strict, so a contract starting exactly on the cutoff date passes.
            MsgBox("La fecha inicio del contrato tiene que ser superior al 1/11/2022")
            Exit Sub
        End If
        ' Because j is 1 here, z is 0 or 1, and z = 1 means the one selected row is not
        ' FIJO/DISCONTINUO.
        If z > 0 Then
            MsgBox("selecciona solo contratos de un FIJO/DISCONTINUO y no presencias")
            Exit Sub
        End If
        ' Cancel returns an empty string, which the length check rejects. The input must be
        ' exactly eight characters: day, month, year.
        Dim ProrrogaA As String = InputBox("Introduce hasta que dia lo quieres ampliar el contrato en formato ddmmaaaa (ejm. 01012022)", "", "")
        Dim longitud As Integer = ProrrogaA.Length
        ' The Integer is compared with the string "8", which Visual Basic converts to the number 8
        ' before comparing; extra spaces or separators make the length wrong.
        If longitud <> "8" Then
            MsgBox("La fecha no es correcta")
            Exit Sub
        End If
        ' ddmmaaaa is cut into dd/mm/aaaa and converted with the current culture. Eight characters
        ' that do not form a valid date are rejected here.
        Dim ProrrogaADate As Date
        ' Example: 01032024 becomes 01/03/2024, read as 1 March 2024 under a day-first culture;
        ' text such as 32132024 makes TryParse return False.
        If Not Date.TryParse(Mid(ProrrogaA, 1, 2) + "/" + Mid(ProrrogaA, 3, 2) + "/" + Mid(ProrrogaA, 5, 4), ProrrogaADate) Then
            MsgBox("La fecha no es correcta")
            Exit Sub
        End If
        ' Converting to text and back keeps only the date part; TryParse on a date-only text
        ' already gives midnight, so the value stays the same day.
        Dim ProrrogaADateComp As Date = Mid(ProrrogaADate, 1, 10)
        ' Taking the first ten characters of Now as text drops the time, so the comparison is by
        ' day and today itself is allowed. This needs a short date text of exactly ten characters.
        Dim ahoradate As Date = Mid(Date.Now, 1, 10)
        If ProrrogaADateComp < ahoradate Then
            MsgBox("la fecha de la amplición no puede ser menor de hoy")
            Exit Sub
        End If
        ' Despite its name, FechaInicioDate holds the requested new end date, and FechaFinDate
        ' holds the current end date.
        Dim FechaInicioDate As Date = Mid(ProrrogaADate, 1, 10)
        ' The grid text of the old end date is converted here with the current culture; an empty
        ' fechafin cell makes this conversion throw.
        Dim FechaFinDate As Date = Mid(FechaFinPrevia, 1, 10)
        Dim Comparador As Integer
        ' Comparador is 1 when the new end date is before the current one, so daily rows are
        ' cancelled. It is 0 when the new date is later or equal, so daily rows are created.
        ' DiasSemanal is always the absolute day count. Equal dates give 0, and neither loop runs.
        If FechaInicioDate < FechaFinDate Then
            Comparador = 1
            ' Example: current end 30/06 and new end 15/06 give DiasSemanal = 15, the days from
            ' 16/06 up to and including 30/06.
            DiasSemanal = DateDiff(DateInterval.Day, FechaInicioDate, FechaFinDate)
        Else
            Comparador = 0
            ' Example: current end 10/06 and new end 20/06 give DiasSemanal = 10, one loop
            ' iteration per day from 11/06 to 20/06.
            DiasSemanal = DateDiff(DateInterval.Day, FechaFinDate, FechaInicioDate)
        End If
        ' The limit is at most 91 days in either direction, so the loops below run at most 91
        ' times.
        If DiasSemanal > 91 Then
            ' This check comes before any query, so a range that is too long changes nothing in
            ' the database.
            MsgBox("No se puede tantos dias, maximo 91 dias")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ''Comprobar que no este enviado el AFI del contrato
        Dim ComprobarAfi As New SqlCommand("select * from no3001.dbo.a22red 
                    where (arcontrato = @contrato or ( arfechacom = @fechafin and arproductor = @productor)) 
                    and arempresa = @empresa  and arcentro = @centro and araccion = 'MB' 
                    and arenviado = 'S'", ConexionPrivavia)
        ' A row matches either by contract number or by the old end date together with the worker
        ' id from the grid. So a sent 'MB' row stored without this contract number still blocks
        ' the change. Any match stops the handler before anything is written.
        ComprobarAfi.Parameters.AddWithValue("@contrato", Contrato)
        ' @fechafin is sent as the grid's text for the old end date, not as a Date value, and the
        ' server compares it with arfechacom.
        ComprobarAfi.Parameters.AddWithValue("@fechafin", FechaFinPrevia)
        ComprobarAfi.Parameters.AddWithValue("@productor", TipoDocumento)
        ComprobarAfi.Parameters.AddWithValue("@empresa", EmpresaPrevia)
        ' Company and centre apply to both sides of the OR, so a sent row for another company or
        ' centre does not block this change.
        ComprobarAfi.Parameters.AddWithValue("@centro", CentroPrevio)

        ' Fill runs the select and loads every matching a22red row; only the row count is read
        ' below.
        Dim ComprobarAfiDA As New SqlDataAdapter(ComprobarAfi)
        Dim ComprobarAfiDT As New DataTable
        Try
            ComprobarAfiDA.Fill(ComprobarAfiDT)
        Catch ex As Exception
            ' A failed read stops the handler, so nothing is written when a22red cannot be
            ' checked.
            MsgBox("No se ha podido comprobar el envio del AFI", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If ComprobarAfiDT.Rows.Count > 0 Then
            MsgBox("No se puede ampliar, ya se ha enviado el AFI", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The prompt wording follows Comparador, asking to create daily rows when extending and to
        ' remove them when shortening; the date appears in the current culture's short date form.
        Dim PreguntaFechaFin As MsgBoxResult = MsgBox("¿quieres actualizar la fecha fin del contrato de: " & VariableTrabajador & " a la fecha: " & ProrrogaADate & If(Comparador = 0, " y crear las presencias?", " y borrar las presencias si las hubiera?"), MsgBoxStyle.YesNo, "¿Cambiamos la fecha fin?")
        If PreguntaFechaFin = MsgBoxResult.No Then
            ' Up to here every step only read data, so answering No leaves the database untouched.
            MsgBox("Operacion cancelada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ''Ampliar el contrato
        ''AÑADIR
        If FechaFinDate >= ahoradate Then
            '' AÑADIR POR PRINCIPIO (FECHA DE HOY) * DEFINITIVO
            Dim AmpliarContratoNET4 As New SqlCommand("select ctfechafinreal,ctfechafinprev,ctcpd
             from no3001.dbo.contra where ctcontrato = @contrato and ctempresa = @empresa  and ctcentro = @centro", ConexionPrivavia)
            ' These contract table updates run after the confirmation prompt above.
            AmpliarContratoNET4.Parameters.AddWithValue("@contrato", Contrato)
            AmpliarContratoNET4.Parameters.AddWithValue("@empresa", EmpresaPrevia)
            AmpliarContratoNET4.Parameters.AddWithValue("@centro", CentroPrevio)
            ' This block runs only when the current end date is today or later; a contract whose
            ' end has already passed skips it, and the extension branch below still writes contra,
            ' contraxref and cpd on its own.
            Dim nombredt As New DataTable
            Dim nombreada As New SqlDataAdapter(AmpliarContratoNET4)
            Try
                nombreada.Fill(nombredt)
            Catch ex As Exception
                ' A failed read here stops before the first update of this run.
                MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' A contract missing from contra stops the handler before any write.
            If nombredt.Rows.Count = 0 Then
                MsgBox("No se ha podido encontrar el contrato en NET4 para modificar la fecha fin", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If nombredt.Rows.Count > 0 Then
                ' This local cpd exists only inside this block; the cpd assigned later in both
                ' branches is a different, class-level variable.
                Dim cpd
                ' ctcpd from contra keys the cpd update below.
                cpd = Convert.ToString(nombredt.Rows(0).Item("ctcpd"))
                ' Sets the new planned end date and clears the real end date and the termination
                ' cause, so the contract reads as open until the new date. The date is sent as
                ' text in the client's short date format, like every date parameter in this
                ' handler.
                Dim PlanificaCTgrid As New SqlCommand("update no3001.dbo.contra set ctfechafinprev = @fechafin, ctfechafinreal = null, ctcausabaja = null
                where ctcontrato = @contrato and ctempresa = @empresa  and ctcentro = @centro", ConexionPrivavia)
                PlanificaCTgrid.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                PlanificaCTgrid.Parameters.AddWithValue("@contrato", Contrato)
                PlanificaCTgrid.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificaCTgrid.Parameters.AddWithValue("@centro", CentroPrevio)
                ' Fill is used to run the UPDATE; no rows come back, so the DataTable stays empty
                ' and only an exception signals failure.
                Dim PlanificaCTgridDA As New SqlDataAdapter(PlanificaCTgrid)
                Dim PlanificaCTgridDT As New DataTable
                Try
                    PlanificaCTgridDA.Fill(PlanificaCTgridDT)
                Catch ex As Exception
                    ' If this update fails, nothing has been written yet in this run.
                    MsgBox("No se ha podido actualizar el contrato ct", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim PlanificaCXgrid As New SqlCommand("select *
                from no3001.dbo.contraxref where cxcontrato = @contrato and cxempresa = @empresa  and cxcentrocontrato = @centro
                ", ConexionPrivavia)
                PlanificaCXgrid.Parameters.AddWithValue("@contrato", Contrato)
                PlanificaCXgrid.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificaCXgrid.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificaCXgridDA As New SqlDataAdapter(PlanificaCXgrid)
                Dim PlanificaCXgridDT As New DataTable
                Try
                    PlanificaCXgridDA.Fill(PlanificaCXgridDT)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' contraxref is updated only when it already has rows for this contract.
                If PlanificaCXgridDT.Rows.Count > 0 Then
                    Dim PlanificaCXUPD As New SqlCommand("update no3001.dbo.contraxref set cxfechafinprev = @fechafin, cxfechafinreal = null, cxcausabaja = null
                    where cxcontrato = @contrato and cxempresa = @empresa  and cxcentrocontrato = @centro", ConexionPrivavia)
                    ' contraxref gets the same text date as contra, so both tables show the same
                    ' planned end.
                    PlanificaCXUPD.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                    PlanificaCXUPD.Parameters.AddWithValue("@contrato", Contrato)
                    PlanificaCXUPD.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                    PlanificaCXUPD.Parameters.AddWithValue("@centro", CentroPrevio)
                    Dim PlanificaCXUPDDA As New SqlDataAdapter(PlanificaCXUPD)
                    Dim PlanificaCXUPDDT As New DataTable
                    Try
                        PlanificaCXUPDDA.Fill(PlanificaCXUPDDT)
                    Catch ex As Exception
                        ' Failing here leaves contra already carrying the new end date.
                        MsgBox("No se ha podido actualizar el contrato cx", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
                ' cpd is keyed by the ctcpd code read above; unlike contra and contraxref, no
                ' termination cause column is cleared here.
                Dim PlanificacpdUPD As New SqlCommand("update no3001.dbo.cpd set cpdfechafinprev = @fechafin, cpdfechafinreal = null
                    where cpdcodigo = @cpd and cpdempresa = @empresa  and cpdcentro = @centro", ConexionPrivavia)
                PlanificacpdUPD.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                PlanificacpdUPD.Parameters.AddWithValue("@cpd", cpd)
                PlanificacpdUPD.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificacpdUPD.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificacpdUPDDA As New SqlDataAdapter(PlanificacpdUPD)
                Dim PlanificacpdUPDDT As New DataTable
                Try
                    PlanificacpdUPDDA.Fill(PlanificacpdUPDDT)
                Catch ex As Exception
                    ' Reaching this point means contra and, when present, contraxref already hold
                    ' the new date.
                    MsgBox("No se ha podido actualizar el cpd", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Deletes the unsent 'MB' rows of this contract. Rows with arenviado = 'S' for the
                ' contract already stopped the handler at the check above.
                Dim PlanificaA22UPD As New SqlCommand("delete from no3001.dbo.a22red 
                    where arcontrato = @contrato and arempresa = @empresa  and arcentro = @centro and araccion = 'MB' 
                    and arenviado <> 'S'", ConexionPrivavia)
                PlanificaA22UPD.Parameters.AddWithValue("@contrato", Contrato)
                PlanificaA22UPD.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificaA22UPD.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificaA22UPDDA As New SqlDataAdapter(PlanificaA22UPD)
                Dim PlanificaA22UPDDT As New DataTable
                Try
                    ' The deleted rows are gone before the petition row is touched; a later
                    ' failure does not bring them back.
                    PlanificaA22UPDDA.Fill(PlanificaA22UPDDT)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el cpd", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Else
                MsgBox("No se ha encontrar el contrato en net4 para modificar la fecha fin real", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        'recuperar datos de la petición
        If Comparador = 0 Then
            ' Extension branch: the new end date is the same as or later than the current one.
                Me.Cursor = Cursors.WaitCursor
                ' The petition is read again by id, leaving out states 'F' and 'C'; if the row is
                ' in one of those states dt3 is empty and the Rows(0) reads below throw.
                Dim sql3 As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT, linea,contraserv,zona,zona2,contrato,parcialidad
             from  Restauracion where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                sql3.Parameters.AddWithValue("@id", id)
                Dim ad3 As New SqlDataAdapter(sql3)
                Dim dt3 As New DataTable
                Try
                    ad3.Fill(dt3)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The petition values are copied out once and reused for every daily row inserted
                ' below.
                ResIDPadre = Convert.ToString(dt3.Rows(0).Item("IDPADRE"))
                ' ResIDPadre is kept as text and bound as @idpadre on every inserted daily row, so
                ' each one carries the petition's IDPADRE value.
                CLIVPE = Convert.ToString(dt3.Rows(0).Item("IDCLIENTE"))
                CLI2VPE = Convert.ToString(dt3.Rows(0).Item("IDSUBCLIENTE"))
                CATVPE = Convert.ToString(dt3.Rows(0).Item("IDCATEGORIA"))
                CLIEVPE = Convert.ToString(dt3.Rows(0).Item("CLIENTE"))
                CLIE2 = Convert.ToString(dt3.Rows(0).Item("SUBCLIENTE"))
                CATE = Convert.ToString(dt3.Rows(0).Item("CATEGORIA"))
                ' The requester and observations are copied into every daily row as well, trimmed
                ' at insert time.
                PedidoPor = Convert.ToString(dt3.Rows(0).Item("pedidopor"))
                Observa = Convert.ToString(dt3.Rows(0).Item("observaciones"))
                ResTipoContratoVPE = Convert.ToString(dt3.Rows(0).Item("TIPOCONTRATO"))
                ' valorEmpresaVPE and valorCentroVPE come from the petition row, while the
                ' contract updates used EmpresaPrevia and CentroPrevio from the grid; the day
                ' loops use the petition values.
                valorEmpresaVPE = Convert.ToString(dt3.Rows(0).Item("EMPRESA"))
                valorCentroVPE = Convert.ToString(dt3.Rows(0).Item("CENTRO"))
                HorasContrato = Convert.ToString(dt3.Rows(0).Item("HORASCONTRATO"))
                Dim departamento = Convert.ToString(dt3.Rows(0).Item("departamento"))
                ' ResTrabajadorTTIVPE is the worker id used to find same-day rows and clashes, and
                ' it becomes IDTRABAJADOR of each new row.
                ResTrabajadorTTIVPE = Convert.ToString(dt3.Rows(0).Item("IDTRABAJADOR"))
                ResTrabajadorVPE = Convert.ToString(dt3.Rows(0).Item("TRABAJADOR"))
                ' This assigns the class-level cpd from the petition's CPD column; it is what each
                ' inserted daily row stores.
                cpd = Convert.ToString(dt3.Rows(0).Item("CPD"))
                VarLinea = Convert.ToString(dt3.Rows(0).Item("linea"))
                VarContraServ = Convert.ToString(dt3.Rows(0).Item("contraserv"))
                NEXOVPE = Convert.ToString(dt3.Rows(0).Item("NEXO"))
                Dim horaentrada = Trim(Convert.ToString(dt3.Rows(0).Item("horaentrada")))
                Dim horasalida = Trim(Convert.ToString(dt3.Rows(0).Item("horasalida")))
                Dim LetraContrato = Convert.ToString(dt3.Rows(0).Item("LETRACONTRATO"))
                DNI = Convert.ToString(dt3.Rows(0).Item("DNI"))
                NOVOSALON = Convert.ToString(dt3.Rows(0).Item("SALON"))
                NOVOEVENTO = Convert.ToString(dt3.Rows(0).Item("grupo"))
                VarIDDPTO = Convert.ToString(dt3.Rows(0).Item("IDDPTO"))
                VarProyecto = Convert.ToString(dt3.Rows(0).Item("PROYECTO"))
                VarServicioOEtt = Convert.ToString(dt3.Rows(0).Item("SERVICIOOETT"))
                VarHabitaoHoras = Convert.ToString(dt3.Rows(0).Item("HABITAOHORAS"))
                Dim parcialidad = Convert.ToString(dt3.Rows(0).Item("parcialidad"))
                ' ContratoPeticion is the petition's own contract column, used in the task text
                ' and as CONTRATO of each new row; it need not match the grid's contrato used for
                ' the contract tables.
                Dim ContratoPeticion = Convert.ToString(dt3.Rows(0).Item("contrato"))
                Dim cpd2 = Convert.ToString(dt3.Rows(0).Item("cpd"))

                ' Zone values are kept only for company "1"; other companies store empty zones.
                If valorEmpresaVPE = "1" Then
                    VarZona = Convert.ToString(dt3.Rows(0).Item("zona"))
                    Varzonafax = Convert.ToString(dt3.Rows(0).Item("zona2"))
                Else
                    VarZona = ""
                    Varzonafax = ""
                End If

                ' The new end date is turned into text and cut by position, which needs the
                ' day/month/year layout: characters 1–2 are the day, 4–5 the month and 7–10 the
                ' year.
                Dim partedefelcha = ProrrogaADate
                ' Example: a ProrrogaADate shown as 15/07/2024 gives "15", "07" and "2024".
                Dim partedia1 = Mid(partedefelcha, 1, 2)
                Dim partemes1 = Mid(partedefelcha, 4, 2)
                Dim partedefelcha1 = Mid(partedefelcha, 7, 4)
                USUARIOTXT2 = ""
                ' The parts are strings, so + concatenates: "2024" + "07" + "15" gives "20240715",
                ' converted to 20240715 when stored in the Integer.
                Dim FECHAUNIA As Integer = partedefelcha1 + partemes1 + partedia1
                ' USUARIOTXT2 rebuilds the same date as day/month/year text with slashes.
                USUARIOTXT2 = partedia1 + "/" + partemes1 + "/" + partedefelcha1

                ' VariableFecha now holds the start date plus one day; its parts give USUARIOTXT
                ' here, but that value is replaced before the day loop reads it.
                Dim partedia0 = Mid(VariableFecha, 1, 2)
                Dim partemes3 = Mid(VariableFecha, 4, 2)
                Dim partedefelcha3 = Mid(VariableFecha, 7, 4)
                USUARIOTXT = ""
                USUARIOTXT = partedia0 + "/" + partemes3 + "/" + partedefelcha3
                ' Only a petition row that is not in state 'F' or 'C' is updated.
                Dim sql As New SqlCommand("update Restauracion set fechafin = @fechafin where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                ' Only the end date of the petition row changes; its start date and other columns
                ' stay as they were.
                sql.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                sql.Parameters.AddWithValue("@id", id)
                Dim ad As New SqlDataAdapter(sql)
                Dim dt As New DataTable
                Try
                    ad.Fill(dt)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor actualizar la fecha fin del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' This second read of the contract row happens after the petition update, so a
                ' failure here stops the handler with Restauracion already changed.
                Dim PlanificaCTgrid2 As New SqlCommand("select ctfechafinreal,ctfechafinprev,ctcpd
             from no3001.dbo.contra where ctcontrato = @contrato and ctempresa = @empresa  and ctcentro = @centro", ConexionPrivavia)
                PlanificaCTgrid2.Parameters.AddWithValue("@contrato", Contrato)
                PlanificaCTgrid2.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificaCTgrid2.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificaCTgridDA2 As New SqlDataAdapter(PlanificaCTgrid2)
                Dim PlanificaCTgridDT2 As New DataTable
                Try
                    PlanificaCTgridDA2.Fill(PlanificaCTgridDT2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' This branch writes contra, contraxref and cpd whether or not the block above
                ' ran. When that block did run, the same values are written twice.
                Dim PlanificaCTgrid4 As New SqlCommand("update no3001.dbo.contra set ctfechafinprev = @fechafin, ctfechafinreal = null, ctcausabaja = null
                where ctcontrato = @contrato and ctempresa = @empresa  and ctcentro = @centro", ConexionPrivavia)
                PlanificaCTgrid4.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                PlanificaCTgrid4.Parameters.AddWithValue("@contrato", Contrato)
                PlanificaCTgrid4.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificaCTgrid4.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificaCTgridDA4 As New SqlDataAdapter(PlanificaCTgrid4)
                Dim PlanificaCTgridDT4 As New DataTable
                Try
                    PlanificaCTgridDA4.Fill(PlanificaCTgridDT4)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el contrato ct", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim PlanificaCXgrid5 As New SqlCommand("select *
                from no3001.dbo.contraxref where cxcontrato = @contrato and cxempresa = @empresa  and cxcentrocontrato = @centro
                ", ConexionPrivavia)
                PlanificaCXgrid5.Parameters.AddWithValue("@contrato", Contrato)
                PlanificaCXgrid5.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificaCXgrid5.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificaCXgridDA5 As New SqlDataAdapter(PlanificaCXgrid5)
                Dim PlanificaCXgridDT5 As New DataTable
                Try
                    PlanificaCXgridDA5.Fill(PlanificaCXgridDT5)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' As in the earlier block, contraxref is written only when it already has rows for
                ' this contract.
                If PlanificaCXgridDT5.Rows.Count > 0 Then
                    Dim PlanificaCXUPD2 As New SqlCommand("update no3001.dbo.contraxref set cxfechafinprev = @fechafin, cxfechafinreal = null, cxcausabaja = null
                    where cxcontrato = @contrato and cxempresa = @empresa  and cxcentrocontrato = @centro", ConexionPrivavia)
                    PlanificaCXUPD2.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                    PlanificaCXUPD2.Parameters.AddWithValue("@contrato", Contrato)
                    PlanificaCXUPD2.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                    PlanificaCXUPD2.Parameters.AddWithValue("@centro", CentroPrevio)
                    Dim PlanificaCXUPDDA2 As New SqlDataAdapter(PlanificaCXUPD2)
                    Dim PlanificaCXUPDDT2 As New DataTable
                    Try
                        PlanificaCXUPDDA2.Fill(PlanificaCXUPDDT2)
                    Catch ex As Exception
                        MsgBox("No se ha podido actualizar el contrato cx", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
                Dim PlanificacpdUPD4 As New SqlCommand("update no3001.dbo.cpd set cpdfechafinprev = @fechafin, cpdfechafinreal = null
                    where cpdcodigo = @cpd and cpdempresa = @empresa  and cpdcentro = @centro", ConexionPrivavia)
                PlanificacpdUPD4.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                ' Here the cpd code comes from the petition row, while the block above used ctcpd
                ' from contra.
                PlanificacpdUPD4.Parameters.AddWithValue("@cpd", cpd2)
                PlanificacpdUPD4.Parameters.AddWithValue("@empresa", EmpresaPrevia)
                PlanificacpdUPD4.Parameters.AddWithValue("@centro", CentroPrevio)
                Dim PlanificacpdUPDDA4 As New SqlDataAdapter(PlanificacpdUPD4)
                Dim PlanificacpdUPDDT4 As New DataTable
                Try
                    ' Once this succeeds, contra, contraxref and cpd all carry the new end date;
                    ' the task insert below is the last write before the day loop.
                    PlanificacpdUPDDA4.Fill(PlanificacpdUPDDT4)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el cpd", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' This is the task text for the manual change. The reduction branch builds the
                ' same message with a different first line.
                Dim VarMensajeAgenda = "SOLICITUD DE AMPLIACIÓN DE CONTRATO EN NET4 (no hace falta en SG)" _
                    & Chr(10) & "El contrato: " & Trim(ContratoPeticion) & " de la empresa: " & valorEmpresaVPE & " y centro: " & valorCentroVPE & "
            " _
                    & Chr(10) & "Petición: " & Trim(id) & " " _
                   & Chr(10) & "Hay que cambiar la fecha fin a: " & ProrrogaADate
                ' Same insert and fixed codes as in the reduction branch. A failure here closes
                ' ConexionPrivavia before leaving.
                Dim sqlAgenda3 As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (@idempleado,1,1,9,7, @observacion ,1,@fecha)", ConexionPrivavia)
                ' The task is raised under IDEmpleado and dated with the client's current time as
                ' short date text.
                sqlAgenda3.Parameters.AddWithValue("@idempleado", IDEmpleado)
                sqlAgenda3.Parameters.AddWithValue("@observacion", VarMensajeAgenda)
                sqlAgenda3.Parameters.AddWithValue("@fecha", CStr(System.DateTime.Now))
                Dim AdAgenda3 As New SqlDataAdapter(sqlAgenda3)
                Dim DtAgenda3 As New DataTable
                Try
                    AdAgenda3.Fill(DtAgenda3)
                Catch ex As Exception
                    MsgBox("ERROR AL AÑADIR LA TAREA" + Chr(10) + ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Exit Sub
                End Try
                ' The first day to create is the day after the old end date. With the old end on
                ' day 10 and the new end on day 25, DiasSemanal is 15 and the loop covers days 11
                ' through 25.
                USUARIOTXT = FechaFinDate.AddDays(1).ToString("dd/MM/yyyy")
                'Creamos las presencias del rango de fechas si se quieren
                Dim PREGUNTAPRESENCIA As MsgBoxResult = MsgBox("¿quieres crar las presencias?", MsgBoxStyle.YesNo)
                ' Answering No skips the whole loop; the contract and petition stay updated and
                ' the success message still appears.
                If PREGUNTAPRESENCIA = MsgBoxResult.Yes Then
                    ' Each iteration handles one day. Every path that reaches the next iteration
                    ' must advance USUARIOTXT, both at the Continue For and at the end of the
                    ' body.
                    For I7 = 1 To DiasSemanal
                        'Bucle DiasSemanal   
                        'Buscamos si ya tiene presencia ese dia
                        Dim sql7777 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador 
                                        AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fecha))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
                        ' Looks for active daily rows of the same worker and company on this day,
                        ' across all clients, leaving out states 'C', 'F' and 'P'. Only the first
                        ' client group is shown in the prompt.
                        sql7777.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPE)
                        ' The company comes from the petition row, and this same-day search does
                        ' not filter on centre.
                        sql7777.Parameters.AddWithValue("@empresa", valorEmpresaVPE)
                        ' @fecha is the day being handled as dd/MM/yyyy text, starting at the day
                        ' after the old end.
                        sql7777.Parameters.AddWithValue("@fecha", USUARIOTXT)
                        Dim ad77777 As New SqlDataAdapter(sql7777)
                        Dim dt77777 As New DataTable
                        Try
                            ' A failure here stops the loop; days already inserted in earlier
                            ' iterations remain.
                            ad77777.Fill(dt77777)
                        Catch ex As Exception
                            MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' When several clients have rows that day, only the first group's hours
                        ' and client appear; Yes goes on to the clash check and the insert.
                        If dt77777.Rows.Count > 0 Then
                            Dim CONTRATOOTT = Convert.ToDouble(dt77777.Rows(0).Item("totalhoras"))
                            Dim CliOTT = Convert.ToString(dt77777.Rows(0).Item("cliente"))
                            Dim TieneMensaje As MsgBoxResult = MsgBox("EL TRABAJADOR " & ResTrabajadorVPE & " YA TIENE UNA PETICION ASIGNADA EL DIA " & USUARIOTXT & " EN " & Trim(CliOTT) & " CON " & CONTRATOOTT & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                            ' Answering No skips only this day. The date must advance before
                            ' Continue For; otherwise the next iteration would ask about the same
                            ' day again.
                            If TieneMensaje = MsgBoxResult.No Then
                                ' DateTime.Parse reads the dd/MM/yyyy text with the current
                                ' culture, so this round trip keeps the right day only where that
                                ' culture is day-first.
                                Dim MyDate4 As DateTime = DateTime.Parse(USUARIOTXT)
                                USUARIOTXT = MyDate4.AddDays(1).ToString("dd/MM/yyyy")
                                Continue For
                            End If
                        End If
                        ' Looks up the worker's non-daily contract rows for this company, centre
                        ' and NEXO, leaving out states 'F' and 'C'.
                        Dim sqlContra2 As New SqlCommand("SELECT fechainicio FROM restauracion
                    WHERE  EMPRESA = @empresa AND CENTRO = @centro  
                    and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') and NEXO = @nexo
                    AND IDTRABAJADOR = @idtrabajador
                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                        sqlContra2.Parameters.AddWithValue("@empresa", valorEmpresaVPE)
                        sqlContra2.Parameters.AddWithValue("@centro", valorCentroVPE)
                        sqlContra2.Parameters.AddWithValue("@nexo", NEXOVPE)
                        sqlContra2.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPE)
                        Dim AdContra2 As New SqlDataAdapter(sqlContra2)
                        Dim DtContra2 As New DataTable
                        Try
                            AdContra2.Fill(DtContra2)
                        Catch ex As Exception
                            MsgBox("Error al buscar el contrato")
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' Rows(0) needs at least one matching row; with none, this line throws and
                        ' the handler stops with earlier days already inserted.
                        Dim VarContra = Mid(Convert.ToString(DtContra2.Rows(0).Item("fechainicio")), 1, 10)

                        ' Every active daily row already on this day for this company and centre
                        ' is checked against the new shift below.
                        Dim SqlPresenciaEliminar2 As New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fecha and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                        SqlPresenciaEliminar2.Parameters.AddWithValue("@empresa", valorEmpresaVPE)
                        SqlPresenciaEliminar2.Parameters.AddWithValue("@centro", valorCentroVPE)
                        ' Unlike the same-day search above, this query is limited to the
                        ' petition's centre.
                        SqlPresenciaEliminar2.Parameters.AddWithValue("@fecha", USUARIOTXT)
                        SqlPresenciaEliminar2.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPE)
                        Dim AdPresenciaEliminar2 As New SqlDataAdapter(SqlPresenciaEliminar2)
                        Dim DtPresenciaEliminar2 As New DataTable

                        Try
                            AdPresenciaEliminar2.Fill(DtPresenciaEliminar2)
                        Catch ex As Exception
                            MsgBox("Error al ver las presencias del dia")
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' rccnt2 is the number of daily rows already on this day; with zero the
                        ' clash check is skipped and the insert follows directly.
                        Dim rccnt2 As Integer = 0
                        rccnt2 = DtPresenciaEliminar2.Rows.Count
                        For K77 = 0 To rccnt2 - 1
                            ' Each existing row's dates are cut to ten characters and its first
                            ' shift times are taken as the interval for the clash query.
                            Dim FechaFinPresencia000 = Mid(Convert.ToString(DtPresenciaEliminar2.Rows(K77).Item("FECHAFIN")), 1, 10)
                            Dim FechaInicioPresencia000 = Mid(Convert.ToString(DtPresenciaEliminar2.Rows(K77).Item("fechainicio")), 1, 10)
                            Dim horaentrada0 = Trim(Convert.ToString(DtPresenciaEliminar2.Rows(K77).Item("horaentrada")))
                            Dim horasalida0 = Trim(Convert.ToString(DtPresenciaEliminar2.Rows(K77).Item("horasalida")))

                            'Comprobar que no este añadiendo entre las horas de otra presencia
                            Dim AñadirPresenciaSql0 As New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horaini))) 
            BETWEEN (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaentrada) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horasalida) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horafin) )) 
            BETWEEN (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaentrada) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horasalida) )))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fecha AND IDTRABAJADOR = @idtrabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                            ' The clash query flags the new shift when its start plus one minute,
                            ' or its end minus one minute, lies inside the existing row's
                            ' interval. Example: existing 10:00–14:00 and new 14:00–18:00 give
                            ' 14:01 and 17:59, both outside, so back-to-back shifts pass; a new
                            ' 13:00–15:00 gives 13:01, inside, so it clashes. The new times come
                            ' from Reshoraini and Reshorafin, with an empty string sent when they
                            ' are Nothing.
                            AñadirPresenciaSql0.Parameters.AddWithValue("@fecha", USUARIOTXT)
                            AñadirPresenciaSql0.Parameters.AddWithValue("@horaini", If(Reshoraini, ""))
                            AñadirPresenciaSql0.Parameters.AddWithValue("@horafin", If(Reshorafin, ""))
                            AñadirPresenciaSql0.Parameters.AddWithValue("@fechainicio", FechaInicioPresencia000)
                            AñadirPresenciaSql0.Parameters.AddWithValue("@horaentrada", horaentrada0)
                            AñadirPresenciaSql0.Parameters.AddWithValue("@fechafin", FechaFinPresencia000)
                            AñadirPresenciaSql0.Parameters.AddWithValue("@horasalida", horasalida0)
                            AñadirPresenciaSql0.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPE)
                            Dim AdAñadirPresenciaSql0 As New SqlDataAdapter(AñadirPresenciaSql0)
                            Dim DtAñadirPresenciaSql0 As New DataTable
                            Try
                                AdAñadirPresenciaSql0.Fill(DtAñadirPresenciaSql0)
                            Catch ex As Exception
                                MsgBox("Error al verificar solapamientos")
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                            Dim RccntAñadir0 As Integer = 0
                            RccntAñadir0 = DtAñadirPresenciaSql0.Rows.Count
                            ' Any clash ends the whole handler unless VarAcceso is "10". Daily
                            ' rows inserted in earlier iterations stay, and the contract tables
                            ' are already updated.
                            If RccntAñadir0 > 0 And VarAcceso <> "10" Then

                                ' The NONONORES dialog opens modally first, and the cancel message
                                ' shows after it closes.
                                NONONORES.ShowDialog()
                                Me.Cursor = Cursors.Default
                                MsgBox("Operación cancelada")
                                Exit Sub
                            End If
                        Next
                        'SI ESTA VACIO DA ERROR AL ASIGNAR UNA VARIABLE A NUMERO
                        Dim sql0 As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                        Dim ad0 As New SqlDataAdapter(sql0)
                        Dim dt0 As New DataTable
                        Try
                            ad0.Fill(dt0)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' The new ID is the current maximum plus one. It is read again on every
                        ' day, so consecutive inserts get consecutive numbers.
                        Dim Numerodt As Integer = Convert.ToString(dt0.Rows(0).Item("ID"))
                        Numerodt = Numerodt + 1

                        ' Each daily row starts and ends on the same day. It takes the petition's
                        ' first shift times for both shifts and stores HorasDia in both horas and
                        ' horas2.
                        Dim sql22 As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO, HORAENTRADA2, 
                HORASALIDA2,horas2,LETRACONTRATO,DNI, IDDPTO, PROYECTO,
                SERVICIOOETT,HABITAOHORAS,linea,contraserv,zona,version,zona2,CONTRATO) 
                VALUES(@id,@fecha,@fecha,@recepcion,@horaentrada,
                @horasalida,@recibidopor,
                @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
                @pedidopor,@observaciones,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
                @param1,@empresa,@centro,@horascontrato,@departamento,@idtrabajador
                ,@trabajador,@cpd,@nexo,@horaentrada,
                @horasalida, @param1, @letracontrato,@dni,@iddpto,@proyecto,@servicioett,
                @habitaohoras,@linea,@contraserv,@zona,@version,
                @zona2,@contrato )", ConexionPrivavia)
                        ' The adapter is built before the parameters are added, which works
                        ' because Fill reads the command's parameters only when it runs.
                        Dim ad22 As New SqlDataAdapter(sql22)
                        Dim dt22 As New DataTable
                        sql22.Parameters.AddWithValue("@param1", HorasDia)
                        sql22.Parameters.AddWithValue("@id", Numerodt)
                        sql22.Parameters.AddWithValue("@fecha", USUARIOTXT)
                        ' FECHARECEPCION is the client's current date and time as text.
                        sql22.Parameters.AddWithValue("@recepcion", CStr(System.DateTime.Now))
                        sql22.Parameters.AddWithValue("@horaentrada", horaentrada)
                        sql22.Parameters.AddWithValue("@horasalida", horasalida)
                        ' RECIBIDOPOR comes from NOMBREACCESO, trimmed.
                        sql22.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                        sql22.Parameters.AddWithValue("@idcliente", CLIVPE)
                        sql22.Parameters.AddWithValue("@idsubcliente", CLI2VPE)
                        sql22.Parameters.AddWithValue("@idcategoria", CATVPE)
                        sql22.Parameters.AddWithValue("@cliente", Trim(CLIEVPE))
                        sql22.Parameters.AddWithValue("@subcliente", Trim(CLIE2))
                        sql22.Parameters.AddWithValue("@categoria", Trim(CATE))
                        sql22.Parameters.AddWithValue("@salon", Trim(NOVOSALON))
                        sql22.Parameters.AddWithValue("@grupo", Trim(NOVOEVENTO))
                        sql22.Parameters.AddWithValue("@pedidopor", Trim(PedidoPor))
                        sql22.Parameters.AddWithValue("@observaciones", Trim(Observa))
                        sql22.Parameters.AddWithValue("@idpadre", ResIDPadre)
                        sql22.Parameters.AddWithValue("@empresa", valorEmpresaVPE)
                        sql22.Parameters.AddWithValue("@centro", valorCentroVPE)
                        sql22.Parameters.AddWithValue("@horascontrato", HorasContrato)
                        sql22.Parameters.AddWithValue("@departamento", Trim(departamento))
                        sql22.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPE)
                        sql22.Parameters.AddWithValue("@trabajador", Trim(ResTrabajadorVPE))
                        sql22.Parameters.AddWithValue("@cpd", cpd)
                        sql22.Parameters.AddWithValue("@nexo", NEXOVPE)
                        sql22.Parameters.AddWithValue("@letracontrato", LetraContrato)
                        sql22.Parameters.AddWithValue("@dni", DNI)
                        sql22.Parameters.AddWithValue("@iddpto", VarIDDPTO)
                        sql22.Parameters.AddWithValue("@proyecto", Trim(VarProyecto))
                        sql22.Parameters.AddWithValue("@servicioett", VarServicioOEtt)
                        sql22.Parameters.AddWithValue("@habitaohoras", VarHabitaoHoras)
                        sql22.Parameters.AddWithValue("@linea", VarLinea)
                        sql22.Parameters.AddWithValue("@contraserv", VarContraServ)
                        sql22.Parameters.AddWithValue("@zona", Trim(VarZona))
                        sql22.Parameters.AddWithValue("@version", Trim(VERSIONsgt))
                        sql22.Parameters.AddWithValue("@zona2", Trim(Varzonafax))
                        ' CONTRATO gets the petition's contract, the same value the reduction
                        ' branch matches when it cancels daily rows.
                        sql22.Parameters.AddWithValue("@contrato", Trim(ContratoPeticion))
                        Try
                            ' A failed insert stops the loop with the earlier days kept and this
                            ' day neither inserted nor advanced.
                            ad22.Fill(dt22)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor" + Chr(10) + ex.Message, MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        Dim MyDate As DateTime = DateTime.Parse(USUARIOTXT)
                        ' Advances to the next day as dd/MM/yyyy text, the same form used for
                        ' @fecha in the queries above.
                        USUARIOTXT = MyDate.AddDays(1).ToString("dd/MM/yyyy")
                    Next
                End If
                ' The success text appears even when the user declined to create daily rows or
                ' skipped some days.
                Me.Cursor = Cursors.Default
                MsgBox("Contrato modificado y presencias creadas")
        Else
            ' Reduction branch: the new end date is earlier than the current one.
                Me.Cursor = Cursors.WaitCursor
                ' The reduction branch reads the petition the same way; an empty result makes the
                ' Rows(0) reads below throw.
                Dim sql3 As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT, linea,contraserv,zona,zona2,contrato,parcialidad
             from  Restauracion where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                sql3.Parameters.AddWithValue("@id", id)
                Dim ad3 As New SqlDataAdapter(sql3)
                Dim dt3 As New DataTable
                Try
                    ad3.Fill(dt3)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ResIDPadre = Convert.ToString(dt3.Rows(0).Item("IDPADRE"))
                CLIVPE = Convert.ToString(dt3.Rows(0).Item("IDCLIENTE"))
                CLI2VPE = Convert.ToString(dt3.Rows(0).Item("IDSUBCLIENTE"))
                CATVPE = Convert.ToString(dt3.Rows(0).Item("IDCATEGORIA"))
                CLIEVPE = Convert.ToString(dt3.Rows(0).Item("CLIENTE"))
                CLIE2 = Convert.ToString(dt3.Rows(0).Item("SUBCLIENTE"))
                CATE = Convert.ToString(dt3.Rows(0).Item("CATEGORIA"))
                PedidoPor = Convert.ToString(dt3.Rows(0).Item("pedidopor"))
                Observa = Convert.ToString(dt3.Rows(0).Item("observaciones"))
                ResTipoContratoVPE = Convert.ToString(dt3.Rows(0).Item("TIPOCONTRATO"))
                valorEmpresaVPE = Convert.ToString(dt3.Rows(0).Item("EMPRESA"))
                valorCentroVPE = Convert.ToString(dt3.Rows(0).Item("CENTRO"))
                HorasContrato = Convert.ToString(dt3.Rows(0).Item("HORASCONTRATO"))
                ' The department goes into the class-level Dpto here, whereas the extension branch
                ' keeps it in a local.
                Dpto = Convert.ToString(dt3.Rows(0).Item("departamento"))
                ResTrabajadorTTIVPE = Convert.ToString(dt3.Rows(0).Item("IDTRABAJADOR"))
                ResTrabajadorVPE = Convert.ToString(dt3.Rows(0).Item("TRABAJADOR"))
                cpd = Convert.ToString(dt3.Rows(0).Item("CPD"))
                VarLinea = Convert.ToString(dt3.Rows(0).Item("linea"))
                VarContraServ = Convert.ToString(dt3.Rows(0).Item("contraserv"))
                NEXOVPE = Convert.ToString(dt3.Rows(0).Item("NEXO"))
                Dim horaentrada = Trim(Convert.ToString(dt3.Rows(0).Item("horaentrada")))
                Dim horasalida = Trim(Convert.ToString(dt3.Rows(0).Item("horasalida")))
                Dim LetraContrato = Convert.ToString(dt3.Rows(0).Item("LETRACONTRATO"))
                DNI = Convert.ToString(dt3.Rows(0).Item("DNI"))
                NOVOSALON = Convert.ToString(dt3.Rows(0).Item("SALON"))
                NOVOEVENTO = Convert.ToString(dt3.Rows(0).Item("grupo"))
                VarIDDPTO = Convert.ToString(dt3.Rows(0).Item("IDDPTO"))
                VarProyecto = Convert.ToString(dt3.Rows(0).Item("PROYECTO"))
                VarServicioOEtt = Convert.ToString(dt3.Rows(0).Item("SERVICIOOETT"))
                VarHabitaoHoras = Convert.ToString(dt3.Rows(0).Item("HABITAOHORAS"))
                Dim parcialidad = Convert.ToString(dt3.Rows(0).Item("parcialidad"))
                Dim ContratoPeticion = Convert.ToString(dt3.Rows(0).Item("contrato"))
                Dim cpd2 = Convert.ToString(dt3.Rows(0).Item("cpd"))

                If valorEmpresaVPE = "1" Then
                    VarZona = Convert.ToString(dt3.Rows(0).Item("zona"))
                    Varzonafax = Convert.ToString(dt3.Rows(0).Item("zona2"))
                Else
                    VarZona = ""
                    Varzonafax = ""
                End If

                Dim partedefelcha = ProrrogaADate
                Dim partedia1 = Mid(partedefelcha, 1, 2)
                Dim partemes1 = Mid(partedefelcha, 4, 2)
                Dim partedefelcha1 = Mid(partedefelcha, 7, 4)
                USUARIOTXT = ""
                USUARIOTXT = partedia1 + "/" + partemes1 + "/" + partedefelcha1
                ' DateTime.Parse needs the rebuilt day/month/year text to be read day-first, as in
                ' the extension loop.
                Dim MyDate2 As DateTime = DateTime.Parse(USUARIOTXT)
                ' The first day to cancel is the day after the new end date. With the old end on
                ' day 25 and the new end on day 10, DiasSemanal is 15 and the loop marks days 11
                ' through 25.
                USUARIOTXT = MyDate2.AddDays(1).ToString("dd/MM/yyyy")
                ' The petition row gets the earlier end date before any daily row is cancelled.
                Dim sql As New SqlCommand("update Restauracion set fechafin = @fechafin where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                sql.Parameters.AddWithValue("@fechafin", CStr(ProrrogaADate))
                sql.Parameters.AddWithValue("@id", id)
                Dim ad As New SqlDataAdapter(sql)
                Dim dt As New DataTable
                Try
                    ad.Fill(dt)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor actualizar la fecha fin del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim VarMensajeAgenda = "SOLICITUD DE REDUCCION DE CONTRATO EN NET4 (no hace falta en SG)" _
                    & Chr(10) & "El contrato: " & Trim(ContratoPeticion) & " de la empresa: " & valorEmpresaVPE & " y centro: " & valorCentroVPE & "
            " _
                    & Chr(10) & "Petición: " & Trim(id) & " " _
                   & Chr(10) & "Hay que cambiar la fecha fin a: " & ProrrogaADate
                Dim sqlAgenda3 As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (@idempleado,1,1,9,7, @observacion ,1,@fecha)", ConexionPrivavia)
                sqlAgenda3.Parameters.AddWithValue("@idempleado", IDEmpleado)
                sqlAgenda3.Parameters.AddWithValue("@observacion", VarMensajeAgenda)
                sqlAgenda3.Parameters.AddWithValue("@fecha", CStr(System.DateTime.Now))
                Dim AdAgenda3 As New SqlDataAdapter(sqlAgenda3)
                Dim DtAgenda3 As New DataTable
                Try
                    AdAgenda3.Fill(DtAgenda3)
                Catch ex As Exception
                    MsgBox("ERROR AL AÑADIR LA TAREA" + Chr(10) + ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Exit Sub
                End Try
                'Las borramos con un bucle
                For I7 = 1 To DiasSemanal
                    'Bucle DiasSemanal   
                    Dim sql0 As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                    Dim ad0 As New SqlDataAdapter(sql0)
                    Dim dt0 As New DataTable
                    Try
                        ad0.Fill(dt0)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Dim Numerodt As Integer = Convert.ToString(dt0.Rows(0).Item("ID"))
                    Numerodt = Numerodt + 1

                    ' Daily rows are marked 'C' rather than deleted. They match by contract
                    ' number, company and centre, not by worker. The queries in this handler that
                    ' filter out ESTADO 'C' no longer see them.
                    Dim sql4 As New SqlCommand("UPDATE RESTAURACION SET ESTADO = 'C' WHERE FECHAINICIO = @fecha AND CONTRATO = @contrato 
                    AND EMPRESA = @empresa
                    AND CENTRO = @centro AND TIPOCONTRATO = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                    ' @fecha advances one day per iteration, starting at the day after the new
                    ' end.
                    sql4.Parameters.AddWithValue("@fecha", USUARIOTXT)
                    sql4.Parameters.AddWithValue("@contrato", Trim(ContratoPeticion))
                    sql4.Parameters.AddWithValue("@empresa", valorEmpresaVPE)
                    sql4.Parameters.AddWithValue("@centro", valorCentroVPE)
                    Dim ad4 As New SqlDataAdapter(sql4)
                    Dim dt4 As New DataTable
                    Try
                        ' The update runs for every day even when that day has no daily row; zero
                        ' affected rows raises no error.
                        ad4.Fill(dt4)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor" + Chr(10) + ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' The modification id is the current maximum plus one, read again on every
                    ' day.
                    Dim sql6 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                    ' ISNULL makes an empty MODIFPETICIONES start at 0, so the first id written is
                    ' 1.
                    Dim ad6 As New SqlDataAdapter(sql6)
                    Dim dt6 As New DataTable
                    ' This read and the insert below sit outside any Try, so a database error here
                    ' leaves the handler as an exception.
                    ad6.Fill(dt6)
                    Dim Idmodificacion As Integer = Convert.ToString(dt6.Rows(0).Item("IDMODIFICACION"))
                    Idmodificacion = Idmodificacion + 1

                    ' One log row is written for every day in the range, even when the update
                    ' above matched no row.
                    Dim sql5 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,IDPADRE,MODIFICACION) 
                    VALUES(@idmodificacion,@idpeticion,@usuario,@fecha,
                    @idpadre,'CANCELACION PRESENCIA POR CAMBIO FECHA FIN CONTRATO')", ConexionPrivavia)
                    ' Idmodificacion is the maximum plus one read in this same iteration, so each
                    ' day's log row takes the next number.
                    sql5.Parameters.AddWithValue("@idmodificacion", Idmodificacion)
                    sql5.Parameters.AddWithValue("@idpeticion", id)
                    ' If(NOMBREACCESO, "") sends an empty string when the name is Nothing.
                    sql5.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                    sql5.Parameters.AddWithValue("@fecha", CStr(System.DateTime.Now))
                    ' The log row's IDPADRE is the petition's parent value read above.
                    sql5.Parameters.AddWithValue("@idpadre", ResIDPadre)
                    Dim ad5 As New SqlDataAdapter(sql5)
                    Dim dt5 As New DataTable
                    ad5.Fill(dt5)

                    Dim MyDate3 As DateTime = DateTime.Parse(USUARIOTXT)
                    USUARIOTXT = MyDate3.AddDays(1).ToString("dd/MM/yyyy")
                Next
                Me.Cursor = Cursors.Default
                ' The message is the same whether or not any daily row matched the cancellation.
                MsgBox("Contrato modificado y presencias eliminadas")
        End If
    End Sub
End Class
