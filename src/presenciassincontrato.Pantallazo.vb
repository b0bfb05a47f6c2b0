Imports System.IO

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form


    Private Sub Button3pzo_Click(sender As Object, e As EventArgs) Handles Button3pzo.Click

        Dim rutaenRed As Object
        Dim Porraa As String
        ' Only a Yes answer runs the rest of the handler; No leaves it with nothing changed.
        Dim fotoGuardada As MsgBoxResult = MsgBox("¿Tienes el pantallazo ya guardado?" & vbCrLf & "¡¡ SOLO FORMATO JPEG !!" & vbCrLf & "(Acuerdate que tienes que tener la VPN puesta si no estas en la oficina)", MsgBoxStyle.YesNo, "¿FOTO?")
        Dim respuesta As String
        If fotoGuardada = MsgBoxResult.Yes Then
            respuesta = ""
            ' Exactly "1" marks the document as a rejection. Any other input, including a
            ' cancelled box (InputBox then returns an empty string), is stored as "0". respuesta
            ' later chooses the web state (R or A) and fills DSWHATSAPP.
            respuesta = InputBox("Pon un 1 si es rechazo sino déjalo en blanco")
            If respuesta = "1" Then
                respuesta = "1"
            Else
                respuesta = "0"
            End If

            ' MiRuta1 is cleared first so that a path left by an earlier run cannot pass the empty
            ' check below when the dialog is cancelled. The filter lists only files ending in
            ' .jpeg, so .jpg files are not shown.
            MiRuta1 = ""
            OpenFileDialog1.Filter = "Files|*.jpeg"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                MiRuta1 = OpenFileDialog1.FileName
                Porraa = Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) & Path.GetExtension(OpenFileDialog1.FileName)
            End If
            If MiRuta1 = "" Or MiRuta1 = vbNullString Then
                MsgBox("No hay documento seleccionado")
                Me.Cursor = Cursors.Default
                Return
            End If

            ' TopMost is set here and is not reset anywhere in this handler, including on the
            ' early returns below.
            TopMost = True

            Dim contador As Int32 = 0
            ' Both bounds start as sentinels, a far-future first day and an early last day, so the
            ' first real row always replaces both in the min/max comparisons. Both strings read
            ' the same whether the culture puts the day or the month first.
            Dim primerdiasc As Date = "1/1/2921"
            Dim ultimodiasc As Date = "1/1/2000"
            Dim ccc As String = ""
            Dim IDTRABAJADOR As String = ""
            Dim CENTRO As String = ""
            Dim EMPRESA As String = ""
            Dim DNI As String = ""
            Dim Doc As String = ""
            Dim CATEGORIA2 As String = ""
            Dim intcountPC As Integer = 0
            DataGridView1VPETTSC.Select()
            Dim contadorSC As Integer = 0
            Dim acumulador As Integer = 0
            Dim client As Object
            Dim idsub As Object
            Dim Categoria As Object
            Dim Idcliente As Object
            Dim Idsubcliente As Object
            Dim Idcategoria As Object
            Dim id As Object
            Dim horainicioP As Object
            Dim horafinP As Object
            Dim fechafin As Object
            Dim ffin As Object
            Dim horafin As Object
            Dim ll2 As Object
            Dim ll4 As Object
            Dim ll5 As Object
            Dim ll6 As Object
            Dim ll7 As Object
            Dim ll8 As Object
            Dim horasgenerales As Decimal
            Dim totalhoras As Decimal
            Dim horasfila As Decimal
            Dim horas As Decimal
            Dim Dpto As Decimal

            'compruebo cuantas sin contrato selecciones y me guardo el id si solo seleccionas una


            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                ' Counts the checked rows that carry a worker into intcountPC, which the
                ' worker-list loop below uses up. ElCodigoOrden ends with the order code of the
                ' last such row that has one.
                If row.Cells("Selpc").Value Then
                    If row.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                        intcountPC = intcountPC + 1
                        If row.Cells("codigoorden").Value IsNot DBNull.Value Then
                            ElCodigoOrden = Trim(row.Cells("codigoorden").Value)
                        End If
                    End If
                End If
            Next

            ' A checked row whose ESTADODOCUMENTO is F or A stops the whole run. Rows marked R by
            ' an earlier rejection are not blocked, and the detail loop at the end writes A or R
            ' into this column.
            Dim Revisarestado As Integer = 0
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    If row.Cells("ESTADODOCUMENTO").Value IsNot DBNull.Value Then
                        If Trim(row.Cells("ESTADODOCUMENTO").Value) = "F" Or Trim(row.Cells("ESTADODOCUMENTO").Value) = "A" Then
                            Revisarestado = Revisarestado + 1
                        End If
                    End If
                End If
            Next

            If Revisarestado > 0 Then
                MsgBox("Ya esta firmado alguno de los llamaminentos", vbCritical)
                Revisarestado = 0
                Return
            End If

            ' Compares each checked row only with the checked row before it in grid order. The
            ' same date and start time means a duplicate, and the same date alone adds hours.
            ' Example: rows on one day with 5 and then 4 hours. The first takes the Else branch
            ' and sets horasgenerales to 5, and the second adds 4 for 9, which is over 8 and
            ' aborts. Rows of one day that are not adjacent in the grid are not summed together.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    ll4 = Trim(row.Cells("fechainicio").Value)
                    ll5 = Trim(row.Cells("horaentrada").Value)
                    If ll4 = id And ll5 = horainicioP Then
                        MsgBox("Ya has seleccionada una peticion igual", vbCritical)
                        VarDeVuelta = 0
                        Return
                    ElseIf ll4 = id Then
                        horasgenerales = horasgenerales + Trim(row.Cells("horas").Value)
                        If (horasgenerales > 8) Then
                            MsgBox("Ya has seleccionada presencias que suman mas de 8 horas en el mismo dia", vbCritical)
                            VarDeVuelta = 0
                            Return
                        End If
                    Else
                        horasgenerales = Trim(row.Cells("horas").Value)
                    End If
                    horainicioP = ll5
                    id = ll4
                End If
            Next

            ' Counts the checked rows and builds the worker lists varnomtraID and varnomtraNom.
            ' The first row with a worker fills slot 0. For each later one, intcountPC drops by
            ' one and the ID is appended once for every slot from 0 to intcountPC that holds a
            ' different, non-empty ID. After the loop, ll2 and VatIDPC hold the ID of the last
            ' checked row.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    contadorSC = contadorSC + 1
                    ll2 = Trim(row.Cells("ID").Value)
                    VatIDPC = Trim(row.Cells("ID").Value)
                    If row.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                        ccc = Trim(row.Cells("IDTRABAJADOR").Value)
                        ll6 = Trim(row.Cells("TRABAJADOR").Value)
                        If acumulador > 0 Then
                            intcountPC = (intcountPC - 1)
                            For ci = 0 To intcountPC
                                If varnomtraID(ci) <> Trim(row.Cells("IDTRABAJADOR").Value) And varnomtraID(ci) IsNot Nothing Then
                                    varnomtraID(acumulador) = Trim(row.Cells("IDTRABAJADOR").Value)
                                    varnomtraNom(acumulador) = Trim(row.Cells("TRABAJADOR").Value)
                                    acumulador = acumulador + 1
                                End If
                            Next
                        Else
                            varnomtraID(acumulador) = Trim(row.Cells("IDTRABAJADOR").Value)
                            varnomtraNom(acumulador) = Trim(row.Cells("TRABAJADOR").Value)
                            acumulador = acumulador + 1
                        End If

                    End If
                End If
            Next
            ' Having no checked row at all ends the run here, since the loops above had nothing to
            ' check.
            If contadorSC = 0 Then
                MsgBox("No has seleccionado ningún registro", vbCritical)
                VarDeVuelta = 0
                Return
            End If

            ' IDTRABAJADOR takes the worker of the last checked row whose ID differs from ll2,
            ' which is the last checked row with a worker other than the final checked row.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    ll7 = Trim(row.Cells("ID").Value)
                    If ll2 = ll7 Then
                    ElseIf row.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                        IDTRABAJADOR = Trim(row.Cells("IDTRABAJADOR").Value)
                        ll8 = Trim(row.Cells("TRABAJADOR").Value)
                    End If
                End If
            Next

            ' Uses only the first checked row, because of the Exit For, as the reference. Its
            ' client, subclient, category, date, times and worker go into client, idsub,
            ' Categoria, id, horainicioP, horafinP and ccc. ll2 now becomes this row's ID, and
            ' contador starts at 1.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    CENTRO = Trim(row.Cells("CENTRO").Value)
                    EMPRESA = Trim(row.Cells("EMPRESA").Value)
                    DNI = Trim(row.Cells("CLIENTE2").Value)
                    Doc = Trim(row.Cells("SUBCLIENTE2").Value)
                    CATEGORIA2 = Trim(row.Cells("CATEGORIA").Value)
                    ll2 = Trim(row.Cells("ID").Value)
                    client = Trim(row.Cells("IDCLIENTE").Value)
                    idsub = Trim(row.Cells("IDSUBCLIENTE").Value)
                    Categoria = Trim(row.Cells("IDCATEGORIA").Value)
                    id = Trim(row.Cells("FECHAINICIO").Value)
                    fechafin = Trim(row.Cells("FECHAFIN").Value)
                    horainicioP = Trim(row.Cells("HORAENTRADA").Value)
                    horafinP = Trim(row.Cells("HORASALIDA").Value)
                    totalhoras = Trim(row.Cells("HORAS").Value)
                    horas = Trim(row.Cells("HORAS").Value)
                    Dpto = Trim(row.Cells("Iddpto").Value)
                    PedidoPor = Trim(row.Cells("PEDIDOPOR").Value)
                    If row.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                        ccc = Trim(row.Cells("IDTRABAJADOR").Value)
                        ll6 = Trim(row.Cells("TRABAJADOR").Value)
                    End If
                    contador = contador + 1
                    If id < primerdiasc Then
                        primerdiasc = id
                    End If
                    If fechafin > ultimodiasc Then
                        ultimodiasc = fechafin
                    End If

                    Exit For
                End If
            Next


            ' Walks the remaining checked rows and skips the reference by its ID. Each row is
            ' compared with the previous checked row, because the reference variables are moved
            ' forward at the end of every pass. Each row also widens primerdiasc and ultimodiasc,
            ' adds one to contador and adds its hours to totalhoras.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    ll7 = Trim(row.Cells("ID").Value)
                    If ll2 = ll7 Then
                        Continue For
                    End If
                    Idcliente = Trim(row.Cells("IDCLIENTE").Value)
                    Idsubcliente = Trim(row.Cells("IDSUBCLIENTE").Value)
                    Idcategoria = Trim(row.Cells("IDCATEGORIA").Value)
                    ll4 = Trim(row.Cells("FECHAINICIO").Value)
                    ffin = Trim(row.Cells("FECHAFIN").Value)
                    ll5 = Trim(row.Cells("HORAENTRADA").Value)
                    horafin = Trim(row.Cells("HORASALIDA").Value)
                    horasfila = Trim(row.Cells("HORAS").Value)
                    Dpto = Trim(row.Cells("Iddpto").Value)

                    If row.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                        IDTRABAJADOR = Trim(row.Cells("IDTRABAJADOR").Value)
                        ll8 = Trim(row.Cells("TRABAJADOR").Value)
                    End If


                    If ll4 < primerdiasc Then
                        primerdiasc = ll4
                    End If
                    If ffin > ultimodiasc Then
                        ultimodiasc = ffin
                    End If
                    contador = contador + 1
                    totalhoras = totalhoras + horasfila
                    ' Client, subclient and category must match the previous row. Since every row
                    ' is compared with the one before it, a single mismatch anywhere in the
                    ' selection aborts.
                    If Idcliente <> client Or Idsubcliente <> idsub Or Idcategoria <> Categoria Then
                        MsgBox("Cliente, subcliente o categoría distintos. Estos campos deben ser iguales", vbCritical)
                        VarDeVuelta = 0
                        Return
                    End If
                    ' ccc stays the first row's worker, so every worker must match it. A row with
                    ' no worker keeps IDTRABAJADOR from an earlier row, and an empty value on
                    ' either side skips the check.
                    If IDTRABAJADOR <> ccc And IDTRABAJADOR <> "" And ccc <> "" Then
                        IDTRABAJADOR = ""
                        ll8 = ""
                        MsgBox("Tiene que ser el mismo trabajador", vbCritical)
                        VarDeVuelta = 0
                        Return
                    End If
                    ' A row on the same date as the previous one takes back its contador increment
                    ' when it starts before that row ends or ends after that row starts. As a
                    ' result, several presences on one day count as a single day in the
                    ' consecutive-days check below. These comparisons are made on the trimmed cell
                    ' text.
                    If (ll5 < horafinP Or horafin > horainicioP) And ll4 = id Then
                        contador = contador - 1
                    End If
                    ' The same date plus the same start, the same end, or a start strictly inside
                    ' the previous row's span counts as an overlap.
                    If ll4 = id And ((ll5 = horainicioP Or horafin = horafinP) Or (ll5 > horainicioP And horafinP > ll5)) Then
                        MsgBox("Se solapan las fechas o las horas en las presencias, haz la selección correcta", vbCritical)
                        VarDeVuelta = 0
                        Return
                    End If
                    horainicioP = ll5
                    horafinP = horafin
                    id = ll4
                    client = Idcliente
                    idsub = Idsubcliente
                    Categoria = Idcategoria

                End If

            Next


            ' dias counts calendar days from the first date to the last, inclusive, and must equal
            ' contador. Example: days 3, 4 and 5 give dias 3 and contador 3. Days 3 and 5 give
            ' dias 3 but contador 2, so the run aborts. Two presences on day 3 plus one on day 4
            ' give contador 2 after the same-day correction, which matches dias 2. More than 31
            ' days is refused outright.
            Dim dias As Long = DateDiff(DateInterval.Day, primerdiasc, ultimodiasc) + 1
            If dias <= 0 Or dias > 31 Then
                MsgBox("Las fechas no son correctas", vbCritical)
                VarDeVuelta = 0
                Return
            ElseIf (dias <> contador) Then
                MsgBox("No son dias consecutivos, haz una nueva selección")
                Me.Cursor = Cursors.Default
                VarDeVuelta = 0
                Return
            End If
            Dim sqlCommandbbbSC As SqlClient.SqlCommand
            Dim sqlTablebbbSC As System.Data.DataTable
            Dim sqlDaaaSC As SqlClient.SqlDataAdapter
            ' Looks for documents in state E already linked to the reference request, since ll2
            ' holds the first checked row's ID here. A failed query aborts before any write. When
            ' a document is found, its ID is run through the same query as a second lookup.
            sqlCommandbbbSC = New SqlClient.SqlCommand("SELECT [DDPIDDOCUMENTO]
        From [PRIVAVIA].[dbo].[DETALLEDOCUMENTOS] inner join DOCUMENTOS on DDPIDDOCUMENTO = DSID
        where DSESTADODOC = 'E' and DDPIDPETICIONSG = @idpeticion", ConexionPrivavia)
            sqlCommandbbbSC.Parameters.AddWithValue("@idpeticion", Convert.ToString(ll2))
            sqlTablebbbSC = New System.Data.DataTable
            sqlDaaaSC = New SqlClient.SqlDataAdapter(sqlCommandbbbSC)
            Try
                sqlDaaaSC.Fill(sqlTablebbbSC)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID de las presencias para eliminar duplicados", vbCritical)
                Me.Cursor = Cursors.Default
                Return
            End Try
            If sqlTablebbbSC.Rows.Count > 0 Then
                Dim ID_llamamiento As String = Convert.ToString(sqlTablebbbSC.Rows(0)("DDPIDDOCUMENTO"))
                Dim sqlComando3pp As New SqlClient.SqlCommand("SELECT [DDPIDDOCUMENTO]
        FROM [PRIVAVIA].[dbo].[DETALLEDOCUMENTOS] inner join DOCUMENTOS on DDPIDDOCUMENTO = DSID
        where DSESTADODOC = 'E' and DDPIDPETICIONSG = @idpeticion", ConexionPrivavia)
                sqlComando3pp.Parameters.AddWithValue("@idpeticion", ID_llamamiento)
                Dim sqlTabla3pp As System.Data.DataTable
                Dim sqlDaa3pp As New SqlClient.SqlDataAdapter(sqlComando3pp)

                sqlTabla3pp = New System.Data.DataTable
                Try
                    sqlDaa3pp.Fill(sqlTabla3pp)
                Catch ex As Exception
                    MsgBox("No se ha podido eliminar el documento duplicado", vbCritical)
                    Me.Cursor = Cursors.Default
                    Return
                End Try
            End If

            Dim ll0 As Object
            Dim ll1 As Object
            Dim ll3 As Object
            Dim fechfin2x As String
            Dim fechini2x As String
            Dim horini2x As String
            Dim horfin2x As String
            ' For each checked row, loads the worker's open daily-contract records on that row's
            ' date for the current company and centre (ESTADO not F or C, or null). The row is
            ' then tested against each record.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    ll0 = Trim(row.Cells("fechainicio").Value)
                    ll1 = Trim(row.Cells("horaentrada").Value)
                    ll3 = Trim(row.Cells("horasalida").Value)
                    If row.Cells("idtrabajador").Value IsNot DBNull.Value Then
                        IDTRABAJADOR = Trim(row.Cells("idtrabajador").Value)
                        ll8 = Trim(row.Cells("trabajador").Value)
                    End If

                    Dim sqlCommand001 As New SqlClient.SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fecha and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @trabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                    sqlCommand001.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                    sqlCommand001.Parameters.AddWithValue("@centro", valorCentroPS)
                    sqlCommand001.Parameters.AddWithValue("@fecha", Convert.ToString(ll0))
                    sqlCommand001.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                    Dim sqlDaa001 As New SqlClient.SqlDataAdapter(sqlCommand001)
                    Dim sqlTable001 As New System.Data.DataTable
                    Try
                        sqlDaa001.Fill(sqlTable001)
                    Catch ex As Exception
                        MsgBox("Error al ver las presencias del dia")
                        Me.Cursor = Cursors.Default
                        Return
                    End Try
                    Dim pias As Integer = sqlTable001.Rows.Count

                    fechfin2x = ""
                    fechini2x = ""
                    horini2x = ""
                    horfin2x = ""

                    For y As Integer = 0 To pias - 1
                        ' Mid keeps the first ten characters, the date part of the converted
                        ' value. The times are only trimmed.
                        fechfin2x = Mid(Convert.ToString(sqlTable001.Rows(y)("FECHAFIN")), 1, 10)
                        fechini2x = Mid(Convert.ToString(sqlTable001.Rows(y)("fechainicio")), 1, 10)
                        horini2x = Trim(Convert.ToString(sqlTable001.Rows(y)("horaentrada")))
                        horfin2x = Trim(Convert.ToString(sqlTable001.Rows(y)("horasalida")))
                        ' SQL Server adds a date converted to DATETIME and a time converted to
                        ' DATETIME into one timestamp. The row's start is moved one minute later
                        ' and its end one minute earlier before the BETWEEN tests, so shifts that
                        ' only touch pass. Example: a row from 09:00 to 13:00 against a record
                        ' from 13:00 to 17:00 tests 09:01 and 12:59, neither of which is inside,
                        ' so there is no overlap. Both the row's start and its end are built on
                        ' its start date @fecha.
                        Dim sqlComando003 As New SqlClient.SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horaentrada))) 
            BETWEEN (CONVERT(DATETIME, @fechaini2) + CONVERT(DATETIME, @horaini2) )
            AND ( CONVERT(DATETIME, @fechafin2) + CONVERT(DATETIME, @horafin2) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fecha) + CONVERT(DATETIME, @horasalida) )) 
            BETWEEN (CONVERT(DATETIME, @fechaini2) + CONVERT(DATETIME, @horaini2) )
            AND ( CONVERT(DATETIME, @fechafin2) + CONVERT(DATETIME, @horafin2) )))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fecha AND IDTRABAJADOR = @trabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                        sqlComando003.Parameters.AddWithValue("@fecha", Convert.ToString(ll0))
                        sqlComando003.Parameters.AddWithValue("@horaentrada", Convert.ToString(ll1))
                        sqlComando003.Parameters.AddWithValue("@horasalida", Convert.ToString(ll3))
                        sqlComando003.Parameters.AddWithValue("@fechaini2", fechini2x)
                        sqlComando003.Parameters.AddWithValue("@horaini2", horini2x)
                        sqlComando003.Parameters.AddWithValue("@fechafin2", fechfin2x)
                        sqlComando003.Parameters.AddWithValue("@horafin2", horfin2x)
                        sqlComando003.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                        Dim sqlDaa003 As New SqlClient.SqlDataAdapter(sqlComando003)
                        Dim sqlTabla003 As New System.Data.DataTable
                        Try
                            sqlDaa003.Fill(sqlTabla003)
                        Catch ex As Exception
                            MsgBox("Error al verificar solapamientos")
                            Me.Cursor = Cursors.Default
                            Return
                        End Try
                        Dim piaSx = sqlTabla003.Rows.Count
                        ' Any overlap shows NONONORES and stops the run, except when VarAcceso is
                        ' "10", which lets it continue.
                        If piaSx > 0 And VarAcceso <> "10" Then
                            NONONORES.ShowDialog()
                            Me.Cursor = Cursors.Default
                            Return
                        End If
                    Next y
                End If
            Next
            ' cuentalasfechas restarts at 0 and counts the checked rows. lasfechaspc receives each
            ' row's ID and lashoras its start time, and the final loop inserts one detail row per
            ' ID stored here. CliTraMensual and CatTraMensual end with the last checked row's
            ' client and category, and grupo2 with its start time.
            cuentalasfechas = 0
            Dim salon2 As String = ""
            Dim grupo2 As String = ""
            Dim presencias As Object
            Dim salon As Object
            Dim grupo As Object
            Dim proyecto As Object
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    CliTraMensual = Trim(row.Cells("idcliente").Value)
                    salon2 = Trim(row.Cells("centro").Value)
                    CatTraMensual = Trim(row.Cells("idcategoria").Value)
                    lasfechaspc(cuentalasfechas) = Trim(row.Cells("id").Value)
                    lashoras(cuentalasfechas) = Trim(row.Cells("horaentrada").Value)
                    grupo2 = Trim(row.Cells("horaentrada").Value)
                    cuentalasfechas = cuentalasfechas + 1
                    'concatenacion de presencias
                    presencias = presencias & "Dia " & Mid(Trim(row.Cells("fechainicio").Value), 1, 10) & " de " & Mid(Trim(row.Cells("horaentrada").Value), 1, 10) & " hasta " & Mid(Trim(row.Cells("horasalida").Value), 1, 10)
                    presencias = presencias & vbLf
                    salon = Trim(row.Cells("salon").Value)
                    grupo = Trim(row.Cells("grupo").Value)
                    proyecto = Trim(row.Cells("proyecto").Value)
                    ' supuesto joins the non-empty salon, grupo and proyecto values with " / ". It
                    ' is not cleared before this loop, so every checked row appends to whatever it
                    ' already held.
                    If Trim(salon) <> "" Then
                        supuesto = Trim(salon)
                    End If
                    If Trim(grupo) <> "" Then
                        If supuesto <> "" Then
                            supuesto = supuesto & " / " & Trim(grupo)
                        Else
                            supuesto = Trim(grupo)
                        End If
                    End If
                    If Trim(proyecto) <> "" Then
                        If supuesto <> "" Then
                            supuesto = supuesto & " / " & Trim(proyecto)
                        Else
                            supuesto = Trim(proyecto)
                        End If
                    End If
                End If
            Next
            ' ffin is set only in the loop over non-reference rows. With a single checked row it
            ' stays Nothing and takes the reference row's end date.
            If ffin = Nothing Then
                ffin = fechafin
            End If
            Dim chechea As Integer = 0
            For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                If row.Cells("Selpc").Value Then
                    If row.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                        chechea = chechea + 1
                    End If
                End If
            Next
            ' At least one checked row must carry a worker. Otherwise IDTRABAJADOR would be empty
            ' in the name lookup, the file name and the inserts that follow.
            If chechea = 0 Then
                MsgBox("No se ha seleccionado ninguna petición con trabajador", vbCritical)
                Me.Cursor = Cursors.Default
                Return
            End If

            Dim fechaauxiliar As Date = primerdiasc
            ' Mid on a Date first converts it to text with the current culture. The positions 1-2,
            ' 4-5 and 7-10 assume a layout of two digits, two digits and a four-digit year, such
            ' as dd/mm/yyyy. fechacabecera and fechacabecerafinal are rebuilt from these pieces
            ' and stored as the document's start and end.
            Dim FSINICIO2 As String = Mid(primerdiasc, 1, 2)
            Dim FSINICIO3 As String = Mid(primerdiasc, 4, 2)
            Dim FSINICIO4 As String = Mid(primerdiasc, 7, 4)
            Dim fsfinal1 As String = Mid(ultimodiasc, 1, 2)
            Dim fsfinal2 As String = Mid(ultimodiasc, 4, 2)
            Dim Fsfinal3 As String = Mid(ultimodiasc, 7, 4)
            Dim fechacabecera As String = FSINICIO2 & "/" & FSINICIO3 & "/" & FSINICIO4
            Dim fechacabecerafinal As String = fsfinal1 & "/" & fsfinal2 & "/" & Fsfinal3


            'saco el nombre del trabajador
            Dim sqlCommand010 As New SqlClient.SqlCommand("SELECT trnombre FROM trabajador where trempresa = @empresa  AND trCENTRO = @centro
            and trtrabajador = @trabajador", ConexionSYDANIA)
            ' The worker's name comes from the second connection, ConexionSYDANIA. Finding no
            ' matching row aborts, just as a failed query does.
            sqlCommand010.Parameters.AddWithValue("@empresa", valorEmpresaPS)
            sqlCommand010.Parameters.AddWithValue("@centro", valorCentroPS)
            sqlCommand010.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
            Dim sqlTable010 As New System.Data.DataTable
            Dim sqlDaa010 As New SqlClient.SqlDataAdapter(sqlCommand010)
            Try
                sqlDaa010.Fill(sqlTable010)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el nombre del trabajador", vbCritical)
                Me.Cursor = Cursors.Default
                Return
            End Try
            If sqlTable010.Rows.Count = 0 Then
                MsgBox("No se ha podido obtener el nombre del trabajador", vbCritical)
                Me.Cursor = Cursors.Default
                Return
            End If
            Dim nombre_trabajador As String = Convert.ToString(sqlTable010.Rows(0)("trnombre"))

            ' PorraDoc joins, with no separator, the worker ID, a literal 1, the employee,
            ' company, centre, client and category codes, the first day's three date pieces and
            ' the first two characters of grupo2 (the last checked row's start time). It names the
            ' screenshot copy, the PDF and DSNOMBREDOC, so the same worker, client, category,
            ' first day and start hour always give the same name.
            PorraDoc = Trim(IDTRABAJADOR) & "1" & Trim(IDEmpleado) & Trim(valorEmpresa) & Trim(valorCentro) & Trim(CliTraMensual) & Trim(CatTraMensual) & Trim(FSINICIO2) & Trim(FSINICIO3) & Trim(FSINICIO4) & Mid(grupo2, 1, 2)
            ' File.Copy is called without overwrite, so an existing file of this name in
            ' pantallazos makes it throw. This call is not inside a Try.
            System.IO.File.Copy(MiRuta1, "\\" & rutacapIP & "\datos\pantallazos\" & PorraDoc & Path.GetExtension(OpenFileDialog1.FileName))
            rutaenRed = "\\" & rutacapIP & "\datos\pantallazos\" & PorraDoc & Path.GetExtension(OpenFileDialog1.FileName)
            Dim var0 As Integer = Convert.ToInt32(valorEmpresa)
            Dim var1 As Integer = Convert.ToInt32(valorCentro)
            Dim st As String = My.Application.Info.DirectoryPath.ToString
            Dim rutasel As String = "\\" & rutacapIP & "\datos\Documentos\" & PorraDoc & ".pdf" 'ponemos el nombre de fichero destino

            Dim BCNARANJA As New iTextSharp.text.BaseColor(218, 141, 27)
            Dim BCVERDE As New iTextSharp.text.BaseColor(0, 74, 75)
            Dim BCROJO As New iTextSharp.text.BaseColor(139, 18, 2)
            ' The page is A4 rotated to landscape, 842 by 595 points. This matches CClassPDFPagep,
            ' whose coordinates place its contact block at x 740 and the page number at x 800.
            Dim pdfDoc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4.Rotate)
            Dim fuente As iTextSharp.text.Font
            Dim fuente2 As iTextSharp.text.Font
            Dim fuente3 As iTextSharp.text.Font
            Dim fuentetextos As iTextSharp.text.Font
            Dim PDF As iTextSharp.text.pdf.PdfWriter = Nothing
            PDFEmpresa = ("PRIVAVIA® STAFF HOTEL (TRABAJO TEMPORAL)")
            PDFCIF = ("B00000000")
            'nombre del fichero de salida
            Try
                ' FileShare.None locks the PDF while it is being written. If the writer cannot be
                ' created, the screenshot copy is deleted so that no stray file stays in
                ' pantallazos.
                PDF = iTextSharp.text.pdf.PdfWriter.GetInstance(pdfDoc, New FileStream(rutasel, FileMode.Create, FileAccess.Write, FileShare.None))
            Catch ex As Exception
                MsgBox("No se ha podido crear el documento PDF" & vbLf & ex.Message, vbCritical)
                System.IO.File.Delete(rutaenRed)
                Me.Cursor = Cursors.Default
                Return
            End Try
            'informacion del documento
            pdfDoc.AddTitle("LLamamiento")
            pdfDoc.AddAuthor("GrupoPrivavia")
            pdfDoc.AddCreationDate()
            pdfDoc.AddSubject("LLamamiento")
            ' Margins are given as left, right, top and bottom, in points. The 90-point top keeps
            ' flowed content below y 505, under the header that CClassPDFPagep draws from y 518
            ' upward. The 57-point bottom keeps content above the footer lines at y 25 to 45.
            pdfDoc.SetMargins(28.5, 28.5, 90, 57)
            fuente = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            fuente2 = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BCROJO)
            fuente3 = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BCVERDE)
            fuentetextos = iTextSharp.text.FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            Dim table As New iTextSharp.text.pdf.PdfPTable(10)
            Dim pdtRow(10) As Object 'fila a generar
            Dim CE As New CClassPDFPagep
            ' The page event must be attached before Open. CClassPDFPagep draws its header,
            ' footer, logos and the image at AsignacionVariables.MiRuta1 from OnStartPage, which
            ' iText raises as each page begins.
            PDF.PageEvent = CE
            pdfDoc.Open()
            Dim bcMALVAR As New iTextSharp.text.BaseColor(218, 141, 27)
            table.WidthPercentage = 100
            Dim anchos() As Single = {20, 12, 80, 50, 16, 30, 15, 30, 15, 60}
            table.SetWidths(anchos)
            Dim chunkAndroid As New iTextSharp.text.Chunk("Android")
            chunkAndroid.SetAnchor("https://play.google.com/store/apps/details?id=APP_ID_PLACEHOLDER")
            Dim chunkIphone As New iTextSharp.text.Chunk("Iphone")
            chunkIphone.SetAnchor("https://apps.apple.com/es/app/shercontrol/idAPP_ID_PLACEHOLDER")
            chunkAndroid.Font.IsItalic()
            chunkIphone.Font.IsItalic()
            chunkAndroid.Font.Size = 8
            chunkIphone.Font.Size = 8
            chunkIphone.Font.Color = iTextSharp.text.BaseColor.BLUE
            chunkAndroid.Font.Color = iTextSharp.text.BaseColor.BLUE

            Dim varCliente As String = ""
            ' For client codes 199, 520, 402, 268 and 1000, varCliente takes the SUBCLIENTE2 value
            ' held in Doc. Any other client takes the CLIENTE2 value held in DNI.
            If AsignacionVariables.CliTraMensual <> "199" And AsignacionVariables.CliTraMensual <> "520" And
                AsignacionVariables.CliTraMensual <> "402" And AsignacionVariables.CliTraMensual <> "268" And
                AsignacionVariables.CliTraMensual <> "1000" Then
                'sino es ai
                varCliente = DNI
            Else
                'si es ai
                varCliente = Doc
            End If
            Dim cb As iTextSharp.text.pdf.PdfContentByte = PDF.DirectContent
            Dim ct As New iTextSharp.text.pdf.ColumnText(cb)
            Dim ct2 As New iTextSharp.text.pdf.ColumnText(cb)
            ct.AddElement(New iTextSharp.text.Paragraph(vbLf & "                                      LLAMAMIENTO" & vbLf, iTextSharp.text.FontFactory.GetFont("Helvetica", 20)))

            Dim stColumnas(1) As stColumna
            stColumnas(0).MargenIzquierdo = 25
            stColumnas(0).MargenDerecho = 570
            ' ColumnText sorts the corners it is given, so passing 570 before 25 still gives a
            ' column from x 25 to 570 and from y 80 up to the page height, with 20-point leading.
            ' It draws straight onto the direct content, outside the document margins.
            ct.SetSimpleColumn(stColumnas(0).MargenDerecho, 80, stColumnas(0).MargenIzquierdo, pdfDoc.PageSize.Height, 20, iTextSharp.text.Element.ALIGN_JUSTIFIED)
            Dim iEstado As Integer = 0
            Dim iSalida As Integer = 0


            ' Go lays out the title paragraph and returns a status flag into iEstado. Any text
            ' that does not fit stays in ct.
            iEstado = ct.Go()

            ' Closing writes the finished PDF to rutasel. Every database step below runs after the
            ' file already exists, and an abort in any of them leaves the file in place.
            pdfDoc.Close()

            'aqui empieza la funcionalidad para firmar los ids y poner el pdf dentro
            'cogemos la fecha del server para meterla
            Dim sqlCommandpq As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
            ' The server clock supplies DSFECHAACC and DDPFECHAMOV. The query reads FROM
            ' RESTAURACION, so it returns a row only when that table is not empty, and Rows(0) is
            ' read further down.
            Dim sqlTablepq As New System.Data.DataTable
            Dim sqlDaapq As New SqlClient.SqlDataAdapter(sqlCommandpq)
            Try
                sqlDaapq.Fill(sqlTablepq)
            Catch ex As Exception
                MsgBox("No se ha podido obtener la fecha del servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Return
            End Try
            'primero borro el que hay blanco y repetido
            Try
                ' Fill runs this DELETE, and the UPDATE and INSERTs below, even though they return
                ' no rows. Removing the rows of this name that still have no DSDOCUMENTO leaves
                ' the row inserted below as the only one the DSID lookup can find.
                Dim sqlCommandnu As New SqlClient.SqlCommand("DELETE FROM DOCUMENTOS WHERE DSDOCUMENTO IS NULL and DSNOMBREDOC = @nombredoc", ConexionPrivavia)
                sqlCommandnu.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                Dim sqlDaanu As New SqlClient.SqlDataAdapter(sqlCommandnu)
                Dim sqlTablenu As New System.Data.DataTable
                sqlDaanu.Fill(sqlTablenu)
            Catch ex As Exception
                MsgBox("ERROR AL ELIMINAR EL DOCUMENTO EN BLANCO REPETIDO" & vbLf & ex.Message)
                Me.Cursor = Cursors.Default
                Return
            End Try
            'comprobamos que no exista el documento para cargarlo

            Dim LaFechaServer As String = Convert.ToString(sqlTablepq.Rows(0)("FECHASERVER"))
            ' If a document of this name already exists, its DSCONTADOR is set to '1' before the
            ' new row is added. The old row is kept.
            Dim sqlComando3p As New SqlClient.SqlCommand("select * from  documentos  where DSNOMBREDOC = @nombredoc", ConexionPrivavia)
            sqlComando3p.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            Dim sqlDaa3p As New SqlClient.SqlDataAdapter(sqlComando3p)
            Dim sqlTabla3p As New System.Data.DataTable
            Try
                sqlDaa3p.Fill(sqlTabla3p)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                Return
            End Try
            'si contiene registros, actualizo los campos
            If sqlTabla3p.Rows().Count > 0 Then
                Dim sqlComando0A As New SqlClient.SqlCommand("UPDATE  documentos SET DSCONTADOR = '1' where DSNOMBREDOC = @nombredoc", ConexionPrivavia)
                sqlComando0A.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                Dim sqlDaa0A As New SqlClient.SqlDataAdapter(sqlComando0A)
                Dim sqlTabla0A As New System.Data.DataTable
                Try
                    sqlDaa0A.Fill(sqlTabla0A)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                    Return
                End Try
            End If


            ' The network copy of the screenshot is removed only now, after the PDF that drew it
            ' through the page event has been closed.
            System.IO.File.Delete(rutaenRed)

            'meto en la tabla de documentos
            Dim sqlComando3 As New SqlClient.SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSCENTRO],[DSIDCLIENTE],[DSFECHAFIN],[DSFECHAACC],DSWHATSAPP)
            values(@fechaini,'1',@trabajador,@empleado,@nombredoc,@empresa,@centro
            ,@cliente,@fechafin,@fechaacc,@whatsapp)", ConexionPrivavia)
            ' fechaini and fechafin are the rebuilt date strings. DSWHATSAPP stores respuesta,
            ' which is "1" for a rejection and "0" otherwise.
            sqlComando3.Parameters.AddWithValue("@fechaini", fechacabecera)
            sqlComando3.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
            sqlComando3.Parameters.AddWithValue("@empleado", IDEmpleado)
            sqlComando3.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            sqlComando3.Parameters.AddWithValue("@empresa", valorEmpresaPS)
            sqlComando3.Parameters.AddWithValue("@centro", valorCentroPS)
            sqlComando3.Parameters.AddWithValue("@cliente", CliTraMensual)
            sqlComando3.Parameters.AddWithValue("@fechafin", fechacabecerafinal)
            sqlComando3.Parameters.AddWithValue("@fechaacc", LaFechaServer)
            sqlComando3.Parameters.AddWithValue("@whatsapp", respuesta)
            Dim sqlDaa3 As New SqlClient.SqlDataAdapter(sqlComando3)
            Dim sqlTabla3 As New System.Data.DataTable
            Try
                sqlDaa3.Fill(sqlTabla3)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                Return
            End Try
            'necesito el id del documento que acabo de insertar
            'Compruebo que esta ya en la tabla, entre los que aun no tienen el PDF guardado
            Dim sqlCommand4y As New SqlClient.SqlCommand("SELECT DSID FROM DOCUMENTOS
        WHERE DSNOMBREDOC = @nombredoc AND DSDOCUMENTO IS NULL ", ConexionPrivavia)
            ' Reads the new row's DSID. The DELETE above leaves it as the only row of this name
            ' without a document, so Rows(0) is that row. If the query returns nothing, Rows(0)
            ' throws.
            sqlCommand4y.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            Dim sqlDaa4y As New SqlClient.SqlDataAdapter(sqlCommand4y)
            Dim sqlTable4y As New System.Data.DataTable
            Try
                sqlDaa4y.Fill(sqlTable4y)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID DE DOCUMENTO", vbCritical)
                Me.Cursor = Cursors.Default
                Return
            End Try

            Dim ID_Documento As String = Convert.ToString(sqlTable4y.Rows(0)("DSID"))

            Dim nfirma As String = ""
            ' respuesta "0" sends state A and "1" sends R, and nfirma keeps that letter for
            ' RESTAURACION. Each query value is URL-escaped. GetResponse throws on a failed
            ' request or an error status and is not inside a Try, so the handler would stop with
            ' DOCUMENTOS already holding the new row.
            If respuesta = "0" Then
                Dim respons As System.Net.HttpWebRequest
                respons = System.Net.WebRequest.Create(My.Settings.ServidorWeb & "/Trabajador/uploadfirmawhatsapp_empresa.php?debug&Empresa=" & Uri.EscapeDataString(valorEmpresaPS) & "&IDDocumento=" & Uri.EscapeDataString(ID_Documento) & "&IDTrabajador=" & Uri.EscapeDataString(IDTRABAJADOR) & "&Estado=A")
                nfirma = "A"
                respons.GetResponse().Close()
            Else
                Dim respons As System.Net.HttpWebRequest
                respons = System.Net.WebRequest.Create(My.Settings.ServidorWeb & "/Trabajador/uploadfirmawhatsapp_empresa.php?debug&Empresa=" & Uri.EscapeDataString(valorEmpresaPS) & "&IDDocumento=" & Uri.EscapeDataString(ID_Documento) & "&IDTrabajador=" & Uri.EscapeDataString(IDTRABAJADOR) & "&Estado=R")
                nfirma = "R"
                respons.GetResponse().Close()
            End If


            Dim PRECISION As Object = lasfechaspc(cuentalasfechas)

            ' Makes one pass per ID gathered in lasfechaspc. A DETALLEDOCUMENTOS row of type 5
            ' ties the request to the document, and then the request's ESTADODOCUMENTO becomes A
            ' or R. Once a row holds A, the state check at the start of this handler refuses it.
            For L As Integer = 0 To cuentalasfechas - 1
                Dim DATE_PASA As Object = lasfechaspc(L)
                Dim sqlComando4 As New SqlClient.SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDPETICIONSG],[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddocumento,@idpeticion,@trabajador,'5',@fechamov,
            @empleado)", ConexionPrivavia)
                sqlComando4.Parameters.AddWithValue("@iddocumento", ID_Documento)
                sqlComando4.Parameters.AddWithValue("@idpeticion", Convert.ToString(DATE_PASA))
                sqlComando4.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                sqlComando4.Parameters.AddWithValue("@fechamov", LaFechaServer)
                sqlComando4.Parameters.AddWithValue("@empleado", IDEmpleado)
                Dim sqlDaa4 As New SqlClient.SqlDataAdapter(sqlComando4)
                Dim sqlTabla4 As New System.Data.DataTable
                Try
                    sqlDaa4.Fill(sqlTabla4)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al insertr detalle del documento")
                    Return
                End Try

                ' BBDD is set to '1' and USUARIORESERVA is cleared together with the state. A
                ' failure here returns after the earlier IDs in the loop have already been
                ' updated.
                Dim sqlComand0A As New SqlClient.SqlCommand("update RESTAURACION set ESTADODOCUMENTO = @estado 
            ,BBDD = '1' , USUARIORESERVA = null where id = @id", ConexionPrivavia)
                sqlComand0A.Parameters.AddWithValue("@estado", nfirma)
                sqlComand0A.Parameters.AddWithValue("@id", Convert.ToString(DATE_PASA))
                Dim sqlDa0A As New SqlClient.SqlDataAdapter(sqlComand0A)
                Dim sqlTable0A As New System.Data.DataTable
                Try
                    sqlDa0A.Fill(sqlTable0A)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al actualizar la petición")
                    Return
                End Try

                ' On a rejection, only the first pass writes a FECHASASOCIADASTRA row, and that
                ' row covers the whole range from first to last day. A failure there shows a
                ' message, but the loop goes on.
                If nfirma = "R" And L = 0 Then
                    Dim sqlComandod As New SqlClient.SqlCommand("insert into FECHASASOCIADASTRA ( FIIDTRABAJADOR,FIEMPRESA,fidesde,fihasta,ficausa )
                    values (@trabajador,@empresa,@desde,@hasta,'RECHAZO DE LLAMAMIENTO')", ConexionPrivavia)
                    sqlComandod.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                    sqlComandod.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                    sqlComandod.Parameters.AddWithValue("@desde", fechacabecera)
                    sqlComandod.Parameters.AddWithValue("@hasta", fechacabecerafinal)
                    Dim sqlDaad As New SqlClient.SqlDataAdapter(sqlComandod)
                    Dim sqlTabled As New System.Data.DataTable
                    Try
                        sqlDaad.Fill(sqlTabled)
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        MsgBox("Error al añadir traza de fechas")
                    End Try
                End If
            Next L
            ' Reached only when every step above has succeeded, since each earlier failure returns
            ' before this point. The trace text names the PDF.
            GuardaTraza("6", "7", "Enviado llamamiento " & PorraDoc & ".pdf ", Date.Now, IDEmpleado, IDTRABAJADOR, "0", "0", valorEmpresaPS, valorCentroPS)
            MsgBox("Llamamiento enviado con exito, dale al boton buscar para actualizar el estado")
            Me.Cursor = Cursors.Default
        End If
    End Sub

End Class
