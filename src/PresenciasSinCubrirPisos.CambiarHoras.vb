' Bulk-changes the entry time, exit time and hours of the rows checked in DataGridView1VPETTSC and
' writes them to the Restauracion table, after checking that the span is at most 8 hours. The
' computed span is kept in the shared REVISA member and then reused for the confirmation text and
' every row's update. An Enter key in the first masked box moves focus to the second. Two
' functions send a pending-contract notice by HTTP GET to a bot sendMessage endpoint under the
' TelegramApi setting, each with its own token and chat.
Imports System.Data.SqlClient
Imports System.Net
Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    Private Sub Button2VPETT_Click(sender As Object, e As EventArgs) Handles Button2VPETT.Click
        ' Counts the checked rows first, so that the user is never prompted for times when nothing
        ' is selected.
        Dim nopc As Integer = 0
        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
            Dim obj As Boolean
            obj = CBool(row.Cells("Selpc").Value)
            If obj = True Then
                nopc = nopc + 1
            End If
        Next
        If nopc = 0 Then
            MsgBox("no hay peticiones seleccionadas", vbInformation)
            Exit Sub
        End If
        Dim entrada As String
        Dim salida As String
        entrada = InputBox("Introduce la hora de entrada en formato hhmm 0000 sin puntos", "", "", -1, -1)
        salida = InputBox("Introduce la hora de salida en formato hhmm 0000 sin puntos", "", "", -1, -1)
        ' The four digits are split into "hh:mm". For example, "0830" becomes "08:30", "83"
        ' becomes "83:" and an empty answer becomes ":". Digits after the fourth are dropped, so
        ' "08300" still gives "08:30".
        entrada = Mid(entrada, 1, 2) & ":" & Mid(entrada, 3, 2)
        salida = Mid(salida, 1, 2) & ":" & Mid(salida, 3, 2)
        Dim manual As String
        Dim largo As Integer
        Dim manual2 As String
        Dim largo2 As Integer
        manual = Trim(entrada)
        largo = Len(manual)
        ' Only text of at least five characters passes. "83:" (3) and ":" (1) are rejected here,
        ' so a full four-digit answer is needed.
        If largo < "5" Or largo = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        manual2 = Trim(salida)
        largo2 = Len(manual2)
        If largo2 < "5" Or largo2 = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        Dim h1 As String
        Dim h2 As String
        Dim minutosEntrada As String
        Dim horaEntrada As Date
        Dim horaSalida As Date
        ' h1 holds the entry hour digits, and the midnight branch below uses them.
        h1 = Mid(entrada, 1, 2)
        h2 = Mid(salida, 1, 2)
        minutosEntrada = Mid(entrada, 4, 2)
        ' The text is converted implicitly to Date. Text that is not a valid time, such as
        ' "25:99", throws here, outside any Try.
        horaEntrada = Format(entrada, "Short Time")
        horaSalida = Format(salida, "Short Time")
        ' Same-day span. For example, 08:00 to 14:00 is 360 minutes, which is 6 hours. REVISA keeps
        ' the fraction: 4.5 stays 4.5.
        If horaSalida > horaEntrada Then
            REVISA = DateDiff(DateInterval.Minute, horaEntrada, horaSalida) / 60
        Else
            ' An end at or before the start runs past midnight. When the start hour is after 12, the
            ' hours up to midnight (24 minus the start hour) are added to the time from 00:mm to the
            ' end. For example, 22:00 to 06:00 gives 2 + 6 = 8.
            If h1 > "12" Then
                Dim horasHastaMedianoche As Double
                ' The hour text is converted to a number. For example, "22" gives 24 - 22 = 2.
                horasHastaMedianoche = 24 - h1
                ' minutosEntrada holds the minute digits of the start time.
                horaEntrada = "00:" & minutosEntrada
                REVISA = DateDiff(DateInterval.Minute, horaEntrada, horaSalida) / 60 + horasHastaMedianoche
            Else
                ' A start at or before 12 with an end at or before it counts as the next day. For
                ' example, 10:00 to 09:00 gives 23 hours, and equal times give 24, so both are
                ' rejected by the limit below.
                REVISA = DateDiff(DateInterval.Minute, horaEntrada, horaSalida.AddDays(1)) / 60
            End If
        End If
        ' Exactly 8 hours passes. Anything above it stops before any row is touched.
        If REVISA > 8 Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Exit Sub
        End If
        Dim pregunta As String
        pregunta = "¿Quieres hacer un cambio masivo de hora de " & entrada & " a " & salida & " con " & REVISA & " horas de las peticiones seleccionadas?"
        ' Two separate Yes answers are needed, and only this first question shows the times and
        ' hours. A No at either step leaves without changes.
        Dim respuesta As MsgBoxResult = MsgBox(pregunta, vbYesNo)
        If respuesta = vbNo Then

        Else
            Dim pregunta2 As String
            pregunta2 = "¿Quieres hacer un cambio masivo de hora de las peticiones seleccionadas?"
            Dim respuesta2 As MsgBoxResult = MsgBox(pregunta2, vbYesNo)
            If respuesta2 = vbNo Then

            Else
                Dim SELECCION As String = ""
                For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                    Dim obj As Boolean
                    obj = CBool(row.Cells("Selpc").Value)
                    If obj = True Then
                        SELECCION = "id = @id"
                        ' One UPDATE runs per checked row. It gives both entry columns, both exit
                        ' columns and both hours columns the same values, and it sets
                        ' OBSERVACIONPEDAL to 'P'. The id is bound as a parameter rather than
                        ' placed in the text.
                        Dim consultaactualizarsel As New SqlCommand("update Restauracion
                                    set HORAENTRADA = @entrada, HORAENTRADA2 = @entrada, HORASALIDA= @salida ,
                                    HORASALIDA2 = @salida ,horas = @param1, horas2 = @param1, OBSERVACIONPEDAL = 'P'
                                    from Restauracion
                                    where " & SELECCION & "", ConexionPrivavia)
                        Dim cmdactualizarsel As New SqlDataAdapter(consultaactualizarsel)
                        Dim dtactualizarsel As New DataTable
                        Try
                            consultaactualizarsel.Parameters.AddWithValue("@param1", REVISA)
                            consultaactualizarsel.Parameters.AddWithValue("@entrada", entrada)
                            consultaactualizarsel.Parameters.AddWithValue("@salida", salida)
                            consultaactualizarsel.Parameters.AddWithValue("@id", Trim(CStr(row.Cells("id").Value)))
                            ' Fill executes the UPDATE through the adapter. Because an update
                            ' returns no result set, the table stays empty.
                            cmdactualizarsel.Fill(dtactualizarsel)
                            Dim temp2 As Integer = dtactualizarsel.Rows.Count
                        Catch ex As Exception
                            MsgBox("Error al cambiar las horas", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    End If
                Next
                ' Reached only when every checked row ran without an exception.
                MsgBox("horas cambiadas con exito", vbInformation)
            End If
        End If
    End Sub
    Private Sub MaskedTextBox1RNPESC3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1RNPESC3.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marking the key handled stops the Enter from reaching the box, and focus then moves
            ' to the second masked box.
            e.Handled = True
            Me.ActiveControl = MaskedTextBox2RNPESC3
            MaskedTextBox2RNPESC3.Select()
        End If
    End Sub
    ''' <summary>
    ''' Builds a notice from the client, start hour and day, and sends it as a GET request whose
    ''' response is only closed. Any failure, network errors included, shows a message box and is
    ''' not passed to the caller. No value is returned.
    ''' </summary>
    Public Function MandaMensajeAdminsc(ElCli As String, Lahora As String, Eldia As String)
        Dim ApiTokenId As String = "<TELEGRAM_ADMIN_BOT_TOKEN>"
        Dim ChatId As String = "<TELEGRAM_ADMIN_CHAT_ID>"
        Dim MiMensaje As String = "Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + ""
        ' The message text is joined into the query string exactly as built.
        Dim MyUrl As String = My.Settings.TelegramApi & "/bot" + ApiTokenId + "/sendMessage?chat_id=" + ChatId + " &text=" + MiMensaje
        Dim Myrequest As HttpWebRequest = WebRequest.Create(MyUrl)
        Dim myresponse As HttpWebResponse
        Try
            myresponse = Myrequest.GetResponse()
            myresponse.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM", vbOKOnly)
        End Try
    End Function
    ''' <summary>
    ''' Works the same way as MandaMensajeAdminsc, with its own token and chat and a different error
    ''' text.
    ''' </summary>
    Public Function MandaMensajeSupervisionsc(ElCli As String, Lahora As String, Eldia As String)
        Dim ApiTokenId As String = "<TELEGRAM_SUPERVISION_BOT_TOKEN>"
        Dim ChatId As String = "<TELEGRAM_SUPERVISION_CHAT_ID>"
        Dim MiMensaje As String = "Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + ""
        Dim MyUrl As String = My.Settings.TelegramApi & "/bot" + ApiTokenId + "/sendMessage?chat_id=" + ChatId + " &text=" + MiMensaje
        Dim Myrequest As HttpWebRequest = WebRequest.Create(MyUrl)
        Dim myresponse As HttpWebResponse
        Try
            myresponse = Myrequest.GetResponse()
            myresponse.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR", vbOKOnly)

        End Try
    End Function
End Class
