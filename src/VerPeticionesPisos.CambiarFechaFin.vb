' Changes the end date of a single selected FIJO/DISCONTINUO contract row from the grid and brings
' the related database rows into line with it. Button3_Click checks the selection and a typed
' ddmmaaaa date, and refuses when a22red already holds a sent 'MB' row. After the user confirms,
' and only while the current end date is not yet past, it rewrites the planned end in contra,
' contraxref and cpd and deletes the contract's 'MB' rows. It then moves FECHAFIN on the
' Restauracion row and files an AGENDA2 task. An extension inserts one 'DIARIO DE CONTRATO' row
' per added day and a reduction sets ESTADO 'C' on the daily rows of each removed day, both
' logging to MODIFPETICIONES. Every command goes through ConexionPrivavia, and much state sits in
' variables not declared here, such as USUARIOTXT, DiasSemanal and VarAcceso.
Imports BelteLio.AsignacionVariables
Imports System.Data.SqlClient

Partial Public Class VerPeticionesPisos
    Inherits Form

    ''' <summary>
    ''' Runs the whole change in one pass: validation, two prompts, the NET4 table updates, then
    ''' either the extension or the reduction branch chosen by varsemana. The cursor switches to
    ''' WaitCursor only when the Restauracion work begins.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim TotalFilas, Texto2 As String

        Texto2 = ""
        TotalFilas = ""

        Dim vid As String
        vid = ""
        Dim vtrabajador As Object
        Dim vidpadre As Integer
        vidpadre = 0
        Dim FFin As Date
        Dim FInicio, FMenos1 As Object
        Dim TContrato As String
        Dim Empresa As Object
        Dim Centro As Object
        Dim FFinReal As Object
        Dim idtrabajador As Object
        Dim vcontrato As Object
        Dim cpdcpd As Object

        ' VarNumFilas counts the selected rows and VarTiposDeFilas counts those whose tipocontrato
        ' is not FIJO/DISCONTINUO. Both are checked after the loop, so only a selection of exactly
        ' one FIJO/DISCONTINUO row goes on.
        Dim VarNumFilas As Integer
        VarNumFilas = 0
        Dim VarTiposDeFilas As Integer
        VarTiposDeFilas = 0
        Dim errores As Integer
        errores = 0
        ' varsemana holds the direction of the change: 0 when the new end date is on or after the
        ' current one (extension), 1 when it is earlier (reduction).
        Dim varsemana As Integer
        varsemana = 0

        Dim event3 As DataGridViewRow
        ' The loop visits every selected row, but the checks after it reject anything other than a
        ' single row. Past those checks, the locals hold that one row's values.
        For Each event3 In Me.DataGridViewVerPetPis.SelectedRows

            VarNumFilas = VarNumFilas + 1
            ' vid is the request ID used later to re-read, update and log the row in Restauracion.
            vid = Trim(event3.Cells("ID").Value)
            vtrabajador = Trim(event3.Cells("TRABAJADOR").Value)
            vidpadre = Trim(event3.Cells("IDPADRE").Value)
            ' FFin is filled from fechainicio, not fechafin. The first ten characters are
            ' converted to a Date in the current culture, so the cutoff check below tests the
            ' contract's start date.
            FFin = Mid(Trim(event3.Cells("fechainicio").Value), 1, 10)
            FInicio = Mid(Trim(event3.Cells("fechainicio").Value), 1, 10)
            ' FFinReal keeps the current end date as the first ten characters of the cell text. It
            ' serves as the source of VarFecFinRest and as the @fechacom parameter, and it is the
            ' value compared with today before step 0.
            FFinReal = Mid(Trim(event3.Cells("fechafin").Value), 1, 10)
            ' Convert.ToString turns a DBNull cell into an empty string, so a missing tipocontrato
            ' counts as a non-FIJO/DISCONTINUO row.
            TContrato = Trim(Convert.ToString(event3.Cells("tipocontrato").Value))
            Empresa = Trim(event3.Cells("empresa").Value)
            ' A row without a contract number stops the handler at once, before the selection
            ' counts are even checked.
            If event3.Cells("contrato").Value IsNot DBNull.Value Then
                vcontrato = Trim(event3.Cells("contrato").Value)
            Else
                MsgBox("Tiene que tener contrato en net4, mejor elimina esta petición y hazla nueva con las fechas correctas")
                Exit Sub
            End If
            idtrabajador = Trim(event3.Cells("idtrabajador").Value)
            Centro = Trim(event3.Cells("centro").Value)

            FInicio = DateAdd("d", 1, FInicio)

            If Not Trim(TContrato) = "FIJO/DISCONTINUO" Then
                VarTiposDeFilas = VarTiposDeFilas + 1
            End If
        Next
        If VarNumFilas = 0 Then
            MsgBox("No hay nada seleccionado")
            Exit Sub
        End If
        If VarNumFilas > 1 Then
            MsgBox("Hay varias seleccionadas, selecciona solo un contrato")
            Exit Sub
        End If
        If VarTiposDeFilas > 0 Then
            MsgBox("selecciona solo contratos de un FIJO/DISCONTINUO y no presencias")
            Exit Sub
        End If
        ' FFin is compared with a date literal that Visual Basic converts in the current culture.
        ' Users whose VarAcceso is "10" skip this cutoff, as they also skip the not-before-today
        ' check and the overlap check further down.
        If FFin < "1/11/2022" And Not VarAcceso = "10" Then
            MsgBox("La fecha inicio del contrato tiene que ser superior al 1/11/2022")
            Exit Sub
        End If

        Dim cFechaFin As String
        ' InputBox returns an empty string on Cancel, so a cancelled prompt fails the length check
        ' below and ends with the same message.
        cFechaFin = InputBox("Introduce hasta que dia lo quieres ampliar el contrato en formato ddmmaaaa (ejm. 01012022)")

        Dim caractres As Integer
        caractres = cFechaFin.Length

        ' Only the length is checked here. Below, characters 1-2, 3-4 and 5-8 are joined with
        ' slashes and converted to a Date in the current culture; eight characters that do not
        ' form a valid day/month/year are rejected there.
        If Not caractres = "8" Then
            MsgBox("La fecha no es correcta")
            Exit Sub
        End If
        Dim cFechaFin2 As Date
        If Not Date.TryParse(Mid(cFechaFin, 1, 2) & "/" & Mid(cFechaFin, 3, 2) & "/" & Mid(cFechaFin, 5, 4), cFechaFin2) Then
            MsgBox("La fecha no es correcta")
            Exit Sub
        End If
        ' Mid(Now(), 1, 10) keeps the first ten characters of the current date-time text, which
        ' under a dd/MM/yyyy culture is today's date without the time. Today itself therefore
        ' passes.
        If cFechaFin2 < Mid(Now(), 1, 10) And Not VarAcceso = "10" Then
            MsgBox("la fecha de inicio de la amplición no puede ser menor de hoy")
            Exit Sub
        End If

        Dim VarFecIniRest As Date
        ' VarFecIniRest holds the requested new end date and VarFecFinRest the current end date
        ' taken from the grid's fechafin.
        VarFecIniRest = Mid(cFechaFin2, 1, 10)
        Dim VarFecFinRest As Date
        VarFecFinRest = Mid(FFinReal, 1, 10)

        ' With a current end on day 10 and a new end on day 14 of one month, the Else branch sets
        ' varsemana 0 and DiasSemanal 4. Swapping the two dates gives varsemana 1 and again 4.
        ' Equal dates give varsemana 0 and DiasSemanal 0, so the end date is still rewritten but
        ' no per-day loop runs.
        If VarFecIniRest < VarFecFinRest Then
            varsemana = 1 'sea que la fecha final es anterior a la inicial
            ' DiasSemanal is never negative and sets how many times the per-day loop of the chosen
            ' branch runs.
            DiasSemanal = DateDiff("d", VarFecIniRest, VarFecFinRest)
        Else
            varsemana = 0 'quiere decir que la fecha inicio es mas grande que la final
            DiasSemanal = DateDiff("d", VarFecFinRest, VarFecIniRest)
        End If

        ' USUARIOTXT starts as the first day after the current end date, in dd/MM/yyyy form.
        USUARIOTXT = VarFecFinRest.AddDays(1).ToString("dd/MM/yyyy")

        ' Looks for a sent ('S') 'MB' row in a22red for this empresa and centro. The row must
        ' match either the contract number or the pair of current end date and worker id. Any hit
        ' blocks the change, and this check must come before step 0, which deletes the contract's
        ' 'MB' rows.
        Dim SelRED As New SqlCommand("select * from no3001.dbo.a22red 
                    where (arcontrato = @contrato or ( arfechacom = @fechacom and arproductor = @productor)) 
                    and arempresa = @empresa  and arcentro = @centro and araccion = 'MB' 
                    and arenviado = 'S'", ConexionPrivavia)
        SelRED.Parameters.AddWithValue("@contrato", vcontrato)
        SelRED.Parameters.AddWithValue("@fechacom", FFinReal)
        SelRED.Parameters.AddWithValue("@productor", idtrabajador)
        SelRED.Parameters.AddWithValue("@empresa", Empresa)
        SelRED.Parameters.AddWithValue("@centro", Centro)
        Dim AdaRED As New SqlDataAdapter(SelRED)
        Dim sdRED As New DataTable


        Try
            ' Every command in this handler, reads and writes alike, runs through
            ' SqlDataAdapter.Fill. For UPDATE, INSERT and DELETE statements the DataTable stays
            ' empty and only the side effect matters.
            AdaRED.Fill(sdRED)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar el envio del AFI", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        If sdRED.Rows.Count > 0 Then
            MsgBox("No se puede ampliar, ya se ha enviado el AFI", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Nothing has been written to the database yet, so answering No leaves every table
        ' untouched.
        Dim PreguntaFechaFin = MsgBox("¿quieres actualizar la fecha fin del contrato de: " & vtrabajador & " a la fecha: " & cFechaFin2 & If(varsemana = 0, " y crear las presencias?", " y borrar las presencias si las hubiera?"), MsgBoxStyle.YesNo, "¿Cambiamos la fecha fin?")
        If PreguntaFechaFin = vbNo Then
            MsgBox("Operacion cancelada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'Paso 0
        If CDate(FFinReal) >= CDate(Mid(Now(), 1, 10)) Then
            ' Reads the NET4 contract row by contract, empresa and centro. Only ctcpd is used, to
            ' find the matching cpd row.
            Dim SelcCT2 As New SqlCommand("select ctfechafinreal,ctfechafinprev,ctcpd
             from no3001.dbo.contra where ctcontrato = @contrato and ctempresa = @empresa  and ctcentro = @centro",
                                          ConexionPrivavia)
            SelcCT2.Parameters.AddWithValue("@contrato", vcontrato)
            SelcCT2.Parameters.AddWithValue("@empresa", Empresa)
            SelcCT2.Parameters.AddWithValue("@centro", Centro)
            Dim AdaCT2 As New SqlDataAdapter(SelcCT2)
            Dim sdCT2 As New DataTable
            Try
                AdaCT2.Fill(sdCT2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim VARCTCPD As Object
            If sdCT2.Rows.Count = 0 Then
                MsgBox("No se ha podido encontrar el contrato en NET4 para modificar la fecha fin", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf sdCT2.Rows.Count > 0 Then
                ' Only the first row's ctcpd is taken; it keys the cpd update below.
                VARCTCPD = Convert.ToString(sdCT2.Rows(0)("ctcpd"))

                ' Sets ctfechafinprev to the new date and clears ctfechafinreal and ctcausabaja,
                ' for every contra row matching contract, empresa and centro.
                Dim SelCT As New SqlCommand("update no3001.dbo.contra set ctfechafinprev = @fechafinprev, ctfechafinreal = null, ctcausabaja = null
                where ctcontrato = @contrato and ctempresa = @empresa  and ctcentro = @centro", ConexionPrivavia)
                ' The date is sent as text made by CStr in the client's culture, so SQL Server
                ' converts it under its own language settings when storing it.
                SelCT.Parameters.AddWithValue("@fechafinprev", CStr(cFechaFin2))
                SelCT.Parameters.AddWithValue("@contrato", vcontrato)
                SelCT.Parameters.AddWithValue("@empresa", Empresa)
                SelCT.Parameters.AddWithValue("@centro", Centro)
                Dim AdaCT As New SqlDataAdapter(SelCT)
                Dim sdCT As New DataTable
                ' Each statement in step 0 commits on its own, outside any transaction. A failure
                ' at a later step leaves the earlier updates in place.
                Try
                    AdaCT.Fill(sdCT)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el contrato ct", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim SelCX2 As New SqlCommand("select *
                from no3001.dbo.contraxref where cxcontrato = @contrato and cxempresa = @empresa  and cxcentrocontrato = @centro
                ", ConexionPrivavia)
                SelCX2.Parameters.AddWithValue("@contrato", vcontrato)
                SelCX2.Parameters.AddWithValue("@empresa", Empresa)
                SelCX2.Parameters.AddWithValue("@centro", Centro)
                Dim AdaCX2 As New SqlDataAdapter(SelCX2)
                Dim sdCX2 As New DataTable
                Try
                    AdaCX2.Fill(sdCX2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' contraxref is updated only when it has rows for this contract. Those rows get
                ' the same new planned end, with cleared real end and cause, as contra.
                If sdCX2.Rows.Count > 0 Then
                    'Hay que modificar tambien el contraxref
                    Dim SelCX As New SqlCommand("update no3001.dbo.contraxref set cxfechafinprev = @fechafinprev, cxfechafinreal = null, cxcausabaja = null
                    where cxcontrato = @contrato and cxempresa = @empresa  and cxcentrocontrato = @centro", ConexionPrivavia)
                    SelCX.Parameters.AddWithValue("@fechafinprev", CStr(cFechaFin2))
                    SelCX.Parameters.AddWithValue("@contrato", vcontrato)
                    SelCX.Parameters.AddWithValue("@empresa", Empresa)
                    SelCX.Parameters.AddWithValue("@centro", Centro)
                    Dim AdaCX As New SqlDataAdapter(SelCX)
                    Dim sdCX As New DataTable
                    Try
                        AdaCX.Fill(sdCX)
                    Catch ex As Exception
                        MsgBox("No se ha podido actualizar el contrato cx", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If

                ' The cpd row found through ctcpd gets the same new planned end and a cleared
                ' cpdfechafinreal. Here only those two columns change.
                Dim SelCCD As New SqlCommand("update no3001.dbo.cpd set cpdfechafinprev = @fechafinprev, cpdfechafinreal = null
                    where cpdcodigo = @cpdcodigo and cpdempresa = @empresa  and cpdcentro = @centro", ConexionPrivavia)
                SelCCD.Parameters.AddWithValue("@fechafinprev", CStr(cFechaFin2))
                SelCCD.Parameters.AddWithValue("@cpdcodigo", VARCTCPD)
                SelCCD.Parameters.AddWithValue("@empresa", Empresa)
                SelCCD.Parameters.AddWithValue("@centro", Centro)
                Dim AdaCCD As New SqlDataAdapter(SelCCD)
                Dim sdCCD As New DataTable
                Try
                    AdaCCD.Fill(sdCCD)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el cpd", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Removes this contract's 'MB' rows from a22red. Any such row marked arenviado 'S'
                ' would already have stopped the handler at the earlier check, so this delete
                ' reaches only rows not marked 'S'.
                Dim SelRED2 As New SqlCommand("delete from no3001.dbo.a22red 
                    where arcontrato = @contrato and arempresa = @empresa  and arcentro = @centro and araccion = 'MB'", ConexionPrivavia)
                SelRED2.Parameters.AddWithValue("@contrato", vcontrato)
                SelRED2.Parameters.AddWithValue("@empresa", Empresa)
                SelRED2.Parameters.AddWithValue("@centro", Centro)
                Dim AdaRED2 As New SqlDataAdapter(SelRED2)
                Dim sdRED2 As New DataTable
                Try
                    AdaRED2.Fill(sdRED2)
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
        'Hasta aqui arregla el problema del contrato acabado en net4

        If varsemana = 0 Then

            ' In the extension branch, the contract row is re-read, its FECHAFIN moved forward, a
            ' task filed, and one daily row inserted for each added day.
            Me.Cursor = Cursors.WaitCursor

            ' Reads the selected row again by ID, skipping rows whose ESTADO is 'F' or 'C'. Its
            ' columns become the template copied into every new daily row.
            Dim SelRED3 As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT, linea,contraserv,zona,zona2,contrato,parcialidad
             from  Restauracion where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            SelRED3.Parameters.AddWithValue("@id", vid)
            Dim AdaRED3 As New SqlDataAdapter(SelRED3)
            Dim sdRED3 As New DataTable


            Try
                AdaRED3.Fill(sdRED3)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' These assignments go to variables not declared in this method, so the values stay
            ' set after the handler returns.
            ResIDPadrePP = Convert.ToString(sdRED3.Rows(0)("IDPADRE"))
            CLIVPP = Convert.ToString(sdRED3.Rows(0)("IDCLIENTE"))
            CLI2VPP = Convert.ToString(sdRED3.Rows(0)("IDSUBCLIENTE"))
            CAT = Convert.ToString(sdRED3.Rows(0)("IDCATEGORIA"))
            CliE = Convert.ToString(sdRED3.Rows(0)("CLIENTE"))
            CLIE2 = Convert.ToString(sdRED3.Rows(0)("SUBCLIENTE"))
            CATE = Convert.ToString(sdRED3.Rows(0)("CATEGORIA"))
            PedidoPor = Convert.ToString(sdRED3.Rows(0)("pedidopor"))
            Observa = Convert.ToString(sdRED3.Rows(0)("observaciones"))
            ResTipoContratoVPP = Convert.ToString(sdRED3.Rows(0)("TIPOCONTRATO"))
            valorEmpresaVPP = Convert.ToString(sdRED3.Rows(0)("EMPRESA"))
            valorCentroVPP = Convert.ToString(sdRED3.Rows(0)("CENTRO"))
            HorasContrato = Convert.ToString(sdRED3.Rows(0)("HORASCONTRATO"))
            Dim Dpto As String
            Dpto = Convert.ToString(sdRED3.Rows(0)("departamento"))
            ResTrabajadorTTIVPP = Convert.ToString(sdRED3.Rows(0)("IDTRABAJADOR"))
            ResTrabajadorVPP = Convert.ToString(sdRED3.Rows(0)("TRABAJADOR"))
            cpd = Convert.ToString(sdRED3.Rows(0)("CPD"))
            VarLinea = Convert.ToString(sdRED3.Rows(0)("linea"))
            VarContraServ = Convert.ToString(sdRED3.Rows(0)("contraserv"))
            NEXOVPP = Convert.ToString(sdRED3.Rows(0)("NEXO"))
            Dim FInicioVPP As Date
            ' FInicioVPP is the new end date; its day, month and year pieces build USUARIOTXT2
            ' below.
            FInicioVPP = cFechaFin2
            Dim FEntraVPP As String = Trim(Convert.ToString(sdRED3.Rows(0)("horaentrada")))
            Dim FSalidaVPP As String = Trim(Convert.ToString(sdRED3.Rows(0)("horasalida")))
            Dim LETRACONTRATO As String
            LETRACONTRATO = Convert.ToString(sdRED3.Rows(0)("LETRACONTRATO"))
            DNI = Convert.ToString(sdRED3.Rows(0)("DNI"))
            NOVOSALON = Convert.ToString(sdRED3.Rows(0)("SALON"))
            NOVOEVENTO = Convert.ToString(sdRED3.Rows(0)("grupo"))
            VarIDDPTO = Convert.ToString(sdRED3.Rows(0)("IDDPTO"))
            VarProyecto = Convert.ToString(sdRED3.Rows(0)("PROYECTO"))
            VarServicioOEtt = Convert.ToString(sdRED3.Rows(0)("SERVICIOOETT"))
            VarHabitaoHoras = Convert.ToString(sdRED3.Rows(0)("HABITAOHORAS"))
            Dim parcialidadVPP As String
            parcialidadVPP = Convert.ToString(sdRED3.Rows(0)("parcialidad"))
            Dim contratoVPP As String
            contratoVPP = Convert.ToString(sdRED3.Rows(0)("contrato"))
            Dim cpdVPP As String
            cpdVPP = Convert.ToString(sdRED3.Rows(0)("cpd"))

            ' Zone values are copied only for empresa "1". Any other company gets empty strings in
            ' zona and zona2 of the new rows.
            If valorEmpresaVPP = "1" Then
                VarZona = Convert.ToString(sdRED3.Rows(0)("zona"))
                Varzonafax = Convert.ToString(sdRED3.Rows(0)("zona2"))
            Else
                VarZona = ""
                Varzonafax = ""
            End If

            Dim diavpp As String
            Dim mesvpp As String
            Dim añovpp As String
            ' Mid on a Date works on its text in the current culture, so positions 1-2, 4-5 and
            ' 7-10 are day, month and year only under a dd/MM/yyyy format.
            diavpp = Mid(FInicioVPP, 1, 2)
            mesvpp = Mid(FInicioVPP, 4, 2)
            añovpp = Mid(FInicioVPP, 7, 4)
            USUARIOTXT2 = ""
            Dim fname2d As Integer
            fname2d = añovpp + mesvpp + diavpp
            USUARIOTXT2 = diavpp & "/" & mesvpp & "/" & añovpp


            Dim DIA As String
            Dim MES As String
            Dim AÑO As String
            DIA = Mid(USUARIOTXT, 1, 2)
            MES = Mid(USUARIOTXT, 4, 2)
            AÑO = Mid(USUARIOTXT, 7, 4)
            USUARIOTXT = ""
            USUARIOTXT = DIA & "/" & MES & "/" & AÑO


            ' Moves FECHAFIN on the selected row to the new end date. The same ESTADO guard keeps
            ' 'F' and 'C' rows unchanged.
            Dim SelRED4 As New SqlCommand("update Restauracion set fechafin = @fechafin where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            SelRED4.Parameters.AddWithValue("@fechafin", CStr(cFechaFin2))
            SelRED4.Parameters.AddWithValue("@id", vid)
            Dim AdaRED4 As New SqlDataAdapter(SelRED4)
            Dim sdRED4 As New DataTable
            Try
                AdaRED4.Fill(sdRED4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor actualizar la fecha fin del contrato", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            'nueva anotacion de texto para que sepan que la he tenido que modificar la petición
            Dim TextoAgenda As Object
            ' The task text names the contract, empresa, centro, request ID and new end date, so
            ' the change can also be made in NET4 by hand.
            TextoAgenda = "SOLICITUD DE AMPLIACIÓN DE CONTRATO EN NET4 (no hace falta en SG)" & vbLf & "El contrato: " & Trim(contratoVPP) & " de la empresa: " & valorEmpresaVPP & " y centro: " & valorCentroVPP & "
                " & vbLf & "Petición: " & Trim(vid) & " " & vbLf & "Hay que cambiar la fecha fin a: " & cFechaFin2

            ' Files an AGENDA2 task under the current IDEmpleado. A failure here closes
            ' ConexionPrivavia before leaving, after the Restauracion end date has already
            ' changed.
            Dim SelREDAGEN3 As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (@idempleado,1,1,9,7, @observacion ,1,@fecha)",
                                               ConexionPrivavia)
            SelREDAGEN3.Parameters.AddWithValue("@idempleado", IDEmpleado)
            SelREDAGEN3.Parameters.AddWithValue("@observacion", TextoAgenda)
            SelREDAGEN3.Parameters.AddWithValue("@fecha", CStr(Now))
            Dim AdaREDAGEN3 As New SqlDataAdapter(SelREDAGEN3)
            Dim sdREDAGEN3 As New DataTable
            Try
                AdaREDAGEN3.Fill(sdREDAGEN3)
            Catch ex As Exception
                MsgBox("ERROR AL AÑADIR LA TAREA" & vbLf & ex.Message,
                       MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try

            'Creacion de las presencias'''
            USUARIOTXT = VarFecFinRest.AddDays(1).ToString("dd/MM/yyyy")

            ' Runs once per added day, with USUARIOTXT holding that day. For an old end on day 10
            ' and a new end on day 14, DiasSemanal is 4 and days 11, 12, 13 and 14 are handled.
            ' The day advances at label A2 on every path that stays in the handler.
            For I As Integer = 1 To DiasSemanal
                '** Monto el SELECT para ver si lleva gente
                Dim selecdiario2 As New SqlCommand _
                        ("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador 
                                        AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fecha))
                                        group by idtrabajador, FECHAINICIO,cliente",
                         ConexionPrivavia)
                ' Sums the hours of the worker's daily rows on this day in this empresa, grouped
                ' per client. Rows in state 'C', 'F' or 'P' are left out.
                selecdiario2.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPP)
                selecdiario2.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                selecdiario2.Parameters.AddWithValue("@fecha", USUARIOTXT)
                Dim adaptadordiario2 As New SqlDataAdapter(selecdiario2)
                Dim sdadiario2 As New DataTable
                Try
                    adaptadordiario2.Fill(sdadiario2)
                Catch ex As Exception
                    MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Only the first group's client and hours are shown. Answering No jumps to A2, so
                ' this day gets no new row and the loop moves on to the next day.
                If sdadiario2.Rows.Count > 0 Then
                    Dim totalhoras As Double
                    totalhoras = Convert.ToDouble(sdadiario2.Rows(0)("totalhoras"))
                    Dim respuesta7 = MsgBox("EL TRABAJADOR " & ResTrabajadorVPP & " YA TIENE UNA PETICION ASIGNADA EL DIA " & USUARIOTXT & " EN " & Trim(Convert.ToString(sdadiario2.Rows(0)("CLIENTE"))) & " CON " & totalhoras & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                    If respuesta7 = vbNo Then GoTo A2
                End If

                'Una vez que ya tengo el parte de contrato busco si tiene presencias ese dia que tenia el contrato asignado

                Dim SelREDFECHAS As New SqlCommand("SELECT fechainicio FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') and NEXO = @nexo
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                ' Fetches the worker's other rows with the same NEXO in this empresa and centro,
                ' excluding daily rows and 'PRESENCIA SIN'. Only the first row's fechainicio is
                ' read.
                SelREDFECHAS.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                SelREDFECHAS.Parameters.AddWithValue("@centro", valorCentroVPP)
                SelREDFECHAS.Parameters.AddWithValue("@nexo", NEXOVPP)
                SelREDFECHAS.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPP)
                Dim AdaREDFECHAS As New SqlDataAdapter(SelREDFECHAS)
                Dim sdREDFECHAS As New DataTable
                Try
                    AdaREDFECHAS.Fill(sdREDFECHAS)
                Catch ex As Exception
                    MsgBox("Error al buscar el contrato")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim FECHASREST1 As String
                FECHASREST1 = Mid(Convert.ToString(sdREDFECHAS.Rows(0)("fechainicio")), 1, 10)

                Dim SelREDFECHAS2 As New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fecha and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                ' Gets the worker's active daily rows already on this day in this empresa and
                ' centro. Each one is tested for a time clash below.
                SelREDFECHAS2.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                SelREDFECHAS2.Parameters.AddWithValue("@centro", valorCentroVPP)
                SelREDFECHAS2.Parameters.AddWithValue("@fecha", USUARIOTXT)
                SelREDFECHAS2.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPP)
                Dim AdaREDFECHAS2 As New SqlDataAdapter(SelREDFECHAS2)
                Dim sdREDFECHAS2 As New DataTable
                Try
                    AdaREDFECHAS2.Fill(sdREDFECHAS2)
                Catch ex As Exception
                    MsgBox("Error al ver las presencias del dia")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim Reg3 As Integer
                Reg3 = sdREDFECHAS2.Rows.Count
                'Una vez que tengo estas presencias veo si me he solapado
                For i3 As Integer = 0 To Reg3 - 1
                    Dim FECHASREST_FIN As String = Mid(Convert.ToString(sdREDFECHAS2.Rows(i3)("FECHAFIN")), 1, 10)
                    Dim FECHASREST_INI As String = Mid(Convert.ToString(sdREDFECHAS2.Rows(i3)("fechainicio")), 1, 10)
                    Dim horaentra As String = Trim(Convert.ToString(sdREDFECHAS2.Rows(i3)("horaentrada")))
                    Dim horasal As String = Trim(Convert.ToString(sdREDFECHAS2.Rows(i3)("horasalida")))
                    ' A clash is a daily row on this day whose span, from fechainicio plus
                    ' horaentra to fechafin plus horasal, contains the new start plus one minute
                    ' or the new end minus one minute. Against an existing 08:00-12:00 row, a
                    ' start at 12:00 tests 12:01 and an end at 08:00 tests 07:59, so touching
                    ' shifts pass.
                    Dim SolREST As New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @dia) + CONVERT(DATETIME, @horaini))) 
            BETWEEN (CONVERT(DATETIME, @fechaini) + CONVERT(DATETIME, @horaentra) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horasal) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @dia) + CONVERT(DATETIME, @horafin) )) 
            BETWEEN (CONVERT(DATETIME, @fechaini) + CONVERT(DATETIME, @horaentra) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horasal) )))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @dia AND IDTRABAJADOR = @idtrabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)",
                                    ConexionPrivavia)
                    SolREST.Parameters.AddWithValue("@dia", USUARIOTXT)
                    ' Reshoraini and Reshorafin are not set in this method; when either is
                    ' Nothing, an empty string is sent instead.
                    SolREST.Parameters.AddWithValue("@horaini", If(Reshoraini, ""))
                    SolREST.Parameters.AddWithValue("@horafin", If(Reshorafin, ""))
                    SolREST.Parameters.AddWithValue("@fechaini", FECHASREST_INI)
                    SolREST.Parameters.AddWithValue("@fechafin", FECHASREST_FIN)
                    SolREST.Parameters.AddWithValue("@horaentra", horaentra)
                    SolREST.Parameters.AddWithValue("@horasal", horasal)
                    SolREST.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPP)
                    Dim ADAREST As New SqlDataAdapter(SolREST)
                    Dim SDAREST As New DataTable
                    Dim REGISTROSAREST As Integer
                    Try
                        ADAREST.Fill(SDAREST)
                    Catch ex As Exception
                        MsgBox("Error al verificar solapamientos")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    REGISTROSAREST = SDAREST.Rows.Count

                    ' Any clash stops the whole operation after showing NONONORES, except for
                    ' VarAcceso "10". Rows inserted for earlier days and all earlier updates stay
                    ' in place.
                    If REGISTROSAREST > 0 And Not VarAcceso = "10" Then
                        NONONORES.ShowDialog()
                        Me.Cursor = Cursors.Default
                        MsgBox("Operación cancelada")
                        Exit Sub
                    End If
                Next

                Dim scommand As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)

                Dim sadapter As New SqlDataAdapter(scommand)

                Dim dtINNER As New DataTable
                Try
                    sadapter.Fill(dtINNER)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The new ID is one past the current maximum. It is read again on every day
                ' because the previous pass may have inserted a row.
                Dim MAXIMOID As Integer
                MAXIMOID = Convert.ToString(dtINNER.Rows(0)("ID"))
                MAXIMOID = MAXIMOID + 1
                'PASO AHORA A AÑADIR EL PARTE DE CONTRATO
                Dim AñadeRegINICIOFIN As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO, HORAENTRADA2, 
                HORASALIDA2,horas2,LETRACONTRATO,DNI, IDDPTO, PROYECTO,
                SERVICIOOETT,HABITAOHORAS,linea,contraserv,zona,version,zona2,CONTRATO) 
                VALUES(@id,@fecha,@fecha,@fecharecepcion,@horaentrada,
                @horasalida,@recibidopor,
                @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
                @pedidopor,@observaciones,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
                @param1,@empresa,@centro,@horascontrato,@departamento,@idtrabajador
                ,@trabajador,@cpd,@nexo,@horaentrada,
                @horasalida, @param1, @letracontrato,@dni,@iddpto,@proyecto,@servicioett,
                @habitaohoras,@linea,@contraserv,@zona,@version,
                @zona2,@contrato )",
                                                         ConexionPrivavia)
                ' The new row covers just this day (FECHAINICIO and FECHAFIN are both @fecha) and
                ' is typed 'DIARIO DE CONTRATO' with the fixed flags 'S','S','N','S'. The rest is
                ' copied from the contract row, and HORAENTRADA2 and HORASALIDA2 repeat the first
                ' entry and exit times.
                AñadeRegINICIOFIN.Parameters.AddWithValue("@id", CStr(MAXIMOID))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@fecha", USUARIOTXT)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@fecharecepcion", CStr(Now))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@horaentrada", FEntraVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@horasalida", FSalidaVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@idcliente", CLIVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@idsubcliente", CLI2VPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@idcategoria", CAT)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@cliente", Trim(CliE))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@subcliente", Trim(CLIE2))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@categoria", Trim(CATE))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@salon", Trim(NOVOSALON))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@grupo", Trim(NOVOEVENTO))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@pedidopor", Trim(PedidoPor))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@observaciones", Trim(Observa))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@idpadre", ResIDPadrePP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@centro", valorCentroVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@horascontrato", HorasContrato)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@departamento", Trim(Dpto))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@idtrabajador", ResTrabajadorTTIVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@trabajador", Trim(ResTrabajadorVPP))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@cpd", cpd)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@nexo", NEXOVPP)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@letracontrato", LETRACONTRATO)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@dni", DNI)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@iddpto", VarIDDPTO)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@proyecto", Trim(VarProyecto))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@servicioett", VarServicioOEtt)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@habitaohoras", VarHabitaoHoras)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@linea", VarLinea)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@contraserv", VarContraServ)
                AñadeRegINICIOFIN.Parameters.AddWithValue("@zona", Trim(VarZona))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@version", Trim(VERSIONsgt))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@zona2", Trim(Varzonafax))
                AñadeRegINICIOFIN.Parameters.AddWithValue("@contrato", Trim(contratoVPP))

                Dim ADAAñdeREGINICIOFIN As New SqlDataAdapter(AñadeRegINICIOFIN)
                Dim dt7 As New DataTable
                ' @param1 is added after the adapter is built, but the adapter holds the same
                ' command object, so the parameter is still sent. It fills both horas and horas2
                ' with HorasDia.
                AñadeRegINICIOFIN.Parameters.AddWithValue("@param1", HorasDia)
                Try
                    ADAAñdeREGINICIOFIN.Fill(dt7)
                Catch ex As Exception
                    MsgBox("Error al añadir la presencia" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ' Exit Try, not Exit Sub: a failed insert only falls through to A2, so the
                    ' remaining days are still attempted.
                    Exit Try
                End Try
' Reached both after an insert and from the GoTo when the user declines a day that is already
' taken.
A2:
                Dim daditotem7 As Date
                ' DateTime.Parse reads USUARIOTXT in the current culture, so the dd/MM/yyyy text
                ' round-trips only where that is the date order.
                daditotem7 = DateTime.Parse(USUARIOTXT)
                USUARIOTXT = daditotem7.AddDays(1).ToString("dd/MM/yyyy")
            Next

            'fin del bucle de presencias
            Dim scommand3 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)

            Dim sadapter3 As New SqlDataAdapter(scommand3)

            Dim dtINNER3 As New DataTable
            ' Logs a single MODIFPETICIONES entry for the whole extension, with ID one past the
            ' maximum (1 on an empty table, thanks to ISNULL). These calls have no Try, so a
            ' database error here is thrown out of the handler.
            sadapter3.Fill(dtINNER3)

            Dim MAXIMOID3 As Integer
            MAXIMOID3 = Convert.ToString(dtINNER3.Rows(0)("IDMODIFICACION"))
            MAXIMOID3 = MAXIMOID3 + 1

            Dim MODIFEntrada As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,IDPADRE,MODIFICACION) 
                    VALUES(@idmodificacion,@idpeticion,@usuario,@fechamod,
                    @idpadre,@modificacion)", ConexionPrivavia)
            MODIFEntrada.Parameters.AddWithValue("@idmodificacion", CStr(MAXIMOID3))
            MODIFEntrada.Parameters.AddWithValue("@idpeticion", vid)
            MODIFEntrada.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
            MODIFEntrada.Parameters.AddWithValue("@fechamod", CStr(Now))
            MODIFEntrada.Parameters.AddWithValue("@idpadre", ResIDPadrePP)
            ' The log text records the new end date in the Date's default text form.
            MODIFEntrada.Parameters.AddWithValue("@modificacion", "CAMBIO FECHA FIN CONTRATO A " & cFechaFin2)
            Dim ADAMODIFEntrada As New SqlDataAdapter(MODIFEntrada)
            Dim ADMODIFEntrada As New DataTable
            ADAMODIFEntrada.Fill(ADMODIFEntrada)
            Me.Cursor = Cursors.Default
            ' The Exit Sub after this message keeps control from reaching the reduction branch.
            MsgBox("Contrato modificado y presencias creadas")
            Exit Sub
        End If

        ' In the reduction branch, the days after the new end date, up to and including the old
        ' one, have their daily rows cancelled and each cancellation is logged.
        If varsemana = 1 Then
            Me.Cursor = Cursors.WaitCursor
            ' Same read as in the extension branch; the values feed the task text and the per-day
            ' cancellations.
            Dim SelREDINI As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT, linea,contraserv,zona,zona2,contrato,parcialidad
             from  Restauracion where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            SelREDINI.Parameters.AddWithValue("@id", vid)
            Dim AdaREDINI As New SqlDataAdapter(SelREDINI)
            Dim sdREDINI As New DataTable

            Try
                AdaREDINI.Fill(sdREDINI)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor para ver los datos del contrato", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' As above, these go to variables not declared in this method and keep their values
            ' afterwards.
            ResIDPadrePP = Convert.ToString(sdREDINI.Rows(0)("IDPADRE"))
            CLIVPP = Convert.ToString(sdREDINI.Rows(0)("IDCLIENTE"))
            CLI2VPP = Convert.ToString(sdREDINI.Rows(0)("IDSUBCLIENTE"))
            CAT = Convert.ToString(sdREDINI.Rows(0)("IDCATEGORIA"))
            CliE = Convert.ToString(sdREDINI.Rows(0)("CLIENTE"))
            CLIE2 = Convert.ToString(sdREDINI.Rows(0)("SUBCLIENTE"))
            CATE = Convert.ToString(sdREDINI.Rows(0)("CATEGORIA"))
            PedidoPor = Convert.ToString(sdREDINI.Rows(0)("pedidopor"))
            Observa = Convert.ToString(sdREDINI.Rows(0)("observaciones"))
            ResTipoContratoVPP = Convert.ToString(sdREDINI.Rows(0)("TIPOCONTRATO"))
            valorEmpresaVPP = Convert.ToString(sdREDINI.Rows(0)("EMPRESA"))
            valorCentroVPP = Convert.ToString(sdREDINI.Rows(0)("CENTRO"))
            HorasContrato = Convert.ToString(sdREDINI.Rows(0)("HORASCONTRATO"))
            Dim Dpto As String
            Dpto = Convert.ToString(sdREDINI.Rows(0)("departamento"))
            ResTrabajadorTTIVPP = Convert.ToString(sdREDINI.Rows(0)("IDTRABAJADOR"))
            ResTrabajadorVPP = Convert.ToString(sdREDINI.Rows(0)("TRABAJADOR"))
            cpd = Convert.ToString(sdREDINI.Rows(0)("CPD"))
            VarLinea = Convert.ToString(sdREDINI.Rows(0)("linea"))
            VarContraServ = Convert.ToString(sdREDINI.Rows(0)("contraserv"))
            NEXOVPP = Convert.ToString(sdREDINI.Rows(0)("NEXO"))
            Dim FInicioVPP As Date
            FInicioVPP = cFechaFin2
            Dim FEntraVPP As String = Trim(Convert.ToString(sdREDINI.Rows(0)("horaentrada")))
            Dim FSalidaVPP As String = Trim(Convert.ToString(sdREDINI.Rows(0)("horasalida")))
            Dim LETRACONTRATO As String
            LETRACONTRATO = Convert.ToString(sdREDINI.Rows(0)("LETRACONTRATO"))
            DNI = Convert.ToString(sdREDINI.Rows(0)("DNI"))
            NOVOSALON = Convert.ToString(sdREDINI.Rows(0)("SALON"))
            NOVOEVENTO = Convert.ToString(sdREDINI.Rows(0)("grupo"))
            VarIDDPTO = Convert.ToString(sdREDINI.Rows(0)("IDDPTO"))
            VarProyecto = Convert.ToString(sdREDINI.Rows(0)("PROYECTO"))
            VarServicioOEtt = Convert.ToString(sdREDINI.Rows(0)("SERVICIOOETT"))
            VarHabitaoHoras = Convert.ToString(sdREDINI.Rows(0)("HABITAOHORAS"))
            Dim parcialidadVPP As String
            parcialidadVPP = Convert.ToString(sdREDINI.Rows(0)("parcialidad"))
            Dim contratoVPP As String
            contratoVPP = Convert.ToString(sdREDINI.Rows(0)("contrato"))
            Dim cpdVPP As String
            cpdVPP = Convert.ToString(sdREDINI.Rows(0)("cpd"))
            If valorEmpresaVPP = "1" Then
                VarZona = Convert.ToString(sdREDINI.Rows(0)("zona"))
                Varzonafax = Convert.ToString(sdREDINI.Rows(0)("zona2"))
            Else
                VarZona = ""
                Varzonafax = ""
            End If

            Dim diavpp As String
            Dim mesvpp As String
            Dim añovpp As String
            diavpp = Mid(FInicioVPP, 1, 2)
            mesvpp = Mid(FInicioVPP, 4, 2)
            añovpp = Mid(FInicioVPP, 7, 4)
            USUARIOTXT = ""

            ' USUARIOTXT becomes the first day after the new end date. With an old end on day 14
            ' and a new end on day 10, DiasSemanal is 4 and days 11 to 14 are cancelled.
            USUARIOTXT = diavpp & "/" & mesvpp & "/" & añovpp
            Dim datevpp As DateTime
            datevpp = DateTime.Parse(USUARIOTXT)
            USUARIOTXT = datevpp.AddDays(1).ToString("dd/MM/yyyy")

            ' Moves FECHAFIN back to the new end date on the selected row, under the same ESTADO
            ' guard.
            Dim SelRED4 As New SqlCommand("update Restauracion set fechafin = @fechafin where id = @id
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            SelRED4.Parameters.AddWithValue("@fechafin", CStr(cFechaFin2))
            SelRED4.Parameters.AddWithValue("@id", vid)
            Dim AdaRED4 As New SqlDataAdapter(SelRED4)
            Dim sdRED4 As New DataTable
            Try
                AdaRED4.Fill(sdRED4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor actualizar la fecha fin del contrato", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            'nueva anotacion de texto para que sepan que la he tenido que modificar la petición
            Dim TextoAgenda As Object
            ' Unlike the extension task, this text also names the CPD alongside the contract,
            ' empresa, centro, request ID and new end date.
            TextoAgenda = "SOLICITUD DE REDUCCION DE CONTRATO EN NET4 (no hace falta en SG)" & vbLf & "El contrato: " & Trim(contratoVPP) & vbLf & "El CPD: " & Trim(cpdVPP) & " de la empresa: " & valorEmpresaVPP & " y centro: " & valorCentroVPP & "
            " & vbLf & "Petición: " & Trim(vid) & " " & vbLf & "Hay que cambiar la fecha fin a: " & cFechaFin2

            Dim SelREDAGEN3 As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (@idempleado,1,1,9,7, @observacion ,1,@fecha)",
                                               ConexionPrivavia)
            SelREDAGEN3.Parameters.AddWithValue("@idempleado", IDEmpleado)
            SelREDAGEN3.Parameters.AddWithValue("@observacion", TextoAgenda)
            SelREDAGEN3.Parameters.AddWithValue("@fecha", CStr(Now))
            Dim AdaREDAGEN3 As New SqlDataAdapter(SelREDAGEN3)
            Dim sdREDAGEN3 As New DataTable
            Try
                AdaREDAGEN3.Fill(sdREDAGEN3)
            Catch ex As Exception
                MsgBox("ERROR AL AÑADIR LA TAREA" & vbLf & ex.Message,
                       MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ' As in the extension branch, a task failure closes ConexionPrivavia and leaves,
                ' with FECHAFIN already changed.
                ConexionPrivavia.Close()
                Exit Sub
            End Try
            ' Runs once per removed day, with USUARIOTXT holding the day and advanced at the end
            ' of each pass.
            For I As Integer = 1 To DiasSemanal
                Dim scommand As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)

                Dim sadapter As New SqlDataAdapter(scommand)

                Dim dtINNER As New DataTable
                Try
                    sadapter.Fill(dtINNER)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim MAXIMOID As Integer
                MAXIMOID = Convert.ToString(dtINNER.Rows(0)("ID"))
                MAXIMOID = MAXIMOID + 1
                'PASO AHORA A ELIMINAR LA PRESENCIA CANCELANDOLA.
                Dim Canceldiario As New SqlCommand("UPDATE RESTAURACION SET ESTADO = 'C' WHERE FECHAINICIO = @fecha AND CONTRATO = @contrato 
                    AND EMPRESA = @empresa
                    AND CENTRO = @centro AND TIPOCONTRATO = 'DIARIO DE CONTRATO'",
                                                   ConexionPrivavia)
                Canceldiario.Parameters.AddWithValue("@fecha", USUARIOTXT)
                Canceldiario.Parameters.AddWithValue("@contrato", Trim(contratoVPP))
                Canceldiario.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                Canceldiario.Parameters.AddWithValue("@centro", valorCentroVPP)
                Dim Adadiario7 As New SqlDataAdapter(Canceldiario)
                Dim dtdiario7 As New DataTable
                Try
                    ' Sets ESTADO 'C' on every daily row of this contract, empresa and centro on
                    ' the current day. Rows are matched by contract number rather than worker, and
                    ' none are deleted.
                    Adadiario7.Fill(dtdiario7)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim scommand3 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES",
                                                ConexionPrivavia)

                Dim sadapter3 As New SqlDataAdapter(scommand3)

                Dim dtINNER3 As New DataTable
                ' Unlike the extension branch, which logs once, this writes one MODIFPETICIONES
                ' entry per cancelled day, numbered as maximum plus one, without a Try.
                sadapter3.Fill(dtINNER3)

                Dim MAXIMOID3 As Integer
                MAXIMOID3 = Convert.ToString(dtINNER3.Rows(0)("IDMODIFICACION"))
                MAXIMOID3 = MAXIMOID3 + 1

                ' The log text is fixed here, so the entries do not record the new end date.
                Dim MODIFEntrada As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,IDPADRE,MODIFICACION) 
                    VALUES(@idmodificacion,@idpeticion,@usuario,@fechamod,
                    @idpadre,'CANCELACION PRESENCIA POR CAMBIO FECHA FIN CONTRATO')", ConexionPrivavia)
                MODIFEntrada.Parameters.AddWithValue("@idmodificacion", CStr(MAXIMOID3))
                MODIFEntrada.Parameters.AddWithValue("@idpeticion", vid)
                MODIFEntrada.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                MODIFEntrada.Parameters.AddWithValue("@fechamod", CStr(Now))
                MODIFEntrada.Parameters.AddWithValue("@idpadre", ResIDPadrePP)
                Dim ADAMODIFEntrada As New SqlDataAdapter(MODIFEntrada)
                Dim ADMODIFEntrada As New DataTable
                ADAMODIFEntrada.Fill(ADMODIFEntrada)

                Dim daditotemSIUPDATE As Date
                ' Advances USUARIOTXT by one day, parsed in the current culture as in the
                ' extension loop.
                daditotemSIUPDATE = DateTime.Parse(USUARIOTXT)
                USUARIOTXT = daditotemSIUPDATE.AddDays(1).ToString("dd/MM/yyyy")
            Next
            Me.Cursor = Cursors.Default
            MsgBox("Contrato modificado y presencias eliminadas")
        End If

        ' Reached only after the reduction branch, since the extension branch exits earlier with
        ' its own reset.
        Me.Cursor = Cursors.Default

    End Sub

End Class
