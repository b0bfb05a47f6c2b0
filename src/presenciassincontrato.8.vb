Imports System.Data.SqlClient
Imports System.IO
Imports BelteLio.clases
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports System.Net
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Deployment.Application
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Changes the times of every selected record at once. The selected rows must share one entry
    ''' time and one exit time. The new shift must last at most 8 hours and, for most access levels,
    ''' must not start in the past or with less than 30 minutes of notice.
    ''' </summary>
    Private Sub Button2VPETT_Click(sender As Object, e As EventArgs) Handles Button2VPETT.Click
        Dim fecha2 As Object
        selecionados = 0
        Dim HORA1 As String = ""
        Dim HORA2 As String = ""
        For Each row As DataGridViewRow In DataGridView1VPETTSC.SelectedRows
                ' Rows with a null or empty entry time are skipped. fecha2 keeps the start date of
                ' the last row that has an entry time, and the date checks below use that date.
                If row.Cells("HORAENTRADA").Value = DBNull.Value Then
                Else
                    If row.Cells("HORAENTRADA").Value > "0" Then
                        If HORA1 <> "" Then
                            If row.Cells("HORAENTRADA").Value <> HORA1 Then
                                MsgBox("No son horarios iguales", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                                Exit Sub
                            End If
                        End If
                        HORA1 = row.Cells("HORAENTRADA").Value
                        fecha2 = row.Cells("fechainicio").Value
                    End If
                End If

        Next
        For Each row As DataGridViewRow In DataGridView1VPETTSC.SelectedRows
            If row.Cells("horasalida").Value = DBNull.Value Then
            Else
                If row.Cells("horasalida").Value > "0" Then
                    If HORA2 <> "" Then
                        If row.Cells("horasalida").Value <> HORA2 Then
                            MsgBox("No son horarios iguales", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    End If
                    HORA2 = row.Cells("horasalida").Value
                End If
            End If

        Next
        Dim RHORAENTRADA As String
        Dim RHORASALIDA As String
        Dim HE As String
        Dim HS As String
        RHORAENTRADA = InputBox("Introduce la hora de entrada ACTUAL en formato hhmm 0000 sin puntos")
        RHORASALIDA = InputBox("Introduce la hora de salida ACTUAL en formato hhmm 0000 sin puntos")
        HE = InputBox("Introduce la hora de entrada NUEVA en formato hhmm 0000 sin puntos")
        HS = InputBox("Introduce la hora de salida NUEVA en formato hhmm 0000 sin puntos")
        ' Turns "hhmm" into "hh:mm", so "0830" becomes "08:30". The checks below only look at
        ' length: "830" becomes "83:0", which has 4 characters and is rejected.
        HE = Mid(HE, 1, 2) + ":" + Mid(HE, 3, 2)
        HS = Mid(HS, 1, 2) + ":" + Mid(HS, 3, 2)
        RHORAENTRADA = Mid(RHORAENTRADA, 1, 2) + ":" + Mid(RHORAENTRADA, 3, 2)
        RHORASALIDA = Mid(RHORASALIDA, 1, 2) + ":" + Mid(RHORASALIDA, 3, 2)
        Dim manual As String
        Dim largo As Integer
        Dim manual2 As String
        Dim largo2 As Integer
        Dim manual3 As String
        Dim s3 As Integer
        manual = Trim$(HE)
        largo = manual.Length
        If largo < "5" Or largo = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        manual2 = Trim$(HS)
        largo2 = manual2.Length
        If largo2 < "5" Or largo2 = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        manual3 = Trim$(RHORAENTRADA)
        s3 = manual3.Length
        If s3 < "5" Or s3 = "1" Then
            MsgBox("LA HORA NUEVA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        manual3 = ""
        manual3 = Trim$(RHORASALIDA)
        s3 = manual3.Length
        If s3 < "5" Or s3 = "1" Then
            MsgBox("LA HORA NUEVA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        ' If both new times equal the current ones, no record is touched.
        If HE = RHORAENTRADA Then
            If HS = RHORASALIDA Then
                MsgBox("LAS HORAS SON IGUALES, NO SE CAMBIA NADA")
                Exit Sub
            End If
        End If
        Dim h1 As String
        Dim h2 As String
        Dim ENTRADAREAL As String
        h1 = Mid(RHORAENTRADA, 1, 2)
        h2 = Mid(RHORASALIDA, 1, 2)
        ENTRADAREAL = Mid(RHORAENTRADA, 4, 2)
        Dim E1 As DateTime = Format(RHORAENTRADA, "Short Time")
        Dim S As DateTime = Format(RHORASALIDA, "Short Time")
        Dim MINUTOS As Object
        ' When the exit time is not after the entry time and the entry hour is above 12, the shift
        ' crosses midnight. The hours left before midnight are added to the time from 00:mm to the
        ' exit. For example, 22:30 to 06:00 gives 24-22 = 2, plus 00:30 to 06:00 = 5.5, for 7.5 in
        ' total.
        If S > E1 Then
            MINUTOS = DateDiff(DateInterval.Minute, E1, S) / 60
        Else
            If h1 > "12" Then
                Dim HORAMASCERO As Double
                HORAMASCERO = 24 - h1
                If ENTRADAREAL = "00" Then
                    E1 = "00:00"
                Else
                    If ENTRADAREAL = "15" Then
                        E1 = "00:15"
                    Else
                        If ENTRADAREAL = "30" Then
                            E1 = "00:30"
                        Else
                            If ENTRADAREAL = "45" Then
                                E1 = "00:45"
                            End If
                        End If
                    End If
                End If
                MINUTOS = (DateDiff(DateInterval.Minute, E1, S) / 60) + HORAMASCERO
            Else
            End If
        End If
        Dim hs1 As String
        Dim hs2 As String
        Dim salidarealentrada As String
        hs1 = Mid(HE, 1, 2)
        hs2 = Mid(HS, 1, 2)
        salidarealentrada = Mid(HE, 4, 2)
        Dim E2 As DateTime = Format(HE, "Short Time")
        Dim S2 As DateTime = Format(HS, "Short Time")
        ' Same overnight rule as above, applied to the new times. REVISA is an Integer, so a
        ' fractional total is rounded when stored: 7.5 becomes 8.
        If S2 > E2 Then
            REVISA = DateDiff(DateInterval.Minute, E2, S2) / 60
        Else
            If hs1 > "12" Then ' MAS HORAS DE LAS QUE ABARCA EL DIA
                Dim HORASMASCERO2 As Double
                HORASMASCERO2 = 24 - hs1
                If salidarealentrada = "00" Then
                    E2 = "00:00"
                Else
                    If salidarealentrada = "15" Then
                        E2 = "00:15"
                    Else
                        If salidarealentrada = "30" Then
                            E2 = "00:30"
                        Else
                            If salidarealentrada = "45" Then
                                E2 = "00:45"
                            End If
                        End If
                    End If
                End If
                REVISA = (DateDiff(DateInterval.Minute, E2, S2) / 60) + HORASMASCERO2
            Else
            End If
        End If
        ' aqui revisar si se hacen mas de 8 horas
        If REVISA > 8 Then ' NO SE PUEDEN HACER MAS DE 8 HORAS DE UN PATE
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Exit Sub
        End If
        Dim f1 As String
        Dim f2 As String
        Dim f3 As String
        Dim fechainicio As Integer
        Dim fechaiOK As String
        Dim salida As Integer = 0
        Dim hoy1 As Integer = 0
        Dim horanueva As Integer = 0
        Dim entrada As Integer = 0
        Dim horaentrada As String
        ' Assumes fecha2 reads dd/mm/yyyy. The integer yyyymmdd, for example 20240315, lets dates
        ' be compared as numbers.
        f1 = Mid(fecha2, 1, 2)
        f2 = Mid(fecha2, 4, 2)
        f3 = Mid(fecha2, 7, 4)

        fechainicio = f3 + f2 + f1

        fechaiOK = f1 + "/" + f2 + "/" + f3
        ' These character positions assume the current culture prints Date.Now day first.
        f1 = Mid(Date.Now, 1, 2)
        f2 = Mid(Date.Now, 4, 2)
        f3 = Mid(Date.Now, 7, 4)
        horanueva = hs1
        entrada = salidarealentrada
        horaentrada = Date.Now.ToString("HH:mm")
        ' hoy1 is the current minute and salida is the current hour.
        hoy1 = Mid(horaentrada, 4, 2)
        salida = Mid(horaentrada, 1, 2)

        If hoy1 = "0" And entrada > "29" Then
            hoy1 = "60" ' PARA QUE CON 0 MINUTOS DE 1 HORA NO DEJE PONER UNA HORA ANTES DE LA ACTUAL
        End If
        If entrada = "0" And hoy1 > "29" Then
            entrada = "60" ' PARA QUE CON 0 MINUTOS DE 1 HORA NO DEJE PONER UNA HORA ANTES DE LA ACTUAL
        End If

        Dim hoy As Integer
        hoy = f3 + f2 + f1


        ' Access levels 10 and 5 skip the past-date and notice checks.
        If VarAcceso <> "10" And VarAcceso <> "5" Then
            If fechainicio < hoy Then
                MsgBox("La fecha no puede ser inferior a la de hoy")
                Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        Dim FECHAHOY As String
        Dim FECHAOTRO As String
        Dim sqlFecha1 As String
        FECHAHOY = Mid(Date.Now, 1, 10)
        FECHAOTRO = Mid(DateAdd("d", 1, FECHAHOY), 1, 10)
        sqlFecha1 = Mid(fecha2, 1, 10)
        If VarAcceso <> "10" And VarAcceso <> "5" Then
            If fechainicio = hoy Then ' Si son el mismo dia
                ' On the start day, a new entry hour earlier than the current hour is rejected.
                If salida > horanueva And sqlFecha1 = FECHAHOY Then
                    MsgBox("La hora ya se pasó")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                Dim RESTOMINUTOS
                If entrada = "60" Then
                    RESTOMINUTOS = hoy1
                Else
                    RESTOMINUTOS = 0
                End If
                ' And binds tighter than Or, so either group alone rejects the time. For example,
                ' at 10:10 a new entry of 10:30 is in the same hour with 20 minutes of notice, so
                ' it is refused.
                If horanueva = salida And hoy1 <= entrada And entrada - hoy1 < 30 Or (horanueva = salida + 1 And hoy1 <= entrada And (entrada - RESTOMINUTOS) < 30 And sqlFecha1 = FECHAHOY) Then
                    If VarAcceso <> 10 And VarAcceso <> 5 Then
                        MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN")
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        End If
        Dim HORASHECHAS
        HORASHECHAS = REVISA - MINUTOS
        Dim rmasivo As String
        ' The confirmation shows the rounded REVISA, which is the value that is saved.
        rmasivo = "¿Quieres hacer un cambio masivo de hora de " + HE + " a " + HS + " con " & REVISA & " horas de las peticiones seleccionadas?"
        Dim respuestam As MsgBoxResult
        respuestam = MsgBox(rmasivo, MsgBoxStyle.YesNo)
        Dim i As Integer = 0
        Dim mensaje As String = ""
        If respuestam = MsgBoxResult.Yes Then
            Dim exed As String = ""
            For Each row As DataGridViewRow In DataGridView1VPETTSC.SelectedRows

                exed = Trim(row.Cells("id").Value)
                ' Both entry columns get the new entry time, both exit columns get the new exit
                ' time, and both hour columns get REVISA.
                Dim updatePromDetail As New SqlCommand("update Restauracion
                                    set HORAENTRADA = @he, HORAENTRADA2 = @he, HORASALIDA= @hs ,
                                    HORASALIDA2 = @hs ,horas = @param1, horas2 = @param1
                                    from Restauracion
                                    where id = @id", ConexionPrivavia)
                Dim da44 As New SqlDataAdapter(updatePromDetail)
                Dim table44 As New DataTable()
                Try
                    updatePromDetail.Parameters.AddWithValue("@param1", REVISA)
                    updatePromDetail.Parameters.AddWithValue("@he", HE)
                    updatePromDetail.Parameters.AddWithValue("@hs", HS)
                    updatePromDetail.Parameters.AddWithValue("@id", exed)
                    ' Fill runs the update and returns no rows.
                    da44.Fill(table44)
                    i = i + 1
                Catch ex As Exception
                    MsgBox("Error al cambiar las horas", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

            Next
            ' i counts only the rows whose update ran without error.
            MsgBox(i & " presencias cambiadas con exito", MsgBoxStyle.Information)


        End If
        Cursor = Cursors.Default

    End Sub
    Private Sub MaskedTextBox1RNPESC3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1RNPESC3.KeyPress
        ' Enter moves focus to the second box. Setting Handled stops the key from being processed
        ' further.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = MaskedTextBox2RNPESC3
            MaskedTextBox2RNPESC3.Select()
        End If
    End Sub
    ''' <summary>
    ''' Sends one line about a pending contract to the bot's chat with a GET request to sendMessage.
    ''' A failure only shows a message box and does not stop the caller.
    ''' </summary>
    Public Function MandaMensajeAdminsc(ElCli As String, Lahora As String, Eldia As String)

        Dim token As String = "YOUR_TELEGRAM_BOT_TOKEN"
        Dim chatID As String = "YOUR_TELEGRAM_CHAT_ID"
        Dim message As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        Dim url As String = My.Settings.TelegramApi & "/bot" & token & "/sendMessage?chat_id=" & chatID & " &text=" & message
        Dim request As HttpWebRequest = HttpWebRequest.Create(url)
        Dim response As HttpWebResponse
        Try
            response = request.GetResponse()
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try
    End Function

    ''' <summary>
    ''' Cover button, as in PresenciasSinCubrirPisos: the ticked presences become a contract
    ''' request for the chosen worker. The list is then reloaded with this screen's own search.
    ''' </summary>
    Public Sub Button1PRESC_Click(sender As Object, e As EventArgs) Handles Button1PRESC.Click

        TopMost = True

        ' These are Object, so the trimmed cell values stay strings and the comparisons below are
        ' textual.
        Dim idcliente, subcliente, idcategoria, fechainicio, horaentrada, horasalida, nomtrabajador, IDseguro As Object
        Dim horascontrato, horascontraton2, iddptosel, sumahoras As Decimal

        Dim cuentamensj As Integer = 0

        Dim idclienteseg, subclienteseg, idcategoriaseg, fechainicioseg, Fechafin, fechafinseg, horaentradaseg, horasalidaseg, nomtrabajadorseg As Object

        Dim elementos As Integer = 0

        ' The earliest start begins far in the future and the latest end far in the past, so the
        ' first row read replaces both. Day and month are both 1, so the parse does not depend on
        ' the culture's date order.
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

        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            ' A tick box that was never touched holds Nothing, which reads as False.
            If Fila.Cells("Selpc").Value Then
                If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                    contadortrabajador = contadortrabajador + 1
                End If

            End If
        Next

        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then

                fechainicioseg = Trim(Fila.Cells("fechainicio").Value)
                horaentradaseg = Trim(Fila.Cells("horaentrada").Value)

                ' The previous values are still unset on the first selected row, so both checks
                ' only act from the second row on. Two rows with the same date and entry time
                ' count as a duplicate request.
                If fechainicio = fechainicioseg And horaentrada = horaentradaseg Then
                    MsgBox("Ya has seleccionada una peticion igual", vbCritical)
                    VarDeVuelta = 0
                    Exit Sub
                End If

                If fechainicio = fechainicioseg Then
                    ' Hours of consecutive selected rows on the same date are added together, and
                    ' more than 8 stops the operation. Example: 5 h followed by 4 h on one day
                    ' gives 9 and is rejected.
                    sumahoras = sumahoras + Trim(Fila.Cells("horas").Value)

                    If sumahoras > 8 Then
                        MsgBox("Ya has seleccionada presencias que suman mas de 8 horas en el mismo dia", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub

                    End If

                End If

                horaentrada = horaentradaseg

                fechainicio = fechainicioseg

                ' The total restarts from this row's hours, so the 8-hour limit is applied to each
                ' pair of neighbouring rows on one date.
                sumahoras = Trim(Fila.Cells("horas").Value)
            End If
        Next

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


        ' With nothing ticked, the handler stops before any dialog or database work.
        If contadorpresc = 0 Then
            MsgBox("No has seleccionado ningún registro", vbCritical)
            VarDeVuelta = 0
            Exit Sub
        End If

        ' IDseguro holds the last selected row's ID from the loop above, so this pass looks for a
        ' worker on any of the other selected rows.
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
                horascontrato = Trim(Fila.Cells("HORAS").Value)
                horascontraton2 = Trim(Fila.Cells("HORAS").Value)
                iddptosel = Trim(Fila.Cells("Iddpto").Value)


                PedidoPor = Trim(Fila.Cells("PEDIDOPOR").Value)


                If Not Fila.Cells("IDTRABAJADOR").Value Is DBNull.Value Then
                    trabajador = Trim(Fila.Cells("IDTRABAJADOR").Value)
                    nomtrabajador = Trim(Fila.Cells("TRABAJADOR").Value)

                End If

                cuentamensj = cuentamensj + 1


                If fechainicio < fechainiciomenor Then fechainiciomenor = fechainicio
                If Fechafin > fechafinmayor Then fechafinmayor = Fechafin


                ' Only the first selected row is read here. Its ID stays in IDseguro so the next
                ' loop skips it and compares every other row with it.
                Exit For

            End If
        Next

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
                    ' horascontrato becomes the total of all selected rows and is stored as
                    ' HORASCONTRATO, while horascontraton2 keeps the first row's hours for the
                    ' horas column. Example: rows of 4, 4 and 6 hours give 14 and 4.
                    horascontrato = horascontrato + horascontratoseg
                    ' Each row is compared with the one before it, so either all selected rows
                    ' share client, subclient and category or nothing is created.
                    If idclienteseg <> idcliente Or subclienteseg <> subcliente Or idcategoriaseg <> idcategoria Then
                        MsgBox("Cliente, subcliente o categoría distintos. Estos campos deben ser iguales", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub
                    End If

                    ' Two different assigned workers among the selected rows force an explicit
                    ' choice. The dialog repeats until the user accepts the name, and an empty
                    ' choice cancels the whole operation.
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

                        If trabajadorseg = "" Then
                            MsgBox("No se ha seleccionado ningun trabajador. Operacion cancelada", vbCritical)
                            Exit Sub

                        End If

                    End If

                    ' A selected row on the same date as the row before it is taken off the day
                    ' count when this time test holds, so two shifts on one day count as one
                    ' contract day.
                    If (horaentradaseg < horasalida Or horasalidaseg > horaentrada) And fechainicioseg = fechainicio Then

                        cuentamensj = cuentamensj - 1


                    End If
                    ' Each row is checked only against the previous selected row, so overlap
                    ' detection relies on rows being sorted by date and entry time, as the reload
                    ' query below orders them. Times are compared as text, which orders correctly
                    ' only for zero-padded values such as "09:00" and "10:00".
                    If fechainicioseg = fechainicio And (horaentradaseg = horaentrada Or horasalidaseg = horasalida Or (horaentradaseg > horaentrada And horasalida > horaentradaseg)) Then
                        MsgBox("Se solapan las fechas o las horas en las presencias, haz la selección correcta", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub

                    End If
                    ' The current row becomes the reference for the next one. After the loop these
                    ' hold the last selected row's times, which go into the new contract record.
                    horaentrada = horaentradaseg
                    horasalida = horasalidaseg
                    fechainicio = fechainicioseg
                    idcliente = idclienteseg
                    subcliente = subclienteseg
                    idcategoria = idcategoriaseg

                End If
            End If


        Next


' Editing a date jumps back here so the span and day-count checks run again on the new range. Text
' that is not a date throws when assigned to a Date variable.
Inicia_contrato_Cv:
        Dim contrainicio As String = "1/1/2000"
        Dim contrafin As String = "1/1/2000"

        ' The day span is inclusive, so a contract from the 3rd to the 5th gives 2 + 1 = 3 days.
        ' Spans below 1 or above 31 days are rejected before anything is written.
        Dim cuenta As Long = DateDiff("d", fechainiciomenor, fechafinmayor, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

        If cuenta <= 0 Or cuenta > 31 Then
            MsgBox("Las fechas no son correctas", vbCritical)
            VarDeVuelta = 0
            Exit Sub
        End If

        ' cuentamensj holds one per selected row, less one for each extra shift on a date already
        ' counted. A span that differs from it means there are gaps: selecting the 1st and the 3rd
        ' gives a span of 3 against 2 days, so the user confirms or edits the range.
        If cuenta <> cuentamensj Then
            If MsgBox("No son dias seguidos, por lo tanto, ¿quieres hacer un contrato desde el dia " & fechainiciomenor & " hasta el dia " & fechafinmayor, vbYesNo, "¿Lo creamos?") = vbNo Then
                If MsgBox("¿Quieres iniciar el contrato el dia " & fechainiciomenor & "?", vbYesNo, "¿Es correcto?") = vbNo Then
                    contrainicio = InputBox("Pon la nueva fecha inicio de contrato en el formato dd/mm/yyyy", "Nueva fecha")

                    ' An empty answer keeps the current start and goes on to ask for the end date.
                    ' Typing the preset "1/1/2000" cancels.
                    If contrainicio <> "1/1/2000" And contrainicio <> "" Then
                        fechainiciomenor = contrainicio
                        GoTo Inicia_contrato_Cv

                    ElseIf contrainicio = "1/1/2000" Then
                        Me.Cursor = Cursors.Default
                        VarDeVuelta = 0
                        Exit Sub

                    End If

                End If

                contrafin = InputBox("Pon la fecha fin de contrato en el formato dd/mm/yyyy", "Nueva fecha")

                If contrafin <> "1/1/2000" And contrafin <> "" Then
                    fechafinmayor = contrafin
                    GoTo Inicia_contrato_Cv
                ElseIf contrafin = "1/1/2000" Then
                    Me.Cursor = Cursors.Default
                    VarDeVuelta = 0
                    Exit Sub
                End If

            End If

        End If

        If MsgBox("¿Quieres iniciar el contrato el dia " & fechainiciomenor & "?", vbYesNo, "¿Es correcto?") = vbNo Then
            contrainicio = InputBox("Pon la nueva fecha inicio de contrato en el formato dd/mm/yyyy", "Nueva fecha")
            ' Here both an empty answer and "1/1/2000" cancel the operation.
            If contrainicio <> "1/1/2000" And contrainicio <> "" Then
                fechainiciomenor = contrainicio
                GoTo Inicia_contrato_Cv
            ElseIf contrainicio = "1/1/2000" Or contrainicio = "" Then
                Me.Cursor = Cursors.Default
                VarDeVuelta = 0
                Exit Sub
            End If

        End If


        If MsgBox("¿Quieres finalizar el contrato el dia " & fechafinmayor & "?", vbYesNo, "¿Es correcto?") = vbNo Then

            contrafin = InputBox("Pon la nueva fecha fin de contrato en el formato dd/mm/yyyy", "Nueva fecha")

            ' An empty answer keeps the proposed end date and continues.
            If contrafin <> "1/1/2000" And contrafin <> "" Then
                fechafinmayor = contrafin

                GoTo Inicia_contrato_Cv
            End If
        End If

        If CStr(fechainiciomenor) = "" Or CStr(fechafinmayor) = "" Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

Crea_nueva_peticionpc:

        Dim cmd9 As SqlCommand
        Dim adp9 As SqlDataAdapter
        Dim dt9 As DataTable

        cmd9 = New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        adp9 = New SqlDataAdapter(cmd9)
        dt9 = New DataTable

        Try

            adp9.Fill(dt9)

        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID maximo", vbCritical)
            Me.Cursor = Cursors.Default
            VarDeVuelta = 0
            Exit Sub

        End Try

        ' ID, IDPADRE and NEXO are each the current column maximum plus one. On an empty table MAX
        ' returns NULL and the conversion throws.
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
            Me.Cursor = Cursors.Default
            VarDeVuelta = 0
            Exit Sub

        End Try

        ' The same IDPADRE and NEXO are written to the new record and to every selected shift
        ' below. That shared pair is what links the shifts to the contract.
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
            Me.Cursor = Cursors.Default
            VarDeVuelta = 0
            Exit Sub

        End Try

        ' When VarDeVuelta is 1, the worker comes from SYDANIATraPC and NomTraPC. Any other value uses
        ' the worker read from the selected rows.
        If VarDeVuelta = 1 Then

            trabajadorseg = SYDANIATraPC
            nomtrabajadorseg = NomTraPC

        Else
            trabajadorseg = trabajador
            nomtrabajadorseg = nomtrabajador


        End If

        ' VarDeVuelta goes back to 0 so the next run does not start with the dialog's result.
        VarDeVuelta = 0

        nuevaIDXtpc = CStr(dt9C.Rows(0)("NEXO"))

        nuevaIDXtpc = nuevaIDXtpc + 1

        Dim cmd4pc3 As SqlCommand
        Dim adp4pc3 As SqlDataAdapter
        Dim dt4pc3 As DataTable

        ' One 'DIARIO' record covers the whole range from the earliest start to the latest end.
        ' HORAENTRADA2, HORASALIDA2, HORAS2 and HORASCONTRATO2 reuse the parameters of their
        ' first-set columns.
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
        ' Fill runs the INSERT and no rows come back. This call is outside a Try, so a database
        ' error here propagates out of the handler.
        adp4pc3.Fill(dt4pc3)

        mensajeContra = "Se ha creado un contrato de " & cuenta & " dias del trabajador " & vbLf & nomtrabajadorseg & " de " & categoria & " con los siguientes dias y horas: " & vbLf & vbLf & ""
        mensajeContrat = "Hola, turnos para " & cliente2 & " : "

        For Each Fila As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Fila.Cells("Selpc").Value Then
                seguro = Trim(Fila.Cells("ID").Value)

                Try

                    Dim cmd4pc As SqlCommand
                    Dim adp4pc As SqlDataAdapter
                    Dim dt4pc As DataTable

                    ' Every selected shift is marked confirmed and not resolved, and gets the
                    ' chosen worker and the shared NEXO and IDPADRE. Rows updated before a failure
                    ' stay updated, and the contract inserted above is kept.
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

                ' The shift is read back so the summary shows the stored values. Mid keeps the
                ' first 10 characters, which is the date part of the text.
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

        ' The start date is checked against the database server's clock, not the local one.
        cmd5pc = New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
        dt5pc = New DataTable
        adp5pc = New SqlDataAdapter(cmd5pc)

        Try

            adp5pc.Fill(dt5pc)

        Catch ex As Exception
            MsgBox("No se ha podido obtener la fecha del servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim fechaserver As String = CStr(dt5pc.Rows(0)("FECHASERVER"))

        ' Text positions 1-2, 4-5 and 7-10 are cut out of the date. With the dd/mm/yyyy format the
        ' prompts ask for, 15/03/2024 gives 15, 03 and 2024.
        Dim añopc As String = Mid(fechainiciomenor, 1, 2)
        Dim mespc As String = Mid(fechainiciomenor, 4, 2)
        Dim diapc As String = Mid(fechainiciomenor, 7, 4)
        ' The pieces are joined in reverse into a number that sorts like a calendar, so 15/03/2024
        ' becomes 20240315. fecha2pc rebuilds the dd/mm/yyyy text for the alerts.
        Dim contra14pc As Integer = diapc & mespc & añopc
        Dim fecha2pc As String = añopc & "/" & mespc & "/" & diapc


        Dim hora1pc As Integer = 0
        Dim min1pc As Integer = 0
        Dim hora2pc As Integer = 0
        Dim min2pc As Integer = 0


        añopc = Mid(fechaserver, 1, 2)
        mespc = Mid(fechaserver, 4, 2)
        diapc = Mid(fechaserver, 7, 4)

        hora2pc = Mid(horaentrada, 1, 2)
        min2pc = Mid(horasalida, 4, 2)


        Dim fechahoraactualvbPC As Date
        Dim fechahoraactualvbstrPC As String


        fechahoraactualvbPC = CDate(fechaserver)
        ' TimeOfDay.ToString gives "hh:mm:ss", so positions 1-2 are the hour and 4-5 are the
        ' minutes.
        fechahoraactualvbstrPC = fechahoraactualvbPC.TimeOfDay.ToString   'Formato  "18:39:26"
        min1pc = Mid(fechahoraactualvbstrPC, 4, 2)
        hora1pc = Mid(fechahoraactualvbstrPC, 1, 2)


        If min1pc = "0" And min2pc > "29" Then
            min1pc = "60"
        End If

        If min2pc = "0" And min1pc > "29" Then
            min2pc = "60"
        End If

        ' The server date becomes the same yyyymmdd number, so the two dates compare numerically.
        Dim contra1pc As Integer = diapc & mespc & añopc


        If VarAcceso <> "10" And VarAcceso <> "5" Then

            ' Users whose VarAcceso is 10 or 5 may create contracts that start in the past.
            ' Everyone else is stopped here.
            If contra14pc < contra1pc Then
                MsgBox("La fecha no puede ser inferior a la de hoy")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


        End If
        ' hoy, manana and fechacontra are the first 10 characters of date text, so they match only
        ' when both sides use the same date format.
        Dim hoy As String = Mid(Date.Now, 1, 10)
        Dim manana As String = Mid(DateAdd("d", 1, hoy), 1, 10)
        Dim fechacontra As String = Mid(fechainiciomenor, 1, 10)


        If VarAcceso <> "10" And VarAcceso <> "5" Then

            If hoy = fechacontra Then

                Dim minutosmargen As Object
                If min2pc = "60" Then
                    minutosmargen = min1pc
                Else
                    minutosmargen = 0
                End If

                ' For a contract starting today, an entry less than 30 minutes ahead of the server
                ' time is refused, except for VarAcceso 10 or 5.
                If hora2pc = hora1pc And min1pc <= min2pc And min2pc - min1pc < 30 Or hora2pc = hora1pc + 1 And min1pc <= min2pc And min2pc - minutosmargen < 30 And fechacontra = hoy Then
                    MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

            End If
        End If
        ' With Sunday as the first day, Weekday returns 1 for Sunday and 7 for Saturday.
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
        cmd233.Parameters.AddWithValue("@fecha", Mid(fechainiciomenor, 1, 10))

        dt233 = New DataTable
        adp233 = New SqlDataAdapter(cmd233)

        Try
            adp233.Fill(dt233)

        Catch ex As Exception
            MsgBox("ERROR AL BUSCAR LOS DIAS FESTIVOS DEL MES" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        ' Administration and supervision are alerted in three cases: the start is today and a
        ' holiday, the start is today and falls on a weekend, or today is a weekend and the start
        ' is tomorrow. Departments 1 and 2 are never alerted. And binds tighter than Or in this
        ' expression.
        If (dt233.Rows.Count > 0 And fechacontra = hoy Or ((fechaServDiaSem = 1 Or fechaServDiaSem = 7) And (fechacontra = hoy Or ((fechaServ = 1 Or fechaServ = 7) And (fechacontra = manana))))) AndAlso (IDDPTO <> "1" And IDDPTO <> "2") Then

            MandaMensajeAdminsc(Trim(cliente2), horaentrada, fecha2pc)
            MandaMensajeSupervisionsc(Trim(cliente2), horaentrada, fecha2pc)


        ElseIf (hora2pc = hora1pc + 1 Or hora2pc = hora1pc Or hora2pc = hora1pc + 2) And fechacontra = hoy Then
            ' A start today whose entry hour is the current hour or up to two hours ahead is
            ' accepted with a warning. The alert goes out except for departments 1 and 2.
            MsgBox("PETICION ACEPTADA, YA SE HA AVISADO A ADMINISTRACION POR TELEGRAM PARA QUE HAGA EL CONTRATO RAPIDAMENTE", vbExclamation)

            If IDDPTO <> "1" And IDDPTO <> "2" Then
                MandaMensajeAdminsc(Trim(cliente2), horaentrada, fecha2pc)
                MandaMensajeSupervisionsc(Trim(cliente2), horaentrada, fecha2pc)

            Else

            End If


        ElseIf horaahora >= "18:00" And (fechacontra = hoy Or (fechacontra = manana And horaentrada < "11:00")) Then

            ' After 18:00, a start today, or tomorrow with entry before 11:00, also raises the
            ' alert. Both times are compared as text.
            If IDDPTO <> "1" And IDDPTO <> "2" Then
                MandaMensajeAdminsc(Trim(cliente2), horaentrada, fecha2pc)
                MandaMensajeSupervisionsc(Trim(cliente2), horaentrada, fecha2pc)
            End If

        Else
        End If

        ListBox1VPETTSC.Visible = False

        ' The list is reloaded with this screen's own search.
        Button1_Click(Button1VPETTSC, EventArgs.Empty)

        ' SYDANIATraPC and NomTraPC are cleared so a later run does not pick up this worker.
        Me.Cursor = Cursors.Default
        SYDANIATraPC = ""
        NomTraPC = ""
        CantiDataPC = 0

        ' The summary is shown only after the list has been reloaded.
        MsgBox(mensajeContra, vbInformation)
    End Sub

End Class
