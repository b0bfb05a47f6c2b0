' Handles a button that turns the grid rows ticked in Selpc into one call-up PDF for a single
' worker and records it in the database. A chain of checks runs first on the ticked rows and then
' against existing RESTAURACION rows. Each failed check shows a message and ends the handler
' before anything is written. Once all pass, the PDF is built on a network share, a DOCUMENTOS row
' is inserted and SQL Server loads the file into it. Each petition then gets a DETALLEDOCUMENTOS
' row and is marked sent. Class fields such as PorraDoc, lasfechaspc and ElCodigoOrden carry state
' between steps.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Deployment.Application

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most locals are Object values filled from Trim of cell values, so comparing two of them is a
    ''' text comparison unless the other side is a typed Date or Decimal. Most validation failures
    ''' set VarDeVuelta to 0 before leaving.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1lla.Click
        Me.TopMost = True
        Dim contador As Integer = 0
        ' Variables ending in P hold the previously processed ticked row and those ending in N
        ' hold the current one. The P set is first filled from the reference row and then rolled
        ' forward row by row.
        Dim idclienteP, idclienteN, idsubclienteP, idsubclienteN, idcategoriaP, categoria As Object
        Dim fechainicioP, fechainicioN, fechafinP, fechafinN As Object
        Dim horainicioP, horaInicioN, horafinP, horaFinN As Object
        Dim nomtra, trabajadoraux As Object
        Dim aux3 As Integer = 0
        ' fechaminima starts later than, and fechamaxima earlier than, any real row, so the first
        ' selected row replaces both. After the loops they hold the earliest start date and the
        ' latest end date of the selection.
        Dim fechaminima As DateTime = "1/1/2921", fechamaxima As DateTime = "1/1/2000"
        Dim IDPC, IDPCfila As Object
        Dim idtrabajadoraux As String = ""
        Dim idtra As String = ""
        Dim emptra As String = ""
        Dim centtra As String = ""
        Dim clitra As String = ""
        Dim subclitra As String = ""
        Dim camtra As String = ""
        ' horas, horaspc and horasP receive cell text through implicit conversion to Decimal.
        ' totalhoras is the running per-day total and is used only by the eight-hour check.
        Dim horas As Decimal, horaspc As Decimal, horasP As Decimal, iddpto As Decimal, totalhoras As Decimal = 0
        Dim empresa As String = ""
        Dim centro As String = ""
        Dim cliente As String = ""
        Dim valorElegido As Integer = 0

        DataGridView1VPETTSC.Select()
        Dim PCSELECCIONADAS As Integer = 0
        Dim trabajador As Integer = 0
        Dim codigoordenINICIO As String, codigoordenFIN As String
        Dim contratoCarpeta As Object
        Dim dias As Long
        Dim desde, hasta, horafinPC, salse, gruse, proyse As Object, sup As Object
        Dim empresaNomDOS, centroNomDOS As Object
        Dim fuenteBase As BaseFont
        Dim elcuenta As Object

        '2.1 CONTAR LAS PRESENCIAS SELECCIONADAS CON TRABAJADOR Y RECOGER EL CODIGO DE ORDEN
        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
            ' First pass: PCSELECCIONADAS counts ticked rows that have a worker. ElCodigoOrden
            ' ends up holding the order code of the last such row with a non-null code, which is
            ' the code printed on the PDF. A ticked row without a worker is not counted, and its
            ' code is ignored.
            Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
            If Sel Then
                If Not row.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                    PCSELECCIONADAS = PCSELECCIONADAS + 1
                    If Not row.Cells("codigoorden").Value Is DBNull.Value Then
                        ElCodigoOrden = Trim(row.Cells("codigoorden").Value)
                    End If
                End If
            End If
        Next

        '2.2 COMPROBAMOS QUE NO HAY CONTRATOS SELECCIONADOS YA FIRMADOS
        Dim estadoacumulado As Integer = 0
        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
            Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
            If Sel Then
                If Not row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value Then
                    ' One ticked row with ESTADODOCUMENTO F or A is enough to make estadoacumulado
                    ' positive, and then nothing else runs. Null states and any other letter pass
                    ' this check.
                    If Trim(row.Cells("ESTADODOCUMENTO").Value) = "F" Or Trim(row.Cells("ESTADODOCUMENTO").Value) = "A" Then
                        estadoacumulado = estadoacumulado + 1
                    End If
                End If
            End If
        Next

        If estadoacumulado > 0 Then
            MsgBox("Ya esta firmado alguno de los llamaminentos", MsgBoxStyle.Critical)
            estadoacumulado = 0
        Else
            '2.3 para verificar que no suma mas de 8 horas cada dia
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                ' Each ticked row is compared only with the ticked row before it in grid order.
                ' fechainicioP and horainicioP start empty, so the first row never matches. They
                ' are overwritten later with the reference row's values once this loop is done.
                Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                If Sel Then
                    fechainicioN = Trim(row.Cells("fechainicio").Value)
                    horaInicioN = Trim(row.Cells("horaentrada").Value)
                    ' Two consecutive ticked rows with the same start date and the same entry time
                    ' are treated as the same request and are rejected. Equal rows separated by a
                    ' row of another day are not caught by this test.
                    If fechainicioP = fechainicioN And horainicioP = horaInicioN Then
                        MsgBox("Ya has seleccionada una peticion igual", MsgBoxStyle.Critical)
                        VarDeVuelta = 0
                        Exit Sub
                    Else
                        If fechainicioP = fechainicioN Then
                            ' Hours are converted from the cell text and added to that day's
                            ' running total when both start on the same date. For example, 5
                            ' then 4 hours gives 9, which is over 8 and is rejected.
                            totalhoras = totalhoras + Trim(row.Cells("horas").Value)
                            If totalhoras > 8 Then
                                MsgBox("Ya has seleccionada presencias que suman mas de 8 horas en el mismo dia", MsgBoxStyle.Critical)
                                VarDeVuelta = 0
                                Exit Sub
                            End If
                        Else
                            ' The total restarts at this row's hours when the day changes, so rows of
                            ' the same day keep adding up. Three 3-hour shifts on one day give 6 and
                            ' then 9, and the third is rejected.
                            totalhoras = Trim(row.Cells("horas").Value)
                        End If
                    End If
                    ' The current row moves into the previous-row slots. Because the total
                    ' restarts whenever the date changes, rows of one day are only summed together
                    ' when they are adjacent in grid order.
                    horainicioP = horaInicioN
                    fechainicioP = fechainicioN
                End If
            Next

            '2.4 RECOGER LOS TRABAJADORES DE LAS PRESENCIAS SELECCIONADAS
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                ' Second pass. valorElegido counts every ticked row, with or without a worker.
                ' IDPC and VatIDPC end up holding the ID of the last ticked row. The first ticked
                ' row with a worker is stored at index 0 of varnomtraID and varnomtraNom.
                Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                If Sel Then
                    valorElegido = valorElegido + 1
                    IDPC = Trim(row.Cells("ID").Value)
                    VatIDPC = Trim(row.Cells("ID").Value)
                    If Not row.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                        idtrabajadoraux = Trim(row.Cells("IDTRABAJADOR").Value)
                        nomtra = Trim(row.Cells("TRABAJADOR").Value)
                        If trabajador > 0 Then
                            PCSELECCIONADAS = PCSELECCIONADAS - 1
                            For indiceTra As Integer = 0 To PCSELECCIONADAS
                                If varnomtraID(indiceTra) <> Trim(row.Cells("IDTRABAJADOR").Value) And varnomtraID(indiceTra) IsNot Nothing Then
                                    varnomtraID(trabajador) = Trim(row.Cells("IDTRABAJADOR").Value)
                                    varnomtraNom(trabajador) = Trim(row.Cells("TRABAJADOR").Value)
                                    trabajador = trabajador + 1
                                End If
                            Next
                        Else
                            varnomtraID(trabajador) = Trim(row.Cells("IDTRABAJADOR").Value)
                            varnomtraNom(trabajador) = Trim(row.Cells("TRABAJADOR").Value)
                            trabajador = trabajador + 1
                        End If
                    End If
                End If
            Next

            ' With no ticked rows at all, only the message is shown and no further step runs.
            If valorElegido = 0 Then
                MsgBox("No has seleccionado ningún registro", MsgBoxStyle.Critical)
                VarDeVuelta = 0
            Else
                ' IDPC is the last ticked row's ID here, so this pass skips that row. idtra and
                ' trabajadoraux are left with the worker of the last other ticked row that has
                ' one, and later passes overwrite both again.
                For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                    Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                    If Sel Then
                        IDPCfila = Trim(row.Cells(("ID")).Value)
                        If IDPC = IDPCfila Then

                        Else
                            If Not row.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                                idtra = Trim(row.Cells(("IDTRABAJADOR")).Value)
                                trabajadoraux = Trim(row.Cells(("TRABAJADOR")).Value)
                            End If
                        End If
                    End If
                Next

                '2.5 PRIMERA PRESENCIA SELECCIONADA
                For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                    ' Reference row: the first ticked row fills the P values and the names shown
                    ' on the PDF (company, centre, client, subclient, category), and it counts as
                    ' the first day in contador. Exit For stops after it. IDPC now becomes this
                    ' row's ID, which the next pass uses to skip the row.
                    Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                    If Sel Then
                        emptra = Trim(row.Cells(("EMPRESA")).Value)
                        centtra = Trim(row.Cells("CENTRO").Value)
                        clitra = Trim(row.Cells("CLIENTE2").Value)
                        subclitra = Trim(row.Cells("SUBCLIENTE2").Value)
                        camtra = Trim(row.Cells("CATEGORIA").Value)
                        IDPC = Trim(row.Cells("ID").Value)
                        idclienteP = Trim(row.Cells("IDCLIENTE").Value)
                        idsubclienteP = Trim(row.Cells("IDSUBCLIENTE").Value)
                        idcategoriaP = Trim(row.Cells("IDCATEGORIA").Value)
                        fechainicioP = Trim(row.Cells("FECHAINICIO").Value)
                        fechafinP = Trim(row.Cells("FECHAFIN").Value)
                        horainicioP = Trim(row.Cells("HORAENTRADA").Value)
                        horafinP = Trim(row.Cells("HORASALIDA").Value)
                        horas = Trim(row.Cells("HORAS").Value)
                        horasP = Trim(row.Cells("HORAS").Value)
                        iddpto = Trim(row.Cells("Iddpto").Value)
                        PedidoPor = Trim(row.Cells("PEDIDOPOR").Value)
                        If Not row.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                            idtrabajadoraux = Trim(row.Cells("IDTRABAJADOR").Value)
                            nomtra = Trim(row.Cells("TRABAJADOR").Value)
                        End If

                        contador = contador + 1
                        ' fechainicioP holds text, so this comparison converts it to a date.
                        ' Because of the initial bounds, the reference row always sets both
                        ' limits.
                        If fechainicioP < fechaminima Then
                            fechaminima = CDate(fechainicioP)
                        End If

                        If fechafinP > fechamaxima Then
                            fechamaxima = CDate(fechafinP)
                        End If
                        Exit For
                    End If
                Next

                '2.6 RESTO DE PRESENCIAS SELECCIONADAS
                For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                    ' Every other ticked row is checked against the row processed just before it,
                    ' since the P values are rolled forward at the end of each iteration. Client,
                    ' subclient and category must match the previous row each time, so the chain
                    ' forces all ticked rows to share the reference row's values.
                    Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                    If Sel Then
                        IDPCfila = Trim(row.Cells(("ID")).Value)
                        If IDPC = IDPCfila Then

                        Else
                            idclienteN = Trim(row.Cells(("IDCLIENTE")).Value)
                            idsubclienteN = Trim(row.Cells(("IDSUBCLIENTE")).Value)
                            categoria = Trim(row.Cells(("IDCATEGORIA")).Value)
                            fechainicioN = Trim(row.Cells("FECHAINICIO").Value)
                            fechafinN = Trim(row.Cells("FECHAFIN").Value)
                            horaInicioN = Trim(row.Cells("HORAENTRADA").Value)
                            horaFinN = Trim(row.Cells("HORASALIDA").Value)
                            horaspc = Trim(row.Cells("HORAS").Value)
                            iddpto = Trim(row.Cells("Iddpto").Value)
                            ' When a row has no worker, idtra keeps the previous row's worker, so
                            ' the same-worker test below still compares a value.
                            If Not row.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                                idtra = Trim(row.Cells(("IDTRABAJADOR")).Value)
                                trabajadoraux = Trim(row.Cells(("TRABAJADOR")).Value)
                            End If

                            If fechainicioN < fechaminima Then
                                fechaminima = CDate(fechainicioN)
                            End If

                            If fechafinN > fechamaxima Then
                                fechamaxima = CDate(fechafinN)
                            End If

                            ' Each non-reference row adds one day to contador and its hours to
                            ' horas. contador is later compared with the calendar span of the
                            ' whole selection.
                            contador = contador + 1
                            horas = horas + horaspc
                            If (idclienteN <> idclienteP) Or (idsubclienteN <> idsubclienteP) Or (categoria <> idcategoriaP) Then
                                MsgBox("Cliente, subcliente o categoría distintos. Estos campos deben ser iguales", MsgBoxStyle.Critical)
                                VarDeVuelta = 0
                                Exit Sub
                            End If

                            ' idtrabajadoraux holds the reference row's worker, and a row with a
                            ' different worker is rejected. When either side is empty the test is
                            ' skipped, so rows without a worker can be mixed into the selection.
                            If idtra <> idtrabajadoraux And idtra <> "" And idtrabajadoraux <> "" Then
                                idtra = ""
                                trabajadoraux = ""
                                MsgBox("Tiene que ser el mismo trabajador", MsgBoxStyle.Critical)
                                VarDeVuelta = 0
                                Exit Sub
                            End If

                            ' A row on the same date as the previous row takes back the day just
                            ' added when this time test holds, so several shifts on one day count
                            ' once. Example: two shifts on the first day and one on the next give
                            ' contador 3 - 1 = 2, which matches dias = 2.
                            If (horaInicioN < horafinP Or horaFinN > horainicioP) And fechainicioN = fechainicioP Then
                                contador = contador - 1
                            End If

                            ' Rejects a same-day overlap with the previous row: equal start, equal
                            ' end, or a start inside the previous shift. Times are compared as
                            ' text, so values of the same width such as 08:00 are needed. Example:
                            ' 08:00-12:00 then 10:00-14:00 gives 10:00 > 08:00 and 12:00 > 10:00,
                            ' so it is rejected. 08:00-12:00 then 12:00-16:00 passes.
                            If fechainicioN = fechainicioP And (horaInicioN = horainicioP Or horaFinN = horafinP Or horaInicioN > horainicioP And horafinP > horaInicioN) Then
                                MsgBox("Se solapan las fechas o las horas en las presencias, haz la selección correcta", MsgBoxStyle.Critical)
                                VarDeVuelta = 0
                                Exit Sub
                            End If

                            horainicioP = horaInicioN
                            horafinP = horaFinN
                            fechainicioP = fechainicioN
                            idclienteP = idclienteN
                            idsubclienteP = idsubclienteN
                            idcategoriaP = categoria
                        End If
                    End If
                Next

                codigoordenINICIO = "1/1/2000"
                codigoordenFIN = "1/1/2000"
                ' dias is the inclusive span from the earliest start to the latest end. A
                ' selection from the 3rd to the 5th gives 2 + 1 = 3. A span of zero or less, or
                ' above 31 days, is refused.
                dias = DateDiff("d", fechaminima, fechamaxima) + 1

                If dias <= 0 Or dias > 31 Then
                    MsgBox("Las fechas no son correctas", MsgBoxStyle.Critical)
                    VarDeVuelta = 0
                Else
                    ' Exactly one day of rows per calendar day is required, so dias must equal
                    ' contador after same-day rows were folded together. Selecting the 3rd and the
                    ' 5th without the 4th gives dias 3 but contador 2, which is reported as not
                    ' consecutive.
                    If dias <> contador Then
                        MsgBox("No son dias consecutivos, haz una nueva selección", MsgBoxStyle.OkOnly)
                        Me.Cursor = Cursors.Default
                        VarDeVuelta = 0
                    Else
                        'BUSCAR DOCUMENTOS DUPLICADOS DE LA PRESENCIA
                        Dim sentenciaEliminarDuplicadoId As SqlCommand
                        Dim tablaEliminarDuplicadoId As DataTable
                        Dim adaptadorElimDuplicadoId As SqlDataAdapter
                        ' Looks for documents in state E that are already linked to the reference
                        ' petition IDPC. If this query fails, the handler stops before any PDF or
                        ' row is written.
                        sentenciaEliminarDuplicadoId = New SqlCommand("SELECT [DDPIDDOCUMENTO]
        FROM [PRIVAVIA].[dbo].[DETALLEDOCUMENTOS] inner join DOCUMENTOS on DDPIDDOCUMENTO = DSID
        where DSESTADODOC = 'E' and DDPIDPETICIONSG = @idpeticion", ConexionPrivavia)
                        sentenciaEliminarDuplicadoId.Parameters.AddWithValue("@idpeticion", Convert.ToString(IDPC))
                        tablaEliminarDuplicadoId = New DataTable
                        adaptadorElimDuplicadoId = New SqlDataAdapter(sentenciaEliminarDuplicadoId)
                        Try
                            adaptadorElimDuplicadoId.Fill(tablaEliminarDuplicadoId)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener el ID de las presencias para eliminar duplicados", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        If tablaEliminarDuplicadoId.Rows.Count > 0 Then
                            Dim idRepetido As String = Convert.ToString(tablaEliminarDuplicadoId.Rows(0)("DDPIDDOCUMENTO"))

                            Dim sentenciaOpcionalEliminarDuplicado As SqlCommand
                            Dim tablaOpcionEliminarDuplicado As DataTable
                            Dim adaptadorOpcionElimDuplicado As SqlDataAdapter
                            sentenciaOpcionalEliminarDuplicado = New SqlCommand("SELECT [DDPIDDOCUMENTO]
        FROM [PRIVAVIA].[dbo].[DETALLEDOCUMENTOS] inner join DOCUMENTOS on DDPIDDOCUMENTO = DSID
        where DSESTADODOC = 'E' and DDPIDPETICIONSG = @idpeticion", ConexionPrivavia)
                            sentenciaOpcionalEliminarDuplicado.Parameters.AddWithValue("@idpeticion", idRepetido)
                            tablaOpcionEliminarDuplicado = New DataTable
                            adaptadorOpcionElimDuplicado = New SqlDataAdapter(sentenciaOpcionalEliminarDuplicado)
                            Try
                                adaptadorOpcionElimDuplicado.Fill(tablaOpcionEliminarDuplicado)
                            Catch ex As Exception
                                MsgBox("No se ha podido eliminar el documento duplicado", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                        End If

                        'LA PCT PERMITE VER POR LAS PRESENCIAS DE CADA FECHA SI HAY SOLAPAMIENTO CON LAS YA EXISTENTES
                        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                            ' Overlap check, one ticked row at a time. desde is the row's date,
                            ' hasta its entry time and horafinPC its exit time, all passed as text
                            ' and converted by SQL Server.
                            Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                            If Sel Then
                                desde = Trim(row.Cells("fechainicio").Value)
                                hasta = Trim(row.Cells("horaentrada").Value)
                                horafinPC = Trim(row.Cells("horasalida").Value)

                                ' idtra and trabajadoraux are overwritten for every selected
                                ' row that has a worker. After the loop they hold the last such
                                ' row's worker, which is the one used for the name lookup, the
                                ' document and the log.
                                If Not row.Cells("idtrabajador").Value Is DBNull.Value Then
                                    idtra = Trim(row.Cells("idtrabajador").Value)
                                    trabajadoraux = Trim(row.Cells("trabajador").Value)
                                End If

                                Dim sentenciaPCT As SqlCommand
                                Dim tablaPCT As DataTable
                                Dim adaptadorPCT As SqlDataAdapter

                                ' Fetches the worker's still-open daily contract rows on that date
                                ' for the current company and centre. Rows with ESTADO F or C are
                                ' left out, and rows with a null ESTADO are included.
                                sentenciaPCT = New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro
         AND fechainicio = @desde and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                                sentenciaPCT.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                                sentenciaPCT.Parameters.AddWithValue("@centro", valorCentroPS)
                                sentenciaPCT.Parameters.AddWithValue("@desde", Convert.ToString(desde))
                                sentenciaPCT.Parameters.AddWithValue("@idtrabajador", idtra)
                                adaptadorPCT = New SqlDataAdapter(sentenciaPCT)
                                tablaPCT = New DataTable

                                Try
                                    adaptadorPCT.Fill(tablaPCT)
                                Catch ERROR_PCT As Exception
                                    MsgBox("Error al ver las presencias del dia")
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try
                                Dim cantidadpct As Integer = tablaPCT.Rows.Count
                                ' These class fields are cleared for each ticked row. They then
                                ' hold, in turn, each existing row's date (the first 10 characters
                                ' of its string form) and its times.
                                fechfin2x = ""
                                fechini2x = ""
                                horini2x = ""
                                horfin2x = ""
                                For indicePCT As Integer = 0 To cantidadpct - 1
                                    fechfin2x = Mid(Convert.ToString(tablaPCT.Rows(indicePCT)("FECHAFIN")), 1, 10)
                                    fechini2x = Mid(Convert.ToString(tablaPCT.Rows(indicePCT)("fechainicio")), 1, 10)
                                    horini2x = Trim(Convert.ToString(tablaPCT.Rows(indicePCT)("horaentrada")))
                                    horfin2x = Trim(Convert.ToString(tablaPCT.Rows(indicePCT)("horasalida")))
                                    'SI EXISTE ES QUE HAY UN SOLAPAMIENTO
                                    Dim sentenciaSolapamiento As SqlCommand
                                    Dim tablaSolapamiento As DataTable
                                    Dim adaptadorSolapamiento As SqlDataAdapter

                                    ' Tests whether the new shift's start plus one minute, or its
                                    ' end minus one minute, falls inside the existing shift from
                                    ' fechaini/horaini to fechafin/horafin. The one-minute nudge
                                    ' lets shifts that only touch pass. Existing 08:00-12:00 with
                                    ' new 12:00-16:00 gives 12:01 and 15:59, both outside. New
                                    ' 11:00-15:00 gives 11:01, which is inside, so it is an
                                    ' overlap.
                                    sentenciaSolapamiento = New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @desde) + CONVERT(DATETIME, @hasta))) 
            BETWEEN (CONVERT(DATETIME, @fechaini) + CONVERT(DATETIME, @horaini) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horafin) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @desde) + CONVERT(DATETIME, @horasalida) )) 
            BETWEEN (CONVERT(DATETIME, @fechaini) + CONVERT(DATETIME, @horaini) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horafin) )))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @desde AND IDTRABAJADOR = @idtrabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                                    sentenciaSolapamiento.Parameters.AddWithValue("@desde", Convert.ToString(desde))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@hasta", Convert.ToString(hasta))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@horasalida", Convert.ToString(horafinPC))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@fechaini", Convert.ToString(fechini2x))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@horaini", Convert.ToString(horini2x))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@fechafin", Convert.ToString(fechfin2x))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@horafin", Convert.ToString(horfin2x))
                                    sentenciaSolapamiento.Parameters.AddWithValue("@idtrabajador", idtra)
                                    adaptadorSolapamiento = New SqlDataAdapter(sentenciaSolapamiento)
                                    tablaSolapamiento = New DataTable

                                    Try
                                        adaptadorSolapamiento.Fill(tablaSolapamiento)
                                    Catch ERROR_PCT As Exception
                                        MsgBox("Error al verificar solapamientos")
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try
                                    Dim cantidadcogida As Integer = tablaSolapamiento.Rows.Count

                                    ' Any overlap shows the NONONORES dialog modally and ends the
                                    ' whole call-up. When VarAcceso is "10", overlaps are ignored
                                    ' and the loop continues.
                                    If cantidadcogida > 0 And VarAcceso <> "10" Then
                                        NONONORES.ShowDialog()
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End If
                                Next
                            End If
                        Next

                        'RECOGER LAS JORNADAS SELECCIONADAS
                        cuentalasfechas = 0
                        ' Last pass over the ticked rows, in grid order. lasfechaspc and lashoras
                        ' receive each row's id and entry time at index cuentalasfechas, which
                        ' ends equal to the number of ticked rows. CliTraMensual, CatTraMensual
                        ' and HEPC keep the last row's values; client and category are equal
                        ' across rows by the earlier check.
                        Dim pruebacentro As String = ""
                        Dim HEPC As String = ""

                        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                            Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                            If Sel Then
                                CliTraMensual = Trim(row.Cells("idcliente").Value)
                                pruebacentro = Trim(row.Cells("centro").Value)
                                CatTraMensual = Trim(row.Cells("idcategoria").Value)
                                lasfechaspc(cuentalasfechas) = Trim(row.Cells("id").Value)
                                lashoras(cuentalasfechas) = Trim(row.Cells("horaentrada").Value)
                                HEPC = Trim(row.Cells("horaentrada").Value)
                                cuentalasfechas = cuentalasfechas + 1
                                ' sup gets one line per row for the PDF in the form Dia <date> de
                                ' <start> hasta <end> followed by a line feed. Mid with 1 and 10
                                ' keeps at most 10 characters of each value.
                                sup = sup & "Dia " & Mid(Trim(row.Cells("fechainicio").Value), 1, 10) & " de " & Mid(Trim(row.Cells("horaentrada").Value), 1, 10) & " hasta " & Mid(Trim(row.Cells("horasalida").Value), 1, 10) & " "
                                sup = sup & vbLf
                                salse = Trim(row.Cells("salon").Value)
                                gruse = Trim(row.Cells("grupo").Value)
                                proyse = Trim(row.Cells("proyecto").Value)
                                ' supuesto joins the non-empty salon, grupo and proyecto values
                                ' with " / ". One row with salon A, an empty grupo and proyecto P
                                ' gives "A / P". A later row with a non-empty salon restarts it
                                ' from that salon.
                                If Trim(salse) <> "" Then
                                    supuesto = Trim(salse)
                                End If
                                If Trim(gruse) <> "" Then
                                    If supuesto <> "" Then
                                        supuesto = supuesto & " / " & Trim(gruse)
                                    Else
                                        supuesto = Trim(gruse)
                                    End If
                                End If
                                If Trim(proyse) <> "" Then
                                    If supuesto <> "" Then
                                        supuesto = supuesto & " / " & Trim(proyse)
                                    Else
                                        supuesto = Trim(proyse)
                                    End If
                                End If
                            End If
                        Next
                        ' With a single ticked row the comparison pass never runs, so fechafinN is
                        ' still Nothing and takes the reference row's end date.
                        If fechafinN = Nothing Then fechafinN = fechafinP

                        Dim cuenta As Integer = 0
                        ' Counts ticked rows that have a worker. With none there is no worker for
                        ' the document, so only the message is shown.
                        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                            Dim Sel As Boolean = CBool(row.Cells(("Selpc")).Value)
                            If Sel Then
                                If Not row.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                                    cuenta = cuenta + 1
                                End If
                            End If
                        Next

                        If cuenta = 0 Then
                            MsgBox("No se ha seleccionado ninguna petición con trabajador", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                        Else
                            Dim elfecha As DateTime = fechaminima
                            ' The dates are split by character position of their string form,
                            ' which relies on a dd/MM/yyyy layout: day from positions 1-2, month
                            ' 4-5 and year 7-10. fechainicio and fechafin are rebuilt from these
                            ' parts for the DOCUMENTOS insert. diaa, mess and anyoo also go into
                            ' the file name.
                            Dim diaa As String = Mid(fechaminima, 1, 2)
                            Dim mess As String = Mid(fechaminima, 4, 2)
                            Dim anyoo As String = Mid(fechaminima, 7, 4)
                            Dim diaa2 As String = Mid(fechamaxima, 1, 2)
                            Dim mess2 As String = Mid(fechamaxima, 4, 2)
                            Dim anyoo2 As String = Mid(fechamaxima, 7, 4)

                            Dim fechainicio As String = diaa & "/" & mess & "/" & anyoo
                            Dim fechafin As String = diaa2 & "/" & mess2 & "/" & anyoo2

                            Dim sentenciaEmpresa As SqlCommand
                            Dim tablaempresa As DataTable
                            Dim adaptadorempresa As SqlDataAdapter
                            ' The worker's name is looked up in the trabajador table for the
                            ' current company and centre. idtra now holds the worker of the last
                            ' ticked row that has one. An empty result is handled just below.
                            sentenciaEmpresa = New SqlCommand("SELECT trnombre FROM trabajador where trempresa = @empresa  AND trCENTRO = @centro
        and trtrabajador = @idtrabajador", ConexionSYDANIA)
                            sentenciaEmpresa.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                            sentenciaEmpresa.Parameters.AddWithValue("@centro", valorCentroPS)
                            sentenciaEmpresa.Parameters.AddWithValue("@idtrabajador", idtra)
                            tablaempresa = New DataTable
                            adaptadorempresa = New SqlDataAdapter(sentenciaEmpresa)
                            Try
                                adaptadorempresa.Fill(tablaempresa)
                            Catch ex As Exception
                                MsgBox("No se ha podido obtener el nombre del trabajador", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                            Dim eltrabajador As String
                            ' The worker must exist in trabajador for the current company and
                            ' centre. An empty result stops here with a message.
                            If tablaempresa.Rows.Count = 0 Then
                                MsgBox("No se ha podido obtener el nombre del trabajador", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                            eltrabajador = Convert.ToString(tablaempresa.Rows(0)("trnombre"))

                            ' PorraDoc names both the PDF and its DOCUMENTOS row. It is built from
                            ' the worker ID, the literal 1, employee, company, centre, client,
                            ' category, the day, month and year of the first date, and the first
                            ' two characters of the last row's entry time. Two call-ups that agree
                            ' on all of these get the same name, which the blank-row delete and
                            ' the DSCONTADOR update below act on.
                            PorraDoc = Trim(idtra) & "1" & Trim(IDEmpleado) & Trim(valorEmpresa) & Trim(valorCentro) & Trim(CliTraMensual) & Trim(CatTraMensual) & Trim(diaa) & Trim(mess) & Trim(anyoo) & Mid(HEPC, 1, 2)

                            Dim empprg As Integer = Convert.ToInt32(valorEmpresaPS)
                            Dim centprg As Integer = Convert.ToInt32(valorCentroPS)

                            '*****************************************************COMIENZO PDF*****************************************************
                            Dim rr As String = My.Application.Info.DirectoryPath.ToString
                            Dim rutapdf As String
                            ' The PDF goes to a shared folder built from rutacapIP. SQL Server
                            ' later reads the same UNC path through OPENROWSET, so the path must
                            ' be reachable from the database server as well as from this machine.
                            rutapdf = "\\" & rutacapIP & "\datos\fotos\" & PorraDoc & ".pdf"

                            Dim colorNaranja As New BaseColor(218, 141, 27)
                            Dim colorVerde As New BaseColor(0, 74, 75)
                            Dim colorRojo As New BaseColor(139, 18, 2)
                            Dim doc As New Document(PageSize.A4)

                            PDFEmpresa = "PRIVAVIA® SERVICIOS (TRABAJO TEMPORAL)"
                            PDFCIF = "B00000000"

                            Dim writer As PdfWriter

                            Try
                                ' FileMode.Create overwrites an existing file of the same name.
                                ' FileShare.None keeps other readers out until doc.Close releases
                                ' the stream. If the file cannot be created, the handler stops
                                ' before any database write.
                                writer = PdfWriter.GetInstance(doc, New FileStream(rutapdf, FileMode.Create, FileAccess.Write, FileShare.None))
                            Catch ex As Exception
                                MsgBox("No se ha podido crear el documento PDF" & vbLf & ex.Message, MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            doc.AddTitle("LLamamiento")
                            doc.AddAuthor("GrupoPrivavia")
                            doc.AddCreationDate()
                            doc.AddSubject("LLamamiento")
                            doc.SetMargins(28.5F, 28.5F, 90.0F, 57.0F)
                            Dim fuenteLetra As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                            Dim MiNucleo1rojo As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, colorRojo)
                            Dim MiNucleo1verde As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, colorVerde)
                            Dim MiNucleo2 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                            Dim Tabla As New PdfPTable(10)
                            Dim arregloContador(10) As Object
                            ' The page event object is attached before doc.Open, so it is already
                            ' registered when the first page starts. The margins above are in
                            ' points, in the order left, right, top, bottom.
                            Dim evento = New CClassPDFPage()

                            writer.PageEvent = evento

                            doc.Open()

                            Dim bakColor As New BaseColor(218, 141, 27)
                            Dim AnchuraColumnas As Single()

                            Tabla.WidthPercentage = 100
                            ' Ten relative column widths, matching the 10 columns Tabla was
                            ' created with; SetWidths throws if the counts differ.
                            AnchuraColumnas = {20, 12, 80, 50, 16, 30, 15, 30, 15, 60}

                            Tabla.SetWidths(AnchuraColumnas)

                            Dim vContText As Integer = 0

                            Dim chunkAndroid As Chunk = New Chunk("Android")
                            chunkAndroid.SetAnchor("https://play.google.com/store/apps/details?id=com.example.trabajador")
                            Dim chunkIphone As Chunk = New Chunk("Iphone")
                            chunkIphone.SetAnchor("https://apps.apple.com/es/app/example-control/id1000000000")
                            chunkAndroid.Font.IsItalic()

                            chunkIphone.Font.IsItalic()
                            chunkAndroid.Font.Size = 8
                            chunkIphone.Font.Size = 8
                            chunkIphone.Font.Color = BaseColor.BLUE
                            chunkAndroid.Font.Color = BaseColor.BLUE
                            Dim contadorglobal As Integer = 1
                            Dim categoriamensaje As String = ""
                            Dim contCategoir As Integer = 0
                            Dim contieneCentro As String = ""
                            ' For the listed client IDs the centre shown on the PDF is the
                            ' subclient name; for any other client it is the client name. Both
                            ' come from the reference row.
                            If CliTraMensual <> "199" And CliTraMensual <> "520" And CliTraMensual <> "402" And CliTraMensual <> "268" And CliTraMensual <> "1000" Then
                                contieneCentro = clitra
                            Else
                                contieneCentro = subclitra
                            End If

                            ' The text is placed with ColumnText on the writer's direct content
                            ' rather than added to doc, so the layout box is given explicitly
                            ' below.
                            Dim underContent As PdfContentByte = writer.DirectContent
                            Dim columnaLLamamiento As New ColumnText(underContent)
                            Dim columnaFIRMAS As New ColumnText(underContent)

                            ' The call-up text runs top to bottom: title, order code, worker name,
                            ' work centre, category, the per-day lines from sup and two fixed
                            ' notes. Line feeds inside the paragraphs give the vertical spacing.
                            ' The worker name is trabajadoraux, from the last ticked row with a
                            ' worker.
                            columnaLLamamiento.AddElement(New Paragraph(vbLf + vbLf + vbLf +
                            "                                      LLAMAMIENTO" + vbLf + vbLf, FontFactory.GetFont("Helvetica", 20)))
                            columnaLLamamiento.AddElement(New Paragraph("Código de orden: " & ElCodigoOrden & vbLf & vbLf, FontFactory.GetFont("Helvetica", 10)))
                            columnaLLamamiento.AddElement(New Paragraph("TRABAJADOR:", FontFactory.GetFont("Helvetica", 10)))
                            columnaLLamamiento.AddElement(New Paragraph(Trim(trabajadoraux) & vbLf + vbLf, FontFactory.GetFont("Helvetica-Bold", 10)))
                            columnaLLamamiento.AddElement(New Paragraph("CENTRO DE TRABAJO:", FontFactory.GetFont("Helvetica", 10)))
                            columnaLLamamiento.AddElement(New Paragraph(Trim(contieneCentro) & vbLf + vbLf, FontFactory.GetFont("Helvetica-Bold", 10)))
                            columnaLLamamiento.AddElement(New Paragraph("CATEGORIA:", FontFactory.GetFont("Helvetica", 10)))
                            columnaLLamamiento.AddElement(New Paragraph(Trim(camtra) & vbLf + vbLf + vbLf, FontFactory.GetFont("Helvetica-Bold", 10)))
                            columnaLLamamiento.AddElement(New Paragraph("JORNADAS DE TRABAJO ASIGNADAS:" & vbLf, FontFactory.GetFont("Helvetica", 10)))
                            columnaLLamamiento.AddElement(New Paragraph(sup & vbLf & vbLf, FontFactory.GetFont("Helvetica-Bold", 10)))
                            columnaLLamamiento.AddElement(New Paragraph(vbLf & "En caso de no recibir respuesta según el contrato firmado, proseguiremos a llamar al siguiente trabajador.", FontFactory.GetFont("Helvetica", 10)))
                            columnaLLamamiento.AddElement(New Paragraph(vbLf & "Para cualquier duda, incidencia o consulta habla con tu coordinador.", FontFactory.GetFont("Helvetica", 10)))
                            ' The ##sellos marker is drawn in white, so it is not visible on a
                            ' white page but is still part of the page text.
                            columnaLLamamiento.AddElement(New Paragraph("       ##sellos", FontFactory.GetFont("Helvetica", 10, BaseColor.WHITE)))

                            Dim texstCol(1) As stColumna

                            texstCol(0).MargenIzquierdo = 25.0F
                            texstCol(0).MargenDerecho = 570

                            ' The column box spans x 25 to 570 and y 80 up to the full page
                            ' height, with 20-point leading and justified text. An A4 page is 595
                            ' by 842 points.
                            columnaLLamamiento.SetSimpleColumn(texstCol(0).MargenDerecho, 80, texstCol(0).MargenIzquierdo, doc.PageSize.Height, 20.0F, Element.ALIGN_JUSTIFIED)

                            Dim estadoGeneracionPDF As Integer = 0
                            Dim finalzero As Integer
                            finalzero = 0
                            ' Go lays the queued elements into the box and returns a status.
                            ' doc.Close then finishes the file and releases it, which has to
                            ' happen before SQL Server reads the file further down.
                            estadoGeneracionPDF = columnaLLamamiento.Go()
                            doc.Close()
                            '*****************************************************FIN PDF*****************************************************

                            'RECOGER LA FECHA DEL SERVIDOR
                            Dim sentenciaRecogeFecha As SqlCommand
                            Dim tablaRecogerFecha As DataTable
                            Dim adaptadorRecogeFecha As SqlDataAdapter

                            ' The timestamp comes from the database server, so DSFECHAACC and
                            ' DDPFECHAMOV use the server clock. Row 0 is read later, so this
                            ' relies on RESTAURACION having at least one row.
                            sentenciaRecogeFecha = New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
                            tablaRecogerFecha = New DataTable
                            adaptadorRecogeFecha = New SqlDataAdapter(sentenciaRecogeFecha)
                            Try
                                adaptadorRecogeFecha.Fill(tablaRecogerFecha)
                            Catch ex As Exception
                                MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            'ELIMINAR DOCUMENTOS EN BLANCO DUPLICADOS
                            Dim sentenciaEliminarDuplicadoDocs As SqlCommand
                            Dim tablaEliminarDuplicadoDocs As DataTable
                            Dim adaptadorELiminarDuplicadoDocs As SqlDataAdapter
                            Try
                                ' Deletes earlier DOCUMENTOS rows with this file name that never
                                ' received their PDF. After this, the row inserted below is the
                                ' only blank row with that name. Fill runs the DELETE and returns
                                ' no rows.
                                sentenciaEliminarDuplicadoDocs = New SqlCommand("DELETE FROM DOCUMENTOS WHERE DSDOCUMENTO IS NULL and DSNOMBREDOC = @nombredoc", ConexionPrivavia)
                                sentenciaEliminarDuplicadoDocs.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                                adaptadorELiminarDuplicadoDocs = New SqlDataAdapter(sentenciaEliminarDuplicadoDocs)
                                tablaEliminarDuplicadoDocs = New DataTable
                                adaptadorELiminarDuplicadoDocs.Fill(tablaEliminarDuplicadoDocs)
                            Catch ERROR_InsertarDocumento As Exception
                                MsgBox("ERROR AL ELIMINAR EL DOCUMENTO EN BLANCO REPETIDO" & vbLf & ERROR_InsertarDocumento.Message)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            Dim fechaDoc As String
                            fechaDoc = Convert.ToString(tablaRecogerFecha.Rows(0)("FECHASERVER"))

                            'INSERTAR EN DOCUMENTOS
                            Dim sentenciaNoneDoc As SqlCommand
                            Dim tablaNonedoc As DataTable
                            Dim AldorNonedoc As SqlDataAdapter
                            sentenciaNoneDoc = New SqlCommand("select * from  documentos  where DSNOMBREDOC = @nombredoc", ConexionPrivavia)
                            sentenciaNoneDoc.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                            AldorNonedoc = New SqlDataAdapter(sentenciaNoneDoc)
                            tablaNonedoc = New DataTable

                            Try
                                AldorNonedoc.Fill(tablaNonedoc)
                            Catch ERROR_PRIMERUPDATE As Exception
                                Me.Cursor = Cursors.Default
                                MsgBox("Error al añadir los datos del documento" & vbLf & ERROR_PRIMERUPDATE.Message)
                                Exit Sub
                            End Try

                            ' When rows with this name already exist, all of them get DSCONTADOR
                            ' '1' before the new row is inserted.
                            If tablaNonedoc.Rows.Count > 0 Then
                                Dim sentencia_PRIMERUPDATE As SqlCommand
                                Dim tabla_PRIMERUPDATE As DataTable
                                Dim adaptador_PRIMERUPDATE As SqlDataAdapter

                                sentencia_PRIMERUPDATE = New SqlCommand("UPDATE  documentos SET DSCONTADOR = '1' where DSNOMBREDOC = @nombredoc", ConexionPrivavia)
                                sentencia_PRIMERUPDATE.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                                adaptador_PRIMERUPDATE = New SqlDataAdapter(sentencia_PRIMERUPDATE)
                                tabla_PRIMERUPDATE = New DataTable

                                Try
                                    adaptador_PRIMERUPDATE.Fill(tabla_PRIMERUPDATE)
                                Catch ERROR_PRIMERUPDATE As Exception
                                    Me.Cursor = Cursors.Default
                                    MsgBox("Error al añadir los datos del documento" & vbLf & ERROR_PRIMERUPDATE.Message)
                                    Exit Sub
                                End Try
                            End If

                            Dim sentenciaInsertDocumento As SqlCommand
                            Dim tablaInsertDocumento As DataTable
                            Dim adaptadorInsertDocumento As SqlDataAdapter

                            ' DSTIPODOC is always '1'. The dates are the dd/MM/yyyy strings built
                            ' earlier, and DSFECHAACC is the server time as text, all converted by
                            ' SQL Server on insert.
                            sentenciaInsertDocumento = New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSCENTRO],[DSIDCLIENTE],[DSFECHAFIN],[DSFECHAACC])
            values(@fechaini,'1',@idtrabajador,@idempleado,@nombredoc,@empresa,@centro
            ,@idcliente,@fechafin,@fechaacc)", ConexionPrivavia)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@fechaini", fechainicio)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@idtrabajador", idtra)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@idempleado", IDEmpleado)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                            sentenciaInsertDocumento.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@centro", valorCentroPS)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@idcliente", CliTraMensual)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@fechafin", fechafin)
                            sentenciaInsertDocumento.Parameters.AddWithValue("@fechaacc", fechaDoc)

                            adaptadorInsertDocumento = New SqlDataAdapter(sentenciaInsertDocumento)
                            tablaInsertDocumento = New DataTable
                            Try
                                adaptadorInsertDocumento.Fill(tablaInsertDocumento)
                            Catch ERROR_INSERT_DOCUMENTO As Exception
                                Me.Cursor = Cursors.Default
                                MsgBox("Error al añadir los datos del documento" & vbLf & ERROR_INSERT_DOCUMENTO.Message)
                                Exit Sub
                            End Try

                            'TOMAMOS EL ID DEL DOCUMENTO INSERTADO
                            Dim sentenciaRecogeIdDocumento As SqlCommand
                            Dim tablaRecogerIdDocumento As DataTable
                            Dim adaptadorRecogeIdDocumento As SqlDataAdapter
                            Dim IdDocInsertado As String
                            ' The insert returns no key, so the new document is looked up
                            ' again by its file name, among the rows with no stored PDF yet.
                            sentenciaRecogeIdDocumento = New SqlCommand("SELECT DSID FROM DOCUMENTOS
        WHERE DSNOMBREDOC = @nombredoc AND DSDOCUMENTO IS NULL ", ConexionPrivavia)
                            sentenciaRecogeIdDocumento.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                            adaptadorRecogeIdDocumento = New SqlDataAdapter(sentenciaRecogeIdDocumento)
                            tablaRecogerIdDocumento = New DataTable
                            Try
                                adaptadorRecogeIdDocumento.Fill(tablaRecogerIdDocumento)
                            Catch ex As Exception
                                MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                            ' Row 0 is the new document, because the earlier delete removed every
                            ' other blank row with this name.
                            IdDocInsertado = Convert.ToString(tablaRecogerIdDocumento.Rows(0)("DSID"))

                            Dim ultimapc As Object
                            ultimapc = lasfechaspc(cuentalasfechas)

                            'INSERCION DEL ARCHIVO PDF
                            Dim sentenciaRecogeDatos As SqlCommand
                            Dim tablaRecogerDatos As DataTable
                            Dim adaptadorRecogeDatos As SqlDataAdapter

                            ' The file path cannot be a parameter of OPENROWSET BULK, so it is
                            ' spliced into the SQL text with its single quotes doubled.
                            ' SINGLE_BLOB reads the whole file as one binary value into
                            ' DSDOCUMENTO of the new row.
                            sentenciaRecogeDatos = New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & Replace(rutapdf, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @iddocumento", ConexionPrivavia)
                            sentenciaRecogeDatos.Parameters.AddWithValue("@iddocumento", IdDocInsertado)
                            adaptadorRecogeDatos = New SqlDataAdapter(sentenciaRecogeDatos)
                            tablaRecogerDatos = New DataTable
                            Try
                                adaptadorRecogeDatos.Fill(tablaRecogerDatos)
                            Catch ERROR_INSERT_DOCUMENTOPDF As Exception
                                MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & ERROR_INSERT_DOCUMENTOPDF.Message)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            'INSERCION DETALLE CON EL ID ANTERIOR
                            For indice As Object = 0 To cuentalasfechas - 1
                                ' For each ticked petition, in the order collected, one detail row
                                ' with state '1' links it to the new document, and then the
                                ' petition is marked as sent. No transaction spans these
                                ' statements. A failure part-way leaves the document stored and
                                ' the earlier petitions already linked and marked.
                                Dim estepc As Object = lasfechaspc(indice)
                                Dim sentenciaDetalle As SqlCommand
                                Dim tablaDetalle As DataTable
                                Dim adaptadorDetlle As SqlDataAdapter

                                sentenciaDetalle = New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDPETICIONSG],[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddocumento,@idpeticion,@idtrabajador,'1',@fechamov,
            @idempleado)", ConexionPrivavia)
                                sentenciaDetalle.Parameters.AddWithValue("@iddocumento", IdDocInsertado)
                                sentenciaDetalle.Parameters.AddWithValue("@idpeticion", Convert.ToString(estepc))
                                sentenciaDetalle.Parameters.AddWithValue("@idtrabajador", idtra)
                                sentenciaDetalle.Parameters.AddWithValue("@fechamov", fechaDoc)
                                sentenciaDetalle.Parameters.AddWithValue("@idempleado", IDEmpleado)

                                adaptadorDetlle = New SqlDataAdapter(sentenciaDetalle)
                                tablaDetalle = New DataTable
                                Try
                                    adaptadorDetlle.Fill(tablaDetalle)
                                Catch ex As Exception
                                    Me.Cursor = Cursors.Default
                                    MsgBox("Error al insertr detalle del documento")
                                    Exit Sub
                                End Try

                                'ACTUALIZAR LA PETICION COMO ENVIADA
                                Dim sentenciaActualizarPc As SqlCommand
                                Dim tablaActualizarPc As DataTable
                                Dim adaptadorActualizarPc As SqlDataAdapter
                                ' Sets ESTADODOCUMENTO to 'E' and BBDD to '1', and empties
                                ' USUARIORESERVA. The first check of this handler blocks only F
                                ' and A, so a petition in state 'E' can still be selected again.
                                sentenciaActualizarPc = New SqlCommand("update RESTAURACION set ESTADODOCUMENTO = 'E' 
            ,BBDD = '1' , USUARIORESERVA = null where id = @idpeticion", ConexionPrivavia)
                                sentenciaActualizarPc.Parameters.AddWithValue("@idpeticion", Convert.ToString(estepc))
                                adaptadorActualizarPc = New SqlDataAdapter(sentenciaActualizarPc)
                                tablaActualizarPc = New DataTable

                                Try
                                    adaptadorActualizarPc.Fill(tablaActualizarPc)
                                Catch ex As Exception
                                    Me.Cursor = Cursors.Default
                                    MsgBox("Error al actualizar la petición")
                                    Exit Sub
                                End Try
                            Next
                            ' Reached only after every detail insert and petition update has
                            ' succeeded. It receives the codes "6" and "7", a text with the file
                            ' name, the local time, the employee, the worker, and the company and
                            ' centre.
                            GuardaTraza("6", "7", "Enviado llamamiento " & PorraDoc & ".pdf ", Date.Now, IDEmpleado, idtra, "0", "0", valorEmpresaPS, valorCentroPS)
                            MsgBox("Llamamiento enviado con exito, dale al boton buscar para actualizar el estado")
                            Me.Cursor = Cursors.Default
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
