Imports System.Data.SqlClient
Imports System.Net
Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    Private Sub Button2VPETT_Click(sender As Object, e As EventArgs) Handles Button2VPETT.Click
        ' Counts the ticked rows only to refuse an empty selection; the update loop below walks
        ' the grid again.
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
        ' Turns "0830" into "08:30". Shorter input gives a shorter string (for example "83"
        ' becomes "83:"), which the length checks below reject.
        entrada = Mid(entrada, 1, 2) & ":" & Mid(entrada, 3, 2)
        salida = Mid(salida, 1, 2) & ":" & Mid(salida, 3, 2)
        Dim quees As String
        Dim cuanto As Integer
        Dim quees2 As String
        Dim cuanto2 As Integer
        quees = Trim(entrada)
        cuanto = Len(quees)
        ' After the colon is added, any input of 4 or more digits is exactly 5 characters long, so
        ' only shorter input fails. Empty input becomes ":", which is 1 character.
        If cuanto < "5" Or cuanto = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        quees2 = Trim(salida)
        cuanto2 = Len(quees2)
        If cuanto2 < "5" Or cuanto2 = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Exit Sub
        End If
        Dim tope As String
        Dim tope2 As String
        Dim horas As String
        Dim miau As Date
        Dim miau2 As Date
        tope = Mid(entrada, 1, 2)
        tope2 = Mid(salida, 1, 2)
        horas = Mid(entrada, 4, 2)
        miau = Format(entrada, "Short Time")
        miau2 = Format(salida, "Short Time")
        ' Same-day span. For example, 08:00 to 14:00 is 360 minutes, which is 6 hours. REVISA keeps
        ' the fraction: 4.5 stays 4.5.
        If miau2 > miau Then
            REVISA = DateDiff(DateInterval.Minute, miau, miau2) / 60
        Else
            ' An end at or before the start runs past midnight. When the start hour is after 12, the
            ' hours up to midnight (24 minus the start hour) are added to the time from 00:mm to the
            ' end. For example, 22:00 to 06:00 gives 2 + 6 = 8.
            If tope > "12" Then
                Dim tope3 As Double
                tope3 = 24 - tope
                ' horas holds the minute digits of the start time.
                If horas = "00" Then
                    miau = "00:00"
                End If
                If horas = "15" Then
                    miau = "00:15"
                End If
                If horas = "30" Then
                    miau = "00:30"
                End If
                If horas = "45" Then
                    miau = "00:45"
                End If
                If horas <> "00" And horas <> "15" And horas <> "30" And horas <> "45" Then
                    miau = "00:" & horas
                End If
                REVISA = DateDiff(DateInterval.Minute, miau, miau2) / 60 + tope3
            Else
                REVISA = DateDiff(DateInterval.Minute, miau, miau2.AddDays(1)) / 60
            End If
        End If
        ' Eight hours is the upper limit for a request.
        If REVISA > 8 Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Exit Sub
        End If
        Dim rss As String
        rss = "¿Quieres hacer un cambio masivo de hora de " & entrada & " a " & salida & " con " & REVISA & " horas de las peticiones seleccionadas?"
        Dim musi As MsgBoxResult = MsgBox(rss, vbYesNo)
        ' The update runs only if both confirmations are answered Yes.
        If musi = vbNo Then

        Else
            Dim jmv As String
            jmv = "¿Quieres hacer un cambio masivo de hora de las peticiones seleccionadas?"
            Dim mansol2 As MsgBoxResult = MsgBox(jmv, vbYesNo)
            If mansol2 = vbNo Then

            Else
                Dim SELECCION As String = ""
                For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
                    Dim obj As Boolean
                    obj = CBool(row.Cells("Selpc").Value)
                    If obj = True Then
                        SELECCION = "id = @id"
                        ' One parameterised UPDATE runs per ticked row, keyed by its id. It also
                        ' marks OBSERVACIONPEDAL as 'P'.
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
                            ' Fill is used here only to execute the UPDATE, so the table stays
                            ' empty.
                            cmdactualizarsel.Fill(dtactualizarsel)
                            Dim temp2 As Integer = dtactualizarsel.Rows.Count
                        Catch ex As Exception
                            MsgBox("Error al cambiar las horas", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    End If
                Next
                MsgBox("horas cambiadas con exito", vbInformation)
            End If
        End If
    End Sub
    Private Sub MaskedTextBox1RNPESC3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1RNPESC3.KeyPress
        ' Enter moves focus to the second box. Setting Handled stops the default key handling.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Me.ActiveControl = MaskedTextBox2RNPESC3
            MaskedTextBox2RNPESC3.Select()
        End If
    End Sub
    ''' <summary>
    ''' Sends a Telegram sendMessage request as a GET. Any failure, including an HTTP error status
    ''' thrown by GetResponse, only shows a message box.
    ''' </summary>
    Public Function MandaMensajeAdminsc(ElCli As String, Lahora As String, Eldia As String)
        Dim ApiTokenId As String = "<TELEGRAM_ADMIN_BOT_TOKEN>"
        Dim ChatId As String = "<TELEGRAM_ADMIN_CHAT_ID>"
        Dim MiMensaje As String = "Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + ""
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
