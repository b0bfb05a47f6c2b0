' Changes the entry and exit times of the attendance requests selected in the grid in one batch.
' The click handler first checks that the selected rows share one entry time and one exit time and
' contain no contracts. It then asks for the current and new times in hhmm form and works out both
' shift lengths, handling shifts that cross midnight, and caps the new length at 8 hours. For
' access levels other than 10 and 5 it refuses past dates and entries less than 30 minutes ahead.
' It then queries Restauracion for overlapping requests of the same worker and day, updates each
' selected row, and, when the length changes, files an AGENDA2 task listing the affected
' contracts.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesETT
    Inherits Form

    ''' <summary>
    ''' Each check ends the handler early with a message, so no row is written unless every check
    ''' and both confirmations pass.
    ''' </summary>
    Private Sub Button2VPETT_Click(sender As Object, e As EventArgs) Handles Button2VPETT.Click
        selecionados = 0
        Dim hora1 As String = ""
        Dim hora2 As String = ""
        Dim fecha1 As Object
        ' Only non-null values that compare above "0" as text take part, so empty or zero times
        ' are ignored. The first one kept becomes the reference, and any later selected row with a
        ' different entry time stops the change.
        For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
            If Not row.Cells("HORAENTRADA").Value Is System.DBNull.Value Then
                If row.Cells("HORAENTRADA").Value > "0" Then
                    If hora1 <> "" Then
                        If row.Cells("HORAENTRADA").Value <> hora1 Then
                            MsgBox("No son horarios iguales", vbInformation)
                            Exit Sub
                        End If
                    End If
                    hora1 = row.Cells("HORAENTRADA").Value
                    ' fecha1 ends up holding the date of the last selected row that has an entry
                    ' time, and every later date check uses this one date for all rows.
                    fecha1 = row.Cells("fechainicio").Value
                End If
            End If
        Next
        ' Same rule for exit times: every selected row with a non-empty exit time must share one
        ' value.
        For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
            If Not row.Cells("horasalida").Value Is System.DBNull.Value Then
                If row.Cells("horasalida").Value > "0" Then
                    If hora2 <> "" Then
                        If row.Cells("horasalida").Value <> hora2 Then
                            MsgBox("No son horarios iguales", vbInformation)
                            Exit Sub
                        End If
                    End If
                    hora2 = row.Cells("horasalida").Value
                End If
            End If
        Next
        ' A single row of type "Contrato" aborts the whole change; the other rows are counted so
        ' an empty selection can be reported.
        For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
            If row.Cells("TIPO").Value = "Contrato" Then
                MsgBox("Selecciona solo presencias", vbInformation)
                Exit Sub
            End If
            selecionados = selecionados + 1
        Next
        If selecionados = 0 Then
            MsgBox("no hay peticiones seleccionadas", vbInformation)
            Exit Sub
        End If
        Dim Result As String = InputBox("Introduce la hora de entrada ACTUAL en formato hhmm 0000 sin puntos")
        Dim Result2 As String = InputBox("Introduce la hora de salida ACTUAL en formato hhmm 0000 sin puntos")
        Dim Result3 As String = InputBox("Introduce la hora de entrada NUEVA en formato hhmm 0000 sin puntos")
        Dim Result4 As String = InputBox("Introduce la hora de salida NUEVA en formato hhmm 0000 sin puntos")
        ' A colon is inserted after the first two characters, so "0830" becomes "08:30" and "830"
        ' becomes "83:0".
        Result3 = Mid(Result3, 1, 2) + ":" + Mid(Result3, 3, 2)
        Result4 = Mid(Result4, 1, 2) + ":" + Mid(Result4, 3, 2)
        Result = Mid(Result, 1, 2) + ":" + Mid(Result, 3, 2)
        Result2 = Mid(Result2, 1, 2) + ":" + Mid(Result2, 3, 2)

        Dim Result34 As String
        Dim num4 As Integer
        Result34 = Trim(Result3)
        num4 = Result34.Length
        ' Mid takes at most two characters on each side, so the formatted text is never longer
        ' than five. This test therefore accepts only the five-character form that a four-digit
        ' entry gives.
        If num4 < ("5") Or num4 = ("1") Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS", vbOKOnly)
            Exit Sub
        End If
        Dim Result35 As String
        Dim num5 As Integer
        Result35 = Trim(Result4)
        num5 = Result35.Length
        If num5 < ("5") Or num5 = ("1") Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS", vbOKOnly)
            Exit Sub
        End If
        ' The same length rule is applied to the current entry and exit times.
        Dim Result36 As String
        Dim num6 As Integer
        Result36 = Trim(Result)
        num6 = Result36.Length
        If num6 < ("5") Or num6 = ("1") Then
            MsgBox("LA HORA NUEVA DEBE TENER 4 CIFRAS", vbOKOnly)
            Exit Sub
        End If
        Dim Result37 As String
        Dim num7 As Integer
        Result37 = Trim(Result2)
        num7 = Result37.Length
        If num7 < ("5") Or num7 = ("1") Then
            MsgBox("LA HORA NUEVA DEBE TENER 4 CIFRAS", vbOKOnly)
            Exit Sub
        End If

        ' Only when both the new entry and the new exit match the current ones is the change
        ' refused as doing nothing.
        If Result3 = Result Then
            If Result4 = Result2 Then
                MsgBox("LAS HORAS SON IGUALES, NO SE CAMBIA NADA", vbOKOnly)
                Exit Sub
            End If
        End If

        ' The current entry is split into its hour and its minutes, which the overnight branch
        ' below uses. The comparisons with "12" are text comparisons on two-digit hours.
        Dim primeraact As String
        Dim segundaact As String
        Dim tercera As String
        primeraact = Mid(Result, 1, 2)
        segundaact = Mid(Result2, 1, 2)
        tercera = Mid(Result, 4, 2)
        Dim HORA0act As DateTime
        Dim HORA02 As DateTime
        HORA0act = Format(Result, "Short Time")
        HORA02 = Format(Result2, "Short Time")
        Dim diferenciahoras2 As Object

        If HORA02 > HORA0act Then
            diferenciahoras2 = (DateDiff(DateInterval.Minute, HORA0act, HORA02)) / 60
        Else
            ' An end at or before the start runs past midnight. When the start hour is above
            ' 12, the hours left until midnight are added to the span from 00:mm to the end.
            ' For 22:30-06:00: 24 - 22 = 2, plus 00:30 to 06:00 = 5.5, giving 7.5 hours.
            If primeraact > "12" Then
                Dim totalficto = 24 - primeraact
                ' The start minutes are moved to just after midnight.
                HORA0act = "00:" & tercera
                diferenciahoras2 = (DateDiff(DateInterval.Minute, HORA0act, HORA02)) / 60 + totalficto
            Else
                ' When the start hour is 12 or lower and the end is not later, the end is moved to
                ' the next day. For example, 10:00 to 09:00 gives 23 hours.
                diferenciahoras2 = (DateDiff(DateInterval.Minute, HORA0act, HORA02.AddDays(1))) / 60
            End If
        End If

        Dim primeraentrada As String
        Dim seungdasalida As String
        Dim terceraentrada As String
        primeraentrada = Mid(Result3, 1, 2)
        seungdasalida = Mid(Result4, 1, 2)
        terceraentrada = Mid(Result3, 4, 2)
        Dim HORA0 As DateTime
        Dim HORAFIN As DateTime
        HORA0 = Format(Result3, "Short Time")
        HORAFIN = Format(Result4, "Short Time")

        ' REVISA, the new shift length, is worked out with the same three cases. For 22:00 to
        ' 06:00 it is 2 + 6 = 8 hours; for 21:00 to 06:00 it is 3 + 6 = 9 hours.
        If HORAFIN > HORA0 Then
            REVISA = (DateDiff(DateInterval.Minute, HORA0, HORAFIN)) / 60
        Else
            If primeraentrada > "12" Then
                Dim total = 24 - primeraentrada
                HORA0 = "00:" & terceraentrada
                REVISA = (DateDiff(DateInterval.Minute, HORA0, HORAFIN)) / 60 + total
            Else
                REVISA = (DateDiff(DateInterval.Minute, HORA0, HORAFIN.AddDays(1))) / 60
            End If
        End If
        ' Equal new times also end here: 08:00 to 08:00 takes the next-day branch and gives 24
        ' hours, and 14:00 to 14:00 gives 10 + 14 = 24 hours.
        If REVISA > 8 Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS", vbOKOnly)
            Exit Sub
        End If

        Dim Diaab, MesAb, AnoAb As String
        Dim primera As String
        Dim segunda As String
        Dim tercer As String
        ' fecha1 is sliced as day/month/year text. diferenciaten becomes the integer yyyyMMdd, so
        ' numeric order matches date order, and fechaab rebuilds the dd/MM/yyyy text.
        primera = Mid(fecha1, 1, 2)
        segunda = Mid(fecha1, 4, 2)
        tercer = Mid(fecha1, 7, 4)
        Dim diferenciaten As Integer
        diferenciaten = tercer & segunda & primera
        Dim fechaab As String
        fechaab = primera & "/" & segunda & "/" & tercer
        Dim horape As Integer
        Dim minutoep As Integer
        Dim iftodate As Integer
        Dim minutosin0 As Integer
        horape = 0
        minutosin0 = 0
        iftodate = 0
        minutoep = 0

        ' Today's date is taken from the text of Date.Now by the same positions, which expects a
        ' day-month-year display with two-digit day and month.
        Diaab = Mid(Date.Now, 1, 2)
        MesAb = Mid(Date.Now, 4, 2)
        AnoAb = Mid(Date.Now, 7, 4)

        ' The new entry hour and minutes, and the clock's hour and minutes, are converted to
        ' integers for the same-day time checks.
        iftodate = primeraentrada
        minutoep = terceraentrada
        Dim hora As String = Date.Now.ToString("HH:mm")
        minutosin0 = Mid(hora, 4, 2)
        horape = Mid(hora, 1, 2)
        'CALCULO FECHAS
        Dim fech22 As Integer
        fech22 = AnoAb & MesAb & Diaab
        ' Users with access level 10 or 5 skip both the past-date check and the same-day time
        ' checks.
        If VarAcceso <> "10" And VarAcceso <> "5" Then
            If diferenciaten < fech22 Then
                MsgBox("La fecha no puede ser inferior a la de hoy", vbOKOnly)
                Me.Cursor = Cursors.Default
                Exit Sub
            Else

            End If
        End If
        Dim Date01 As String
        Dim Date02 As String
        Date01 = Mid(Date.Now, 1, 10)
        Date02 = Mid(DateAdd("d", 1, Date01), 1, 10)
        'Antes de cambiar las horas hay que comprabar que no haya peticiones solapadas
        Dim currDate331 As String = Mid(fecha1, 1, 10)
        If VarAcceso <> "10" And VarAcceso <> "5" Then
            If diferenciaten = fech22 Then
                ' For a request dated today, an entry hour already passed by the clock's hour is
                ' refused before the minute margin below is applied.
                If horape > iftodate And currDate331 = Date01 Then
                    MsgBox("La hora ya se pasó", vbOKOnly)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Rejects a new entry less than 30 minutes ahead of now, counted in minutes of
                ' the day. Now 10:45 and entry 11:00 give 660 - 645 = 15, so it is refused. Now
                ' 10:10 and entry 10:30 give 20, also refused; entry 11:20 gives 70 and passes.
                If (iftodate * 60 + minutoep) - (horape * 60 + minutosin0) < 30 Then
                    If VarAcceso <> 10 And VarAcceso <> 5 Then
                        MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Each selected row is checked against the worker's other active requests of type DIARIO
        ' DE CONTRATO on the same start date, leaving out the row itself. Rows with state F, C or
        ' P are not counted.
        For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
            Dim idpeticionespasadas = Trim(row.Cells("id").Value)
            Dim fechinciosolapa = Trim(row.Cells("fechainicio").Value)
            Dim HORAENTRADASOLAPA = Result3
            Dim HORASALIDASOLAPA = Result4
            Dim idtrabajadorsolapa = Trim(row.Cells("idtrabajador").Value)
            Dim trabajadorsolapa = Trim(row.Cells("trabajador").Value)
            Dim vercontpresdia02 As New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = '1' AND CENTRO = @centro  
         AND fechainicio = @fechainicio and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
         and id <> @id", ConexionPrivavia)
            vercontpresdia02.Parameters.AddWithValue("@centro", valorCentroVPE)
            vercontpresdia02.Parameters.AddWithValue("@fechainicio", fechinciosolapa)
            vercontpresdia02.Parameters.AddWithValue("@idtrabajador", idtrabajadorsolapa)
            vercontpresdia02.Parameters.AddWithValue("@id", idpeticionespasadas)
            Dim da1 As New Data.SqlClient.SqlDataAdapter(vercontpresdia02)
            Dim ds1 As New Data.DataTable
            Try
                da1.Fill(ds1)
            Catch ex As Exception
                MsgBox("Error al ver las presencias del dia")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim numpres1 As Integer = ds1.Rows.Count
            Dim fechasolapada As String = ""
            Dim fechasolapadaFINAL As String = ""
            Dim HORAENTRADASOLAPADA As String = ""
            Dim HORASALIDASOLAPADA As String = ""
            ' Each other request's span is built from its start date and entry time up to its end
            ' date and exit time.
            For A As Integer = 0 To numpres1 - 1
                fechasolapada = Mid(Convert.ToString(ds1.Rows(A).Item("FECHAFIN")), 1, 10)
                fechasolapadaFINAL = Mid(Convert.ToString(ds1.Rows(A).Item("fechainicio")), 1, 10)
                HORAENTRADASOLAPADA = Convert.ToString(ds1.Rows(A).Item("HORAENTRADA"))
                HORASALIDASOLAPADA = Convert.ToString(ds1.Rows(A).Item("HORAsalida"))
                Dim fechast As DateTime = fechasolapada
                ' An exit time earlier than the entry time means the existing request runs past
                ' midnight, so its end date is moved one day later. For example, 22:00 to 06:00
                ' ends the next morning.
                If HORASALIDASOLAPADA < HORAENTRADASOLAPADA Then
                    fechasolapada = fechast.AddDays(1).ToString("dd/MM/yyyy")
                End If
                ' An overlap is found when the new entry plus one minute, or the new exit minus
                ' one minute, falls inside the existing span. With an existing 08:00 to 12:00, a
                ' new 12:00 to 16:00 tests 12:01 and 15:59 and passes, while 11:00 to 15:00 tests
                ' 11:01 and is caught.
                Dim vercontpres2 As New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaentradanueva))) 
            BETWEEN (CONVERT(DATETIME, @fechainiciosolapada) + CONVERT(DATETIME, @horaentradasolapada) )
            AND ( CONVERT(DATETIME, @fechafinsolapada) + CONVERT(DATETIME, @horasalidasolapada) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horasalidanueva) )) 
            BETWEEN (CONVERT(DATETIME, @fechainiciosolapada) + CONVERT(DATETIME, @horaentradasolapada) )
            AND ( CONVERT(DATETIME, @fechafinsolapada) + CONVERT(DATETIME, @horasalidasolapada) )))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fechainicio AND IDTRABAJADOR = @idtrabajador and empresa = '1'
            AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL) and id <> @id", ConexionPrivavia)
                vercontpres2.Parameters.AddWithValue("@fechainicio", fechinciosolapa)
                vercontpres2.Parameters.AddWithValue("@horaentradanueva", HORAENTRADASOLAPA)
                vercontpres2.Parameters.AddWithValue("@horasalidanueva", HORASALIDASOLAPA)
                vercontpres2.Parameters.AddWithValue("@fechainiciosolapada", fechasolapadaFINAL)
                vercontpres2.Parameters.AddWithValue("@horaentradasolapada", HORAENTRADASOLAPADA)
                vercontpres2.Parameters.AddWithValue("@fechafinsolapada", fechasolapada)
                vercontpres2.Parameters.AddWithValue("@horasalidasolapada", HORASALIDASOLAPADA)
                vercontpres2.Parameters.AddWithValue("@idtrabajador", idtrabajadorsolapa)
                vercontpres2.Parameters.AddWithValue("@id", idpeticionespasadas)
                Dim da12 As New Data.SqlClient.SqlDataAdapter(vercontpres2)
                Dim ds12 As New Data.DataTable
                Try
                    da12.Fill(ds12)
                Catch ex As Exception
                    MsgBox("Error al verificar solapamientos")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim numpres12 As Integer = ds12.Rows.Count
                ' Only access level 10 skips this overlap check. A hit sets ResTrabajador for the
                ' NONONORES dialog and stops before any row is updated.
                If numpres12 > 0 And VarAcceso <> "10" Then
                    ResTrabajador = trabajadorsolapa
                    NONONORES.ShowDialog()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

            Next
        Next


        ' A positive difference means the contracts grow. For example, a current 08:00 to 12:00 (4
        ' hours) changed to a new 08:00 to 14:00 (6 hours) gives 2.
        Dim difihorascont = REVISA - diferenciahoras2
        If difihorascont > 0 Then

            Dim mensajeconhorascontrato = "Se va a solicitar a administración que se aumenten los contratos en " & difihorascont & " horas, ¿Estas seguro?"
            Dim resultconhorascontrato = MsgBox(mensajeconhorascontrato, vbYesNo)
            If resultconhorascontrato = vbNo Then


                Exit Sub

            End If

        End If
        ' A shorter shift gives a negative value, which the message shows with its minus sign.
        If difihorascont < 0 Then

            Dim mensajeconhorascontrato = "Se va a solicitar a administración que se reduzcan los contratos en " & difihorascont & " horas, ¿Estas seguro?"
            Dim resultconhorascontrato = MsgBox(mensajeconhorascontrato, vbYesNo)
            If resultconhorascontrato = vbNo Then


                Exit Sub

            End If

        End If
        ' Answering No here ends the handler with nothing written.
        Dim mensajeconhoras = "¿Quieres hacer un cambio masivo de hora de " & Result3 & " a " & Result4 & " con " & REVISA & " horas de las peticiones seleccionadas?"
        Dim resultconhoras = MsgBox(mensajeconhoras, vbYesNo)
        Dim totaltareascambiadohoras As Integer = 0
        Dim peticionescontratosmodificados = ""
        If resultconhoras = vbYes Then
            Dim peticionesborr = ""
            ' When the length changes, each row also gets MODPEND = 1, and its contract number, if
            ' it has a positive one, is collected for the administration task.
            If difihorascont <> 0 Then
                For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows

                    peticionesborr = Trim(row.Cells("id").Value)
                    Dim valpresb As New SqlCommand("Select contrato from Restauracion
                                    where id = @id and (contrato is not null and contrato > 0)", ConexionPrivavia)
                    valpresb.Parameters.AddWithValue("@id", peticionesborr)
                    Dim da1contr As New Data.SqlClient.SqlDataAdapter(valpresb)
                    Dim ds1contr As New Data.DataTable
                    da1contr.Fill(ds1contr)

                    If ds1contr.Rows.Count > 0 Then
                        If peticionescontratosmodificados = "" Then
                            peticionescontratosmodificados = Convert.ToString(ds1contr.Rows(0).Item("contrato"))
                        Else
                            peticionescontratosmodificados = peticionescontratosmodificados + vbLf + Convert.ToString(ds1contr.Rows(0).Item("contrato"))

                        End If
                    End If
                    ' Both the main and the second entry, exit and hours columns get the same new
                    ' values, and OBSERVACIONPEDAL is set to 'P'. Fill runs the UPDATE statement
                    ' and returns no rows.
                    Dim valpresb2 As New SqlCommand("update Restauracion
                                    set HORAENTRADA = @horaentrada, HORAENTRADA2 = @horaentrada, HORASALIDA= @horasalida ,
                                    HORASALIDA2 = @horasalida ,horas = @param1, horas2 = @param1, OBSERVACIONPEDAL = 'P', MODPEND = 1
                                    from Restauracion
                                    where id = @id", ConexionPrivavia)
                    valpresb2.Parameters.AddWithValue("@horaentrada", Result3)
                    valpresb2.Parameters.AddWithValue("@horasalida", Result4)
                    valpresb2.Parameters.AddWithValue("@id", peticionesborr)
                    Dim da2contr As New Data.SqlClient.SqlDataAdapter(valpresb2)
                    Dim ds2contr As New Data.DataTable
                    ' Each update is its own command, so rows processed before a failing one
                    ' already hold the new hours when the handler stops.
                    Try
                        valpresb2.Parameters.AddWithValue("@param1", REVISA)
                        da2contr.Fill(ds2contr)
                        totaltareascambiadohoras = totaltareascambiadohoras + 1
                    Catch ex As Exception
                        MsgBox("Error al cambiar las horas", vbCritical)
                        Me.Cursor = Cursors.Default

                        Exit Sub
                    End Try

                Next
                ' The AGENDA2 task is written only when at least one selected row had a contract
                ' number.
                If peticionescontratosmodificados <> "" Then
                    Dim MENSAJEtareas = "SOLICITUD DE MODIFICACION DE CONTRATO " & vbLf &
                " En los Contratos: " & peticionescontratosmodificados & vbNewLine &
"                        , hay que aumentar o diminuir el total de horas de contrato: " & difihorascont & ""
                    ' IDEmpleado is joined into the statement text. The message and the current
                    ' time as text are passed as parameters, and the other columns take fixed
                    ' values.
                    Dim valpres As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (" & IDEmpleado & ",1,1,9,7, @observacion ,1,@fecha)", ConexionPrivavia)
                    valpres.Parameters.AddWithValue("@observacion", CStr(MENSAJEtareas))
                    valpres.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                    Dim da4 As New Data.SqlClient.SqlDataAdapter(valpres)
                    Dim ds4 As New Data.DataTable
                    Try
                        da4.Fill(ds4)
                    Catch ex As Exception
                        MsgBox("ERROR AL AÑADIR LA TAREA" & vbLf & ex.Message, vbCritical)
                        Me.Cursor = Cursors.Default
                        ConexionPrivavia.Close()
                        Exit Sub
                    End Try

                End If
                MsgBox(totaltareascambiadohoras & " presencias cambiadas con exito y enviada tarea a administracion para que realicen los cambios en los contratos si es necesario", vbInformation)
            Else
                ' When the length is unchanged, the rows get the same update without MODPEND, and
                ' no task is created.
                For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows

                    peticionesborr = Trim(row.Cells("id").Value)
                    Dim valpresb2 As New SqlCommand("update Restauracion
                                    set HORAENTRADA = @horaentrada, HORAENTRADA2 = @horaentrada, HORASALIDA= @horasalida ,
                                    HORASALIDA2 = @horasalida ,horas = @param1, horas2 = @param1, OBSERVACIONPEDAL = 'P'
                                    from Restauracion
                                    where id = @id", ConexionPrivavia)
                    valpresb2.Parameters.AddWithValue("@horaentrada", Result3)
                    valpresb2.Parameters.AddWithValue("@horasalida", Result4)
                    valpresb2.Parameters.AddWithValue("@id", peticionesborr)
                    Dim da2contr As New Data.SqlClient.SqlDataAdapter(valpresb2)
                    Dim ds2contr As New Data.DataTable
                    Try
                        valpresb2.Parameters.AddWithValue("@param1", REVISA)
                        da2contr.Fill(ds2contr)
                        totaltareascambiadohoras = totaltareascambiadohoras + 1
                    Catch ex As Exception
                        MsgBox("Error al cambiar las horas", vbCritical)
                        Me.Cursor = Cursors.Default

                        Exit Sub
                    End Try

                Next
                MsgBox(totaltareascambiadohoras & " presencias cambiadas con exito", vbInformation)

            End If


        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
