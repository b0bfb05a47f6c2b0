' Turns the presences ticked in a grid into one daily contract request in Restauracion, then
' reloads the list. The button handler passes this screen's grid, list, connections, alert
' functions, ByRef output variables and RecargaPresencias to the shared CubrirPresencias.
' CubrirPresencias walks the ticked rows in several passes: it checks hours per day, repeats,
' client, subclient and category, overlaps and the worker. It then has the user confirm the
' contract dates, inserts one new row with fresh ID, IDPADRE and NEXO, and points every ticked row
' at it. Last, it checks the start against the server clock, may send alerts, calls the reload
' delegate and clears the shared worker fields. RecargaPresencias queries the 'PRESENCIA SIN' rows
' again and rebuilds the grid's columns, colours, ticks and counters.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Drawing.Color
Imports System.Net.Mail
Imports System.Net.Http.Headers



Partial Public Class PresenciasSinCubrirPisos
    Inherits Form


    ''' <summary>
    ''' The ID and message variables go ByRef, so the new IDs and summary texts that
    ''' CubrirPresencias builds are left in them afterwards; RecargaPresencias goes in as the reload
    ''' step.
    ''' </summary>
    Public Sub Button1PRESC_Click(sender As Object, e As EventArgs) Handles Button1PRESC.Click
        CubrirPresencias(Me, DataGridView1VPETTSC, ListBox1VPETTSC, ConexionPrivavia, ConexionSYDANIA,
            AddressOf MandaMensajeAdminsc, AddressOf MandaMensajeSupervisionsc, nuevaIDpc, nuevaIDptpc, nuevaIDXtpc,
            mensajeContra, mensajeContrat, AddressOf RecargaPresencias)
    End Sub

    ''' <summary>
    ''' The cover button (Button1PRESC) of this screen and of presenciassincontrato, whose controls
    ''' bear the same names: the ticked presences become a contract request for the chosen worker.
    ''' Each screen hands over its own grid, list, connections, Telegram alerts and the fields this
    ''' fills, and how it reloads its list once the contract is made.
    ''' </summary>
    Friend Shared Sub CubrirPresencias(pantalla As Form, DataGridView1VPETTSC As DataGridView, ListBox1VPETTSC As ListBox,
            ConexionPrivavia As SqlConnection, ConexionSYDANIA As SqlConnection,
            MandaMensajeAdminsc As Func(Of String, String, String, Object), MandaMensajeSupervisionsc As Func(Of String, String, String, Object),
            ByRef nuevaIDpc As Object, ByRef nuevaIDptpc As Object, ByRef nuevaIDXtpc As Object,
            ByRef mensajeContra As Object, ByRef mensajeContrat As Object, recarga As Action)

        ' Keeps the calling screen above other windows while the dialogs and message boxes below
        ' run; nothing in this method sets it back.
        pantalla.TopMost = True

        Dim idcliente, subcliente, idcategoria, fechainicio, horaentrada, horasalida, nomtrabajador, IDseguro As Object
        Dim horascontrato, horascontraton2, iddptosel, sumahoras As Decimal

        Dim cuentamensj As Integer = 0

        Dim idclienteseg, subclienteseg, idcategoriaseg, fechainicioseg, Fechafin, fechafinseg, horaentradaseg, horasalidaseg, nomtrabajadorseg As Object

        Dim elementos As Integer = 0

        ' Sentinels: the earliest start begins far in the future and the latest end far in the
        ' past, so the first row read replaces both.
        Dim fechainiciomenor As Date = CDate("1/1/2921")
        Dim fechafinmayor As Date = CDate("1/1/2000")

        Dim seguro As Object
        Dim trabajador As String = ""
        Dim trabajadorseg As String = ""
        Dim empresa As String = ""
        Dim centro As String = ""
        Dim cliente2 As String = ""
        Dim subcliente2 As String = ""
        Dim categoria As String = ""
        Dim horascontratoseg As Decimal

        Dim contadorpresc As Integer = 0

        DataGridView1VPETTSC.Select()
        Dim contadortrabajador As Integer = 0
        Dim restatrabajadosID As Integer = 0

        ' First pass: counts the ticked rows that already name a worker; the third pass uses this
        ' count to bound its slot search.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then
                If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                    contadortrabajador = contadortrabajador + 1
                End If

            End If
        Next

        ' Second pass compares each ticked row only with the ticked row before it in grid order.
        ' The reload query orders by FECHAINICIO and then HORAENTRADA, so in that order the rows
        ' of one date sit next to each other.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then

                fechainicioseg = Trim(Fila.Cells("fechainicio").Value)
                horaentradaseg = Trim(Fila.Cells("horaentrada").Value)

                If fechainicio = fechainicioseg And horaentrada = horaentradaseg Then
                    MsgBox("Ya has seleccionada una peticion igual", vbCritical)
                    VarDeVuelta = 0
                    Exit Sub
                End If

                If fechainicio = fechainicioseg Then
                    ' Hours of the selected rows on the same date are added together, and more
                    ' than 8 stops the operation. Example: 5 h followed by 4 h on one day gives 9
                    ' and is rejected.
                    sumahoras = sumahoras + Trim(Fila.Cells("horas").Value)

                    If sumahoras > 8 Then
                        MsgBox("Ya has seleccionada presencias que suman mas de 8 horas en el mismo dia", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub

                    End If

                Else
                    ' The total restarts from this row's hours when the date changes, so the 8-hour
                    ' limit applies to all the selected rows of one date.
                    sumahoras = Trim(Fila.Cells("horas").Value)
                End If

                horaentrada = horaentradaseg

                fechainicio = fechainicioseg
            End If
        Next

        ' Third pass: counts the ticked rows, leaves IDseguro and VatIDPC at the last ticked row's
        ' ID, and copies worker IDs and names into varnomtraID and varnomtraNom. The first worker
        ' found fills slot 0. For each later one, contadortrabajador drops by one and the row's
        ' worker is appended once for every filled slot from 0 up to that count that holds a
        ' different ID.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then
                contadorpresc = contadorpresc + 1
                IDseguro = Trim(Fila.Cells("ID").Value)

                VatIDPC = Trim(Fila.Cells("ID").Value)

                If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                    trabajador = Trim(Fila.Cells("IDTRABAJADOR").Value)
                    nomtrabajador = Trim(Fila.Cells("TRABAJADOR").Value)

                    If restatrabajadosID > 0 Then
                        contadortrabajador = contadortrabajador - 1

                        For trawa As Integer = 0 To contadortrabajador
                            If varnomtraID(trawa) <> Trim(Fila.Cells("IDTRABAJADOR").Value) And varnomtraID(trawa) IsNot Nothing Then
                                varnomtraID(restatrabajadosID) = Trim(Fila.Cells("IDTRABAJADOR").Value)
                                varnomtraNom(restatrabajadosID) = Trim(Fila.Cells("TRABAJADOR").Value)
                                restatrabajadosID = restatrabajadosID + 1

                            End If
                        Next

                    Else
                        varnomtraID(restatrabajadosID) = Trim(Fila.Cells("IDTRABAJADOR").Value)
                        varnomtraNom(restatrabajadosID) = Trim(Fila.Cells("TRABAJADOR").Value)

                        restatrabajadosID = restatrabajadosID + 1

                    End If

                End If
            End If
        Next


        ' Nothing ticked: the run stops before any dialog or database work.
        If contadorpresc = 0 Then
            MsgBox("No has seleccionado ningún registro", vbCritical)
            VarDeVuelta = 0
            Exit Sub
        End If

        ' Fourth pass skips the row whose ID is IDseguro (the last ticked row) and keeps the
        ' worker of the last other ticked row that has one. With trabajador from the third pass,
        ' this shows whether any ticked row names a worker at all.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then
                seguro = Trim(Fila.Cells("ID").Value)
                If IDseguro = seguro Then
                    Continue For
                Else
                    If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                        trabajadorseg = Trim(Fila.Cells("IDTRABAJADOR").Value)
                        nomtrabajadorseg = Trim(Fila.Cells("TRABAJADOR").Value)


                    End If

                End If
            End If
        Next

        ' No selected row has a worker, so one must be picked. An empty SYDANIATraPC after the dialog
        ' ends the operation with nothing written.
        If trabajador = "" And trabajadorseg = "" Then
            PonTrabajadorPC.ShowDialog()

            If SYDANIATraPC = "" Then
                Exit Sub
            End If



        End If

        ' Fifth pass reads only the first ticked row (Exit For). That row becomes the reference
        ' for client, subclient, category, names and times, and IDseguro now holds its ID. The day
        ' count starts at 1 and the date span at that row's dates.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then

                empresa = Trim(Fila.Cells("EMPRESA").Value)
                centro = Trim(Fila.Cells("CENTRO").Value)
                cliente2 = Trim(Fila.Cells("CLIENTE2").Value)
                subcliente2 = Trim(Fila.Cells("SUBCLIENTE2").Value)
                categoria = Trim(Fila.Cells("CATEGORIA").Value)

                IDseguro = Trim(Fila.Cells("ID").Value)

                idcliente = Trim(Fila.Cells("IDCLIENTE").Value)
                subcliente = Trim(Fila.Cells("IDSUBCLIENTE").Value)
                idcategoria = Trim(Fila.Cells("IDCATEGORIA").Value)
                fechainicio = Trim(Fila.Cells("FECHAINICIO").Value)
                Fechafin = Trim(Fila.Cells("FECHAFIN").Value)
                horaentrada = Trim(Fila.Cells("HORAENTRADA").Value)
                horasalida = Trim(Fila.Cells("HORASALIDA").Value)
                ' horascontrato grows with each further ticked row in the next pass, while
                ' horascontraton2 keeps this first row's hours only; they fill HORASCONTRATO and
                ' horas in the insert.
                horascontrato = Trim(Fila.Cells("HORAS").Value)
                horascontraton2 = Trim(Fila.Cells("HORAS").Value)
                iddptosel = Trim(Fila.Cells("Iddpto").Value)


                ' PedidoPor comes from the first ticked row only and is written both to the new
                ' request and to every updated row.
                PedidoPor = Trim(Fila.Cells("PEDIDOPOR").Value)


                If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                    trabajador = Trim(Fila.Cells("IDTRABAJADOR").Value)
                    nomtrabajador = Trim(Fila.Cells("TRABAJADOR").Value)

                End If

                cuentamensj = cuentamensj + 1


                ' The row's date text is converted to Date for these comparisons with the
                ' sentinels.
                If fechainicio < fechainiciomenor Then fechainiciomenor = fechainicio
                If Fechafin > fechafinmayor Then fechafinmayor = Fechafin


                Exit For

            End If
        Next

        ' Sixth pass visits every other ticked row in grid order and compares each one with the
        ' row before it, because the *seg values are copied into the reference variables at the
        ' end of each step. Each row widens the date span, adds its hours to horascontrato and
        ' counts one more day.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then

                seguro = Trim(Fila.Cells("ID").Value)
                If IDseguro = seguro Then
                    Continue For
                Else

                    idclienteseg = Trim(Fila.Cells("IDCLIENTE").Value)
                    subclienteseg = Trim(Fila.Cells("IDSUBCLIENTE").Value)
                    idcategoriaseg = Trim(Fila.Cells("IDCATEGORIA").Value)
                    fechainicioseg = Trim(Fila.Cells("FECHAINICIO").Value)
                    fechafinseg = Trim(Fila.Cells("FECHAFIN").Value)
                    horaentradaseg = Trim(Fila.Cells("HORAENTRADA").Value)
                    horasalidaseg = Trim(Fila.Cells("HORASALIDA").Value)
                    horascontratoseg = Trim(Fila.Cells("HORAS").Value)
                    iddptosel = Trim(Fila.Cells("Iddpto").Value)

                    If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                        trabajadorseg = Trim(Fila.Cells("IDTRABAJADOR").Value)
                        nomtrabajadorseg = Trim(Fila.Cells("TRABAJADOR").Value)

                    End If
                    If fechainicioseg < fechainiciomenor Then fechainiciomenor = fechainicioseg
                    If fechafinseg > fechafinmayor Then fechafinmayor = fechafinseg
                    cuentamensj = cuentamensj + 1
                    horascontrato = horascontrato + horascontratoseg
                    ' Only the previous row is compared, but every row must match its predecessor,
                    ' so a pass with no rejection means all ticked rows share one client,
                    ' subclient and category.
                    If idclienteseg <> idcliente Or subclienteseg <> subcliente Or idcategoriaseg <> idcategoria Then
                        MsgBox("Cliente, subcliente o categoría distintos. Estos campos deben ser iguales", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub
                    End If

                    ' Two ticked rows name different workers. The user picks one in
                    ' SelecTrabajador and must confirm the name, picking again on No. The chosen
                    ' ID and name replace trabajadorseg and nomtrabajadorseg, which the insert and
                    ' the updates use unless VarDeVuelta is 1.
                    If trabajadorseg <> trabajador And trabajadorseg <> "" And trabajador <> "" Then

                        trabajadorseg = ""
                        nomtrabajadorseg = ""

                        SelecTrabajador.ShowDialog()
                        trabajadorseg = IDSelecPSC

                        nomtrabajadorseg = NomSelecPSC

                        Do While MsgBox("Se va hacer el contrato a nombre de " & nomtrabajadorseg, vbYesNo, "¿Es correcto?") = vbNo

                            trabajadorseg = ""
                            nomtrabajadorseg = ""

                            SelecTrabajador.ShowDialog()
                            trabajadorseg = IDSelecPSC
                            nomtrabajadorseg = NomSelecPSC

                        Loop

                        ' An empty ID after the confirm loop cancels the run; nothing has been
                        ' written to the database yet.
                        If trabajadorseg = "" Then
                            MsgBox("No se ha seleccionado ningun trabajador. Operacion cancelada", vbCritical)
                            Exit Sub

                        End If

                    End If

                    ' A second shift on the same date lowers cuentamensj, so the count is of days
                    ' rather than rows. Times compare as text, which orders zero-padded HH:mm
                    ' correctly. Example: 10:00–14:00 and then 16:00–20:00 on one date: 20:00 >
                    ' 10:00, so the count drops by one.
                    If (horaentradaseg < horasalida Or horasalidaseg > horaentrada) And fechainicioseg = fechainicio Then

                        cuentamensj = cuentamensj - 1


                    End If
                    ' Rejects a same-date row that starts or ends at the same time as the previous
                    ' one, or starts inside it. Example: 10:00–14:00 then 12:00–16:00 gives 12:00
                    ' > 10:00 and 14:00 > 12:00, so it is rejected; 16:00–20:00 passes.
                    If fechainicioseg = fechainicio And (horaentradaseg = horaentrada Or horasalidaseg = horasalida Or (horaentradaseg > horaentrada And horasalida > horaentradaseg)) Then
                        MsgBox("Se solapan las fechas o las horas en las presencias, haz la selección correcta", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub

                    End If
                    ' The current row becomes the reference for the next one. After the loop,
                    ' horaentrada and horasalida hold the last ticked row's times, and those are
                    ' the times the insert stores.
                    horaentrada = horaentradaseg
                    horasalida = horasalidaseg
                    fechainicio = fechainicioseg
                    idcliente = idclienteseg
                    subcliente = subclienteseg
                    idcategoria = idcategoriaseg

                End If
            End If


        Next


' Each GoTo after a typed start or end lands here, which reruns these initialisers and recomputes
' the span; cuentamensj is not recounted.
Inicia_contrato_Cv:
        Dim contrainicio As String = "1/1/2000"
        Dim contrafin As String = "1/1/2000"

        ' Inclusive length of the span in days: 3 Jan to 5 Jan gives 2 + 1 = 3. An end before the
        ' start, or a span over 31 days, is refused.
        Dim cuenta As Long = DateDiff("d", fechainiciomenor, fechafinmayor, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

        If cuenta <= 0 Or cuenta > 31 Then
            MsgBox("Las fechas no son correctas", vbCritical)
            VarDeVuelta = 0
            Exit Sub
        End If

        ' A span longer than the day count means gaps: ticked rows on 3 and 5 Jan give cuenta 3
        ' against cuentamensj 2. The user may keep the whole span or type a new start and end.
        ' Typed text is assigned to the Date variables, which converts it, and control jumps back
        ' to the label.
        If cuenta <> cuentamensj Then
            If MsgBox("No son dias seguidos, por lo tanto, ¿quieres hacer un contrato desde el dia " & fechainiciomenor & " hasta el dia " & fechafinmayor, vbYesNo, "¿Lo creamos?") = vbNo Then
                If MsgBox("¿Quieres iniciar el contrato el dia " & fechainiciomenor & "?", vbYesNo, "¿Es correcto?") = vbNo Then
                    contrainicio = InputBox("Pon la nueva fecha inicio de contrato en el formato dd/mm/yyyy", "Nueva fecha")

                    If contrainicio <> "1/1/2000" And contrainicio <> "" Then
                        fechainiciomenor = contrainicio
                        GoTo Inicia_contrato_Cv

                    ElseIf contrainicio = "1/1/2000" Then
                        pantalla.Cursor = Cursors.Default
                        VarDeVuelta = 0
                        Exit Sub

                    End If

                End If

                ' Reached when the start is kept or the start prompt is left empty. A typed end
                ' replaces fechafinmayor and restarts at the label, and an empty answer goes on to
                ' the confirmations below.
                contrafin = InputBox("Pon la fecha fin de contrato en el formato dd/mm/yyyy", "Nueva fecha")

                If contrafin <> "1/1/2000" And contrafin <> "" Then
                    fechafinmayor = contrafin
                    GoTo Inicia_contrato_Cv
                ElseIf contrafin = "1/1/2000" Then
                    pantalla.Cursor = Cursors.Default
                    VarDeVuelta = 0
                    Exit Sub
                End If

            End If

        End If

        ' Both dates are confirmed even when the days are consecutive. An empty answer for a new
        ' start cancels the run, while for the end only a non-empty answer changes it.
        If MsgBox("¿Quieres iniciar el contrato el dia " & fechainiciomenor & "?", vbYesNo, "¿Es correcto?") = vbNo Then
            contrainicio = InputBox("Pon la nueva fecha inicio de contrato en el formato dd/mm/yyyy", "Nueva fecha")
            If contrainicio <> "1/1/2000" And contrainicio <> "" Then
                fechainiciomenor = contrainicio
                GoTo Inicia_contrato_Cv
            ElseIf contrainicio = "1/1/2000" Or contrainicio = "" Then
                pantalla.Cursor = Cursors.Default
                VarDeVuelta = 0
                Exit Sub
            End If

        End If


        If MsgBox("¿Quieres finalizar el contrato el dia " & fechafinmayor & "?", vbYesNo, "¿Es correcto?") = vbNo Then

            contrafin = InputBox("Pon la nueva fecha fin de contrato en el formato dd/mm/yyyy", "Nueva fecha")

            If contrafin <> "1/1/2000" And contrafin <> "" Then
                fechafinmayor = contrafin

                GoTo Inicia_contrato_Cv
            End If
        End If

        If CStr(fechainiciomenor) = "" Or CStr(fechafinmayor) = "" Then
            pantalla.Cursor = Cursors.Default
            Exit Sub
        End If

Crea_nueva_peticionpc:

        Dim cmd9 As SqlCommand
        Dim adp9 As SqlDataAdapter
        Dim dt9 As DataTable

        ' Each new key is the current maximum plus one: a MAX(ID) of 1540 gives 1541. The value
        ' comes back as text, and the + 1 turns it into a number. The ByRef parameters hand the
        ' keys to the caller. A failing query stops the run before anything is written.
        cmd9 = New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        adp9 = New SqlDataAdapter(cmd9)
        dt9 = New DataTable

        Try

            adp9.Fill(dt9)

        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID maximo", vbCritical)
            pantalla.Cursor = Cursors.Default
            VarDeVuelta = 0
            Exit Sub

        End Try

        nuevaIDpc = CStr(dt9.Rows(0)("ID"))

        nuevaIDpc = nuevaIDpc + 1

        Dim cmd9B As SqlCommand
        Dim adp9B As SqlDataAdapter
        Dim dt9B As DataTable

        cmd9B = New SqlCommand(" SELECT MAX(IDPADRE) IDPADRE FROM Restauracion", ConexionPrivavia)
        adp9B = New SqlDataAdapter(cmd9B)
        dt9B = New DataTable

        Try

            adp9B.Fill(dt9B)

        Catch ex As Exception
            MsgBox("No se ha podido obtener el IDPADRE maximo", vbCritical)
            pantalla.Cursor = Cursors.Default
            VarDeVuelta = 0
            Exit Sub

        End Try

        nuevaIDptpc = CStr(dt9B.Rows(0)("IDPADRE"))

        nuevaIDptpc = nuevaIDptpc + 1
        VarIDMULTIPLE = nuevaIDptpc


        Dim cmd9C As SqlCommand
        Dim adp9C As SqlDataAdapter
        Dim dt9C As DataTable

        cmd9C = New SqlCommand(" SELECT MAX(NEXO) NEXO FROM Restauracion", ConexionPrivavia)
        adp9C = New SqlDataAdapter(cmd9C)
        dt9C = New DataTable

        Try

            adp9C.Fill(dt9C)

        Catch ex As Exception
            MsgBox("No se ha podido obtener el NEXO maximo", vbCritical)
            pantalla.Cursor = Cursors.Default
            VarDeVuelta = 0
            Exit Sub

        End Try

        ' When VarDeVuelta is 1, the worker comes from SYDANIATraPC and NomTraPC. Any other value uses
        ' the worker read from the selected rows.
        If VarDeVuelta = 1 Then

            trabajadorseg = SYDANIATraPC
            nomtrabajadorseg = NomTraPC

        ElseIf trabajadorseg = "" Then
            trabajadorseg = trabajador
            nomtrabajadorseg = nomtrabajador


        End If

        ' Cleared once the worker source has been chosen, so the next run starts from 0.
        VarDeVuelta = 0

        nuevaIDXtpc = CStr(dt9C.Rows(0)("NEXO"))

        nuevaIDXtpc = nuevaIDXtpc + 1

        Dim cmd4pc3 As SqlCommand
        Dim adp4pc3 As SqlDataAdapter
        Dim dt4pc3 As DataTable

        ' Adds the request covering the whole span with the last ticked row's entry and exit
        ' times. @param1 (the first row's hours) fills horas and HORAS2, and @param2 (the total
        ' hours) fills HORASCONTRATO and HORASCONTRATO2. Fill runs the statement, and since it
        ' sits outside any Try, a database error here leaves the method as an exception.
        cmd4pc3 = New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
         IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, pedidopor, CONFIRMADO,RESUELTA,
         MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,DEPARTAMENTO, NEXO,trabajador,idtrabajador,HORAENTRADA2, 
         HORASALIDA2,HORAS2,LETRACONTRATO, FORMAPEDIDO , DNI , HORASCONTRATO2,IDDPTO,version) 
         VALUES(@id,@fechainicio,@fechafin,@fecharecepcion,@horaentrada,
         @horasalida,@recibidopor,
         @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,
         @pedidopor,'S' ,'N','N','N',@idpadre,'DIARIO',
         @param1,@empresa,@centro,@param2,@departamento,@nexo,@trabajador,
         @idtrabajador, @horaentrada,@horasalida, @param1, 'D','GSH VIPS', @dni ,@param2, @iddpto
         ,@version)", ConexionPrivavia)
        adp4pc3 = New SqlDataAdapter(cmd4pc3)
        dt4pc3 = New DataTable


        cmd4pc3.Parameters.AddWithValue("@param1", horascontraton2)
        cmd4pc3.Parameters.AddWithValue("@param2", horascontrato)
        cmd4pc3.Parameters.AddWithValue("@id", CStr(nuevaIDpc))
        cmd4pc3.Parameters.AddWithValue("@fechainicio", CStr(fechainiciomenor))
        cmd4pc3.Parameters.AddWithValue("@fechafin", CStr(fechafinmayor))
        cmd4pc3.Parameters.AddWithValue("@fecharecepcion", CStr(Date.Now))
        cmd4pc3.Parameters.AddWithValue("@horaentrada", CStr(horaentrada))
        cmd4pc3.Parameters.AddWithValue("@horasalida", CStr(horasalida))
        cmd4pc3.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
        cmd4pc3.Parameters.AddWithValue("@idcliente", CStr(idcliente))
        cmd4pc3.Parameters.AddWithValue("@idsubcliente", CStr(subcliente))
        cmd4pc3.Parameters.AddWithValue("@idcategoria", CStr(idcategoria))
        cmd4pc3.Parameters.AddWithValue("@cliente", cliente2)
        cmd4pc3.Parameters.AddWithValue("@subcliente", subcliente2)
        cmd4pc3.Parameters.AddWithValue("@categoria", categoria)
        cmd4pc3.Parameters.AddWithValue("@pedidopor", If(PedidoPor, ""))
        cmd4pc3.Parameters.AddWithValue("@idpadre", CStr(nuevaIDptpc))
        cmd4pc3.Parameters.AddWithValue("@empresa", empresa)
        cmd4pc3.Parameters.AddWithValue("@centro", centro)
        cmd4pc3.Parameters.AddWithValue("@departamento", If(Dpto, ""))
        cmd4pc3.Parameters.AddWithValue("@nexo", CStr(nuevaIDXtpc))
        cmd4pc3.Parameters.AddWithValue("@trabajador", CStr(nomtrabajadorseg))
        cmd4pc3.Parameters.AddWithValue("@idtrabajador", trabajadorseg)
        cmd4pc3.Parameters.AddWithValue("@dni", If(DNI, ""))
        cmd4pc3.Parameters.AddWithValue("@iddpto", CStr(iddptosel))
        cmd4pc3.Parameters.AddWithValue("@version", If(VERSIONsgt, ""))
        adp4pc3.Fill(dt4pc3)

        ' mensajeContra opens with the day count cuenta and gets one line per ticked row below.
        ' mensajeContrat gets only its greeting here and its closing after the loop.
        mensajeContra = "Se ha creado un contrato de " & cuenta & " dias del trabajador " & vbLf & nomtrabajadorseg & " de " & categoria & " con los siguientes dias y horas: " & vbLf & vbLf & ""
        mensajeContrat = "Hola, turnos para " & cliente2 & " : "

        ' Links every ticked row to the new request through NEXO and IDPADRE and sets the chosen
        ' worker. An error stops at that row, and since no transaction wraps these writes, the new
        ' request and the rows already updated stay as written.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then
                seguro = Trim(Fila.Cells("ID").Value)

                Try

                    Dim cmd4pc As SqlCommand
                    Dim adp4pc As SqlDataAdapter
                    Dim dt4pc As DataTable

                    cmd4pc = New SqlCommand("update Restauracion
                                                    set trabajador =@trabajador, idtrabajador =@idtrabajador, 
                                                    resuelta='N', confirmado='S', nexo = @nexo, idpadre = @idpadre,
                                                    cantidad = '1',  DNI = @dni,RECIBIDOPOR = @recibidopor,
                                                    FECHARECEPCION = @fecharecepcion,pedidopor = @pedidopor,LETRACONTRATO = 'D',
                                                    tipocontrato = 'DIARIO DE CONTRATO',DEPARTAMENTO = @departamento,FORMAPEDIDO = 'GSH VIPS'

                                                    from Restauracion
                                                    where id = @id ", ConexionPrivavia)
                    cmd4pc.Parameters.AddWithValue("@trabajador", CStr(nomtrabajadorseg))
                    cmd4pc.Parameters.AddWithValue("@idtrabajador", trabajadorseg)
                    cmd4pc.Parameters.AddWithValue("@nexo", CStr(nuevaIDXtpc))
                    cmd4pc.Parameters.AddWithValue("@idpadre", CStr(nuevaIDptpc))
                    cmd4pc.Parameters.AddWithValue("@dni", If(DNI, ""))
                    cmd4pc.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                    cmd4pc.Parameters.AddWithValue("@fecharecepcion", CStr(Date.Now))
                    cmd4pc.Parameters.AddWithValue("@pedidopor", If(PedidoPor, ""))
                    cmd4pc.Parameters.AddWithValue("@departamento", If(Dpto, ""))
                    cmd4pc.Parameters.AddWithValue("@id", CStr(seguro))
                    adp4pc = New SqlDataAdapter(cmd4pc)
                    dt4pc = New DataTable

                    adp4pc.Fill(dt4pc)


                Catch ex As Exception
                    MsgBox("Error al actualizar las presencias", vbCritical)
                    Exit Sub
                End Try

                Dim cmd4pca As SqlCommand
                Dim adp4pca As SqlDataAdapter
                Dim dt4pca As DataTable

                ' Reads the updated row back so the summary shows the stored values; Mid(..., 1,
                ' 10) keeps the date part of the date text.
                cmd4pca = New SqlCommand("select fechainicio,fechafin,horaentrada,horasalida,horas from Restauracion
                                                    where id = @id ", ConexionPrivavia)
                cmd4pca.Parameters.AddWithValue("@id", CStr(seguro))
                adp4pca = New SqlDataAdapter(cmd4pca)
                dt4pca = New DataTable

                adp4pca.Fill(dt4pca)

                Dim mensajecontraini As String = Mid(dt4pca.Rows(0)("fechainicio"), 1, 10)
                Dim mensajecontrafin As String = Mid(dt4pca.Rows(0)("fechafin"), 1, 10)
                Dim mensajeconhorai As String = Trim(dt4pca.Rows(0)("horaentrada"))
                Dim mensajeconhoraf As String = Trim(dt4pca.Rows(0)("horasalida"))
                Dim nhoras As String = Trim(dt4pca.Rows(0)("horas"))

                mensajeContra = mensajeContra & mensajecontraini & " de " & mensajeconhorai & " hasta las " & mensajeconhoraf & " con " & nhoras & " horas" & vbLf & ""

            End If
        Next

        mensajeContrat = mensajeContrat & ". ¿ok? Confirmame lo antes posible"

        Dim cmd5pc As SqlCommand
        Dim dt5pc As DataTable
        Dim adp5pc As SqlDataAdapter

        ' GETDATE() gives the server clock. The FROM on Restauracion needs at least one row in
        ' that table, and the insert above has just made one.
        cmd5pc = New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
        dt5pc = New DataTable
        adp5pc = New SqlDataAdapter(cmd5pc)

        Try

            adp5pc.Fill(dt5pc)

        Catch ex As Exception
            MsgBox("No se ha podido obtener la fecha del servidor", vbCritical)
            pantalla.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim fechaserver As String = CStr(dt5pc.Rows(0)("FECHASERVER"))

        ' With date text in the dd/mm/yyyy form the prompts ask for, añopc holds the day, mespc
        ' the month and diapc the year, and contra14pc joins them as yyyymmdd. Example: 05/03/2024
        ' gives 20240305, and fecha2pc rebuilds 05/03/2024 for the alerts.
        Dim añopc As String = Mid(fechainiciomenor, 1, 2)
        Dim mespc As String = Mid(fechainiciomenor, 4, 2)
        Dim diapc As String = Mid(fechainiciomenor, 7, 4)
        Dim contra14pc As Integer = diapc & mespc & añopc
        Dim fecha2pc As String = añopc & "/" & mespc & "/" & diapc


        Dim hora1pc As Integer = 0
        Dim min1pc As Integer = 0
        Dim hora2pc As Integer = 0
        Dim min2pc As Integer = 0


        ' The server date is split the same way into contra1pc, so the two yyyymmdd numbers
        ' compare as dates. The entry time "09:15" gives hora2pc 9 and min2pc 15.
        añopc = Mid(fechaserver, 1, 2)
        mespc = Mid(fechaserver, 4, 2)
        diapc = Mid(fechaserver, 7, 4)

        hora2pc = Mid(horaentrada, 1, 2)
        min2pc = Mid(horaentrada, 4, 2)


        Dim fechahoraactualvbPC As Date
        Dim fechahoraactualvbstrPC As String


        fechahoraactualvbPC = CDate(fechaserver)
        fechahoraactualvbstrPC = fechahoraactualvbPC.TimeOfDay.ToString   'Formato  "18:39:26"
        min1pc = Mid(fechahoraactualvbstrPC, 4, 2)
        hora1pc = Mid(fechahoraactualvbstrPC, 1, 2)

        Dim contra1pc As Integer = diapc & mespc & añopc


        ' Users whose VarAcceso is 10 or 5 skip both the past-date check and the 30-minute margin
        ' below.
        If VarAcceso <> "10" And VarAcceso <> "5" Then

            If contra14pc < contra1pc Then
                MsgBox("La fecha no puede ser inferior a la de hoy")
                pantalla.Cursor = Cursors.Default
                Exit Sub
            End If


        End If
        ' hoy and manana come from the local clock as text, while the margin below uses the
        ' server's hour and minute.
        Dim hoy As String = Mid(Date.Now, 1, 10)
        Dim manana As String = Mid(DateAdd("d", 1, hoy), 1, 10)
        Dim fechacontra As String = Mid(fechainiciomenor, 1, 10)


        If VarAcceso <> "10" And VarAcceso <> "5" Then

            If hoy = fechacontra Then

                ' Margin in minutes between the entry time and now. Example: entry 10:00 and
                ' server 09:40 give 600 - 580 = 20, which is under 30, so the run stops.
                If (hora2pc * 60 + min2pc) - (hora1pc * 60 + min1pc) < 30 Then
                    MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN")
                    pantalla.Cursor = Cursors.Default
                    Exit Sub
                End If

            End If
        End If
        ' Weekday counts from Sunday, so 1 is Sunday and 7 is Saturday, for the start date and for
        ' today.
        Dim fechaServDiaSem As Integer = Weekday(fechainiciomenor, FirstDayOfWeek.Sunday)
        Dim fechaServ As Integer = Weekday(Date.Now, FirstDayOfWeek.Sunday)
        Dim horaahora As String = Format(Date.Now, "HH:mm")


        Dim cmd233 As SqlCommand
        Dim dt233 As DataTable
        Dim adp233 As SqlDataAdapter

        ' The holiday table is read over ConexionSYDANIA, not the main connection. The database name
        ' in the query is built from ModoSG2.
        cmd233 = New SqlCommand("SELECT PRIVAVIA" & ModoSG2 & ".DBO.FESTIVOS.FECHA,PRIVAVIA" & ModoSG2 & ".DBO.FESTIVOS.TIPO FROM PRIVAVIA" & ModoSG2 & ".DBO.FESTIVOS
                        WHERE  fecha = @fecha ", ConexionSYDANIA)
        ' The holiday check looks only at the contract's first date.
        cmd233.Parameters.AddWithValue("@fecha", Mid(fechainiciomenor, 1, 10))

        dt233 = New DataTable
        adp233 = New SqlDataAdapter(cmd233)

        Try
            adp233.Fill(dt233)

        Catch ex As Exception
            MsgBox("ERROR AL BUSCAR LOS DIAS FESTIVOS DEL MES" & vbCrLf & ex.Message)
            pantalla.Cursor = Cursors.Default
            Exit Sub
        End Try


        ' And binds tighter than Or. Alerts go when the start is today and a holiday, or when the
        ' start falls on a weekend and is either today or tomorrow while today is also a weekend.
        ' In every case they go only when IDDPTO is neither 1 nor 2.
        If (dt233.Rows.Count > 0 And fechacontra = hoy Or ((fechaServDiaSem = 1 Or fechaServDiaSem = 7) And (fechacontra = hoy Or ((fechaServ = 1 Or fechaServ = 7) And (fechacontra = manana))))) AndAlso (IDDPTO <> "1" And IDDPTO <> "2") Then

            MandaMensajeAdminsc(Trim(cliente2), horaentrada, fecha2pc)
            MandaMensajeSupervisionsc(Trim(cliente2), horaentrada, fecha2pc)


        ElseIf (hora2pc = hora1pc + 1 Or hora2pc = hora1pc Or hora2pc = hora1pc + 2) And fechacontra = hoy Then
            MsgBox("PETICION ACEPTADA, YA SE HA AVISADO A ADMINISTRACION POR TELEGRAM PARA QUE HAGA EL CONTRATO RAPIDAMENTE", vbExclamation)

            If IDDPTO <> "1" And IDDPTO <> "2" Then
                MandaMensajeAdminsc(Trim(cliente2), horaentrada, fecha2pc)
                MandaMensajeSupervisionsc(Trim(cliente2), horaentrada, fecha2pc)

            Else

            End If


        ElseIf horaahora >= "18:00" And (fechacontra = hoy Or (fechacontra = manana And horaentrada < "11:00")) Then

            If IDDPTO <> "1" And IDDPTO <> "2" Then
                MandaMensajeAdminsc(Trim(cliente2), horaentrada, fecha2pc)
                MandaMensajeSupervisionsc(Trim(cliente2), horaentrada, fecha2pc)
            End If

        Else
        End If

        ListBox1VPETTSC.Visible = False

        ' recarga is the delegate the caller passed; for this screen it is RecargaPresencias. It
        ' runs before the shared worker fields are cleared.
        recarga()

        ' SYDANIATraPC and NomTraPC are cleared so a later run does not pick up this worker.
        trabajadorseg = ""
        nomtrabajadorseg = ""
        pantalla.Cursor = Cursors.Default

        SYDANIATraPC = ""
        NomTraPC = ""
        CantiDataPC = 0

        ' The summary lists each ticked row's date and times as read back from the database.
        MsgBox(mensajeContra, vbInformation)
    End Sub

    ''' <summary>
    ''' This screen's reload after a cover: the 'PRESENCIA SIN' requests of the chosen centre and dates.
    ''' </summary>
    Private Sub RecargaPresencias()

        ' The company is fixed at 1 and the centre code comes from the combo text; an empty or
        ' unknown choice falls back to centre 1, the same as Madrid.
        valorEmpresa = "1"


        Select Case ComboBox2VPETTSC.SelectedItem


            Case "Madrid"
                valorCentro = "1"


            Case "Guadalajara"
                valorCentro = "19"

            Case "Malaga"
                valorCentro = "2"

            Case "Sevilla"
                valorCentro = "3"

            Case "Servicios internos"
                valorCentro = "99"

            Case Else
                valorCentro = "1"

        End Select

        ' Empties the table currently bound before a new one replaces it.
        dtLimpia = DataGridView1VPETTSC.DataSource

        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If


        USUARIOTXT = ""
        ' The date range is the first 10 characters of each picker's value text, sent as query
        ' parameters.
        USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)

        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)


        ' Cadena1 holds extra WHERE conditions pasted into the SQL; each typed value has its
        ' single quotes doubled before it goes in.
        Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"
        cadenita3 = ""

        If TextBox1VPETTSC.Text <> "" Then
            TTIALD = TextBox1VPETTSC.Text

            If Cadena1 = "" Then

                Cadena1 = Cadena1 & " and idtrabajador = '" & Replace(TTIALD, "'", "''") & "'"

            Else
                Cadena1 = Cadena1 & " and idtrabajador = '" & Replace(TTIALD, "'", "''") & "'"

            End If

        End If
        If TextBox11VPETTSC.Text <> "" Then

            If Cadena1 = "" Then

                Cadena1 = Cadena1 & " and idcliente = '" & Replace(TextBox11VPETTSC.Text, "'", "''") & "'"


            Else
                Cadena1 = Cadena1 & " and idcliente = '" & Replace(TextBox11VPETTSC.Text, "'", "''") & "'"


            End If


        End If


        If ComboBox3VPETTSC.Text <> "" Then

            CLI2 = ComboBox3VPETTSC.SelectedValue

            If Cadena1 = "" Then

                Cadena1 = Cadena1 & " and idsubcliente = '" & Replace(CLI2, "'", "''") & "' "


            Else
                Cadena1 = Cadena1 & " and idsubcliente = '" & Replace(CLI2, "'", "''") & "' "


            End If

        End If
        Dim Selector As Object
        Dim cadenafinal As String = ""
        ' With CheckBox6VPETT ticked, identical requests collapse into one row that shows MIN(id),
        ' with FALTAN as their count. Otherwise id is part of the grouping, so each row has FALTAN
        ' 1. Example: three equal requests give one row with FALTAN 3.
        If CheckBox6VPETT.Checked Then
            Selector = "MIN(id) AS ID"
            cadenafinal = " GROUP BY  cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "
        Else
            Selector = "ID"
            cadenafinal = " GROUP BY  id,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "
        End If

        If DataGridView1VPETTSC.CurrentCell IsNot Nothing Then
            DataGridView1VPETTSC.CurrentCell.Selected = False
        End If


        ' The inner query takes rows in the date range for the company and centre, from bbdd 1 or
        ' reserved in bbdd 2 by the current user. It also requires IDDPTO above '2' compared as
        ' text and ESTADO not F or C. The outer column order fixes the column indexes used below.
        Dim cmd1 As SqlCommand = New SqlCommand("SELECT distinct " & Selector & ",cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        cast(idsubcliente as NVARCHAR) + ' ' + subCLIENTE as subcliente,COUNT(*) AS FALTAN,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
        rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato ,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
        FROM (SELECT DISTINCT  id,CLIENTE, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, HORAENTRADA,HORASALIDA,horas,
		 SALON, GRUPO,PROYECTO, PEDIDOPOR , OBSERVACIONES, GUARDIA, departamento, empresa,centro,
         idcliente,idsubcliente, RECIBIDOPOR,IDCATEGORIA,IDMULTIPLE,IDDPTO,OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
		 FROM Restauracion 
         WHERE  (fechainicio >= @usuariotxt and  (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = @nombreacceso))  and IDDPTO > '2' and
         fechainicio <= @usuariotxt2) AND (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "') " & Cadena1 & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) ) a " & cadenafinal & "
          
         order by FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA", ConexionPrivavia)
        cmd1.Parameters.AddWithValue("@usuariotxt", USUARIOTXT)
        cmd1.Parameters.AddWithValue("@nombreacceso", Trim(NOMBREACCESO))
        cmd1.Parameters.AddWithValue("@usuariotxt2", USUARIOTXT2)
        Dim adp1 As SqlDataAdapter = New SqlDataAdapter(cmd1)
        Dim dt1 As DataTable = New DataTable

        adp1.Fill(dt1)

        DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White


        Dim reginumero As Integer = dt1.Rows.Count

        DataGridView1VPETTSC.DataSource = dt1

        ' The three unbound columns are inserted only on the first load, so data columns start at
        ' index 3. Index 3 is the ID, 6 FALTAN, 8 IDTRABAJADOR, and 21 to 34 the hidden columns
        ' from empresa to BBDD.
        If contaCOM2 = 0 Then

            DataGridView1VPETTSC.Columns.Insert(0, celdapc)
            DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
            DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)
            contaCOM2 = 1
        End If


        DataGridView1VPETTSC.Columns(3).HeaderText = "Nº"
        DataGridView1VPETTSC.Columns(3).Width = 60
        DataGridView1VPETTSC.Columns(4).HeaderText = "Cliente"
        DataGridView1VPETTSC.Columns(4).Width = 170
        DataGridView1VPETTSC.Columns(5).HeaderText = "Subcliente"
        DataGridView1VPETTSC.Columns(5).Width = 120
        DataGridView1VPETTSC.Columns(6).HeaderText = "F"
        DataGridView1VPETTSC.Columns(6).Width = 35

        DataGridView1VPETTSC.Columns(7).HeaderText = "Categoria"
        DataGridView1VPETTSC.Columns(7).Width = 145

        DataGridView1VPETTSC.Columns(8).HeaderText = "SYDANIA"
        DataGridView1VPETTSC.Columns(8).Width = 40

        DataGridView1VPETTSC.Columns(9).HeaderText = "Trabajador"
        DataGridView1VPETTSC.Columns(9).Width = 200

        DataGridView1VPETTSC.Columns(10).HeaderText = "Inicio"
        DataGridView1VPETTSC.Columns(10).Width = 70

        DataGridView1VPETTSC.Columns(11).HeaderText = "Fin"
        DataGridView1VPETTSC.Columns(11).Width = 70
        DataGridView1VPETTSC.Columns(12).HeaderText = "Entrada"
        DataGridView1VPETTSC.Columns(12).Width = 45
        DataGridView1VPETTSC.Columns(13).HeaderText = "Salida"
        DataGridView1VPETTSC.Columns(13).Width = 45

        DataGridView1VPETTSC.Columns(14).HeaderText = "H"
        DataGridView1VPETTSC.Columns(14).Width = 40

        DataGridView1VPETTSC.Columns(15).HeaderText = "Salon"
        DataGridView1VPETTSC.Columns(15).Width = 100
        DataGridView1VPETTSC.Columns(16).HeaderText = "Grupo"
        DataGridView1VPETTSC.Columns(16).Width = 100
        DataGridView1VPETTSC.Columns(17).HeaderText = "Proyecto"
        DataGridView1VPETTSC.Columns(17).Width = 100

        DataGridView1VPETTSC.Columns(18).HeaderText = "Observaciones"
        DataGridView1VPETTSC.Columns(18).Width = 100
        DataGridView1VPETTSC.Columns(19).HeaderText = "Pedido"
        DataGridView1VPETTSC.Columns(19).Width = 75
        DataGridView1VPETTSC.Columns(20).HeaderText = "Dpto."
        DataGridView1VPETTSC.Columns(20).Width = 80
        DataGridView1VPETTSC.Columns(21).Visible = False
        DataGridView1VPETTSC.Columns(22).Visible = False
        DataGridView1VPETTSC.Columns(23).Visible = False
        DataGridView1VPETTSC.Columns(24).Visible = False
        DataGridView1VPETTSC.Columns(25).Visible = False
        DataGridView1VPETTSC.Columns(26).Visible = False
        DataGridView1VPETTSC.Columns(27).Visible = False
        DataGridView1VPETTSC.Columns(28).Visible = False
        DataGridView1VPETTSC.Columns(29).Visible = False
        DataGridView1VPETTSC.Columns(30).Visible = False
        DataGridView1VPETTSC.Columns(31).Visible = False
        DataGridView1VPETTSC.Columns(32).Visible = False
        DataGridView1VPETTSC.Columns(33).Visible = False
        DataGridView1VPETTSC.Columns(34).Visible = False

        ' Colours the first 28 header cells, indexes 0 to 27.
        Dim i1 As Integer = 0
        Do
            DataGridView1VPETTSC.Columns(i1).HeaderCell.Style.BackColor = Orange
            i1 = i1 + 1
        Loop While i1 <= 27

        DataGridView1VPETTSC.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        SUMA = 0
        SUMA2 = 0

        Dim otrosSYDANIA As Integer = 0
        Dim nuestrosSYDANIA As Integer = 0
        Dim fechaini As String = ""

        ' otrosSYDANIA adds FALTAN over 'PRESENCIA SIN' rows, and nuestrosSYDANIA counts the rows that
        ' already name a worker. Example: FALTAN of 3, 1 and 2 with one worker named gives 6 and
        ' 1, shown as 5 still open.
        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows

            If Not Fila.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(Fila.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then

                    otrosSYDANIA = otrosSYDANIA + Trim(Fila.Cells("faltan").Value)

                End If

                If Not Fila.Cells("TRABAJADOR").Value Is DBNull.Value Then

                    If Trim(Fila.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(Fila.Cells("TRABAJADOR").Value) <> "" Then


                        nuestrosSYDANIA = nuestrosSYDANIA + 1

                    End If

                End If
            End If

            ' Rows arrive ordered by FECHAINICIO, so this marks the first row of each date.
            ' Example: dates 3, 3 and 4 colour rows one and three.
            If Trim(Fila.Cells("FECHAINICIO").Value) <> fechaini Then


                Fila.DefaultCellStyle.BackColor = Color.LightSalmon
                fechaini = Trim(Fila.Cells("FECHAINICIO").Value)

            End If


            ' Rows that the current user has reserved in bbdd 2 come back ticked on load.
            If Not Fila.Cells("BBDD").Value Is DBNull.Value And Not Fila.Cells("USUARIORESERVA").Value Is DBNull.Value Then

                If Trim(Fila.Cells("BBDD").Value) = "2" And Trim(Fila.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    Fila.Cells("selpc").Value = True

                End If

            End If

        Next

        ' Label13VPETTSC and Label11VPETTSC both show the rows with a worker, and Label15VPETTSC
        ' shows the count still open.
        Dim actuales As Integer = otrosSYDANIA - nuestrosSYDANIA

        Label13VPETTSC.Text = CStr(nuestrosSYDANIA)
        Label15VPETTSC.Text = CStr(actuales)
        Label11VPETTSC.Text = CStr(nuestrosSYDANIA)


    End Sub


End Class
