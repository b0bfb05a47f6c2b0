' Handles the last two work-time slots of a request form and sends Telegram notifications. When
' Return is pressed in an end-time box, the matching start and end times become a span in hours,
' including spans that cross midnight. The span is shown in a text box and checked against an
' 8-hour cap. An accepted span goes into a shared AsignacionVariables field, and the sum of those
' fields is shown in Label33. Focus moves from the first pair to the second pair when that pair is
' visible. Each MandaMensaje function sends one sendMessage GET built from
' My.Settings.TelegramApi, and a failure only shows a message box.
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only on Return, which it marks handled so the key is not processed further. Turns
    ''' MaskedTextBox7 (start) and MaskedTextBox8 (end) into a span stored in TextBox20 and CONTAA4.
    ''' When the cap rejects the span, it returns early with CONTAA4 unchanged and focus sent back
    ''' to the start box.
    ''' </summary>
    Private Sub MaskedTextBox8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox8.KeyPress
        ' HORAS stays 0 when either box is not full, so an incomplete pair passes the cap and
        ' stores 0 hours.
        Dim HORAS As Double
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Dim LONGITUD1 As String
            LONGITUD1 = Trim(MaskedTextBox8.Text)
            Dim TLONGITUD1 As Integer
            TLONGITUD1 = LONGITUD1.Length
            ' The string "5" is coerced to a number, so any trimmed text shorter than 5 characters
            ' (e.g. "08:3") is rejected and focus stays in the end box.
            If TLONGITUD1 < "5" Or TLONGITUD1 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox8
                MaskedTextBox8.Select()
            Else
                If MaskedTextBox8.MaskFull = True And MaskedTextBox7.MaskFull = True Then
                    Dim CASE1 As String
                    Dim CASE2 As String
                    Dim CASE3 As String
                    Dim HORA1 As Date
                    Dim HORA2 As Date
                    ' CASE1 is the start hour and CASE3 the start minutes, both as text; CASE2 is
                    ' not read afterwards.
                    CASE1 = Mid(MaskedTextBox7.Text, 1, 2)
                    CASE2 = Mid(MaskedTextBox8.Text, 1, 2)
                    CASE3 = Mid(MaskedTextBox7.Text, 4, 2)
                    HORA1 = Format(MaskedTextBox7.Text, "Short Time")
                    HORA2 = Format(MaskedTextBox8.Text, "Short Time")
                    ' Plain case, end after start on the same day: 09:00 to 13:30 gives 270/60 =
                    ' 4.5.
                    If HORA2 > HORA1 Then
                        ' TextBox20 and HORAS both keep the exact fraction, so 8.5 fails the cap.
                        TextBox20.Text = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60
                        HORAS = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60
                    Else
                        ' Compares two-digit hours as strings, so start hours "13" to "23" take
                        ' this branch. Example 22:30 to 02:00: CASE4 = 24 - 22 = 2, HORA1 becomes
                        ' 00:30, and the 90 minutes to 02:00 give 1.5, for 3.5 in total. Equal
                        ' start and end give 24 in either branch.
                        If CASE1 > "12" Then
                            Dim CASE4 As Double
                            ' Counts the hours left before midnight as if the start were on the
                            ' hour; the start minutes are then taken back by moving HORA1 to
                            ' 00:mm.
                            CASE4 = 24 - CASE1
                            ' The start minutes are kept as 00:mm.
                            Select Case CASE3
                                Case "00"
                                    HORA1 = "00:00"
                                Case "15"
                                    HORA1 = "00:15"
                                Case "30"
                                    HORA1 = "00:30"
                                Case "45"
                                    HORA1 = "00:45"
                                ' Builds other minute values the same way as the named cases.
                                Case Else
                                    HORA1 = "00:" & CASE3
                            End Select
                            ' The Double is turned into text with the current culture's decimal
                            ' separator.
                            TextBox20.Text = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60 + CASE4
                            HORAS = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60 + CASE4
                        Else
                            ' The end is on the next day, so the span crosses midnight.
                            TextBox20.Text = 24 - (DateDiff(DateInterval.Minute, HORA2, HORA1) / 60)
                            ' Example 10:00 to 02:00: the 480 minutes from end back to start are 8
                            ' hours, so 24 - 8 = 16.
                            HORAS = 24 - DateDiff(DateInterval.Minute, HORA2, HORA1) / 60
                        End If
                    End If
                End If


                ' Client "531" is exempt from the cap.
                If HORAS > 8 And AsignacionVariables.Cli <> "531" Then
                    ' Coral marks the rejected span, while TextBox20 keeps showing it.
                    TextBox20.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox7.Select()
                    Cursor = Cursors.Default
                    Return
                Else
                    ' Each slot owns one shared field, and the label total is rebuilt from those
                    ' fields, so re-entering a slot replaces its hours rather than adding them.
                    ' CONTAA5 is not part of this sum.
                    AsignacionVariables.CONTAA4 = HORAS
                    Label33.Visible = True
                    Label33.Text = AsignacionVariables.CONTAA4 + AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA
                End If
                ' Focus goes to the next slot's start box when that slot is shown, else to
                ' TextBox16RNPE.
                If MaskedTextBox9.Visible = True Then
                    Me.ActiveControl = MaskedTextBox9
                    MaskedTextBox9.Select()
                Else
                    Me.ActiveControl = TextBox16RNPE
                    TextBox16RNPE.Select()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Does the same calculation for the second pair, MaskedTextBox9 to MaskedTextBox10, writing
    ''' TextBox21 and CONTAA5. The checks and worked numbers of the first handler apply unchanged.
    ''' The total here includes CONTAA5, and focus always goes to TextBox16RNPE.
    ''' </summary>
    Private Sub MaskedTextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox10.KeyPress
        Dim HORAS As Double
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Dim LONGITUD1 As String
            LONGITUD1 = Trim(MaskedTextBox10.Text)
            Dim TLONGITUD1 As Integer
            TLONGITUD1 = LONGITUD1.Length
            If TLONGITUD1 < "5" Or TLONGITUD1 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox10
                MaskedTextBox10.Select()
            Else
                If MaskedTextBox10.MaskFull = True And MaskedTextBox9.MaskFull = True Then
                    Dim CASE1 As String
                    Dim CASE2 As String
                    Dim CASE3 As String
                    Dim HORA1 As Date
                    Dim HORA2 As Date
                    CASE1 = Mid(MaskedTextBox9.Text, 1, 2)
                    CASE2 = Mid(MaskedTextBox10.Text, 1, 2)
                    CASE3 = Mid(MaskedTextBox9.Text, 4, 2)
                    HORA1 = Format(MaskedTextBox9.Text, "Short Time")
                    HORA2 = Format(MaskedTextBox10.Text, "Short Time")
                    If HORA2 > HORA1 Then
                        TextBox21.Text = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60
                        HORAS = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60
                    Else
                        If CASE1 > "12" Then
                            Dim CASE4 As Double
                            CASE4 = 24 - CASE1
                            Select Case CASE3
                                Case "00"
                                    HORA1 = "00:00"
                                Case "15"
                                    HORA1 = "00:15"
                                Case "30"
                                    HORA1 = "00:30"
                                Case "45"
                                    HORA1 = "00:45"
                                Case Else
                                    HORA1 = "00:" & CASE3
                            End Select
                            TextBox21.Text = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60 + CASE4
                            HORAS = DateDiff(DateInterval.Minute, HORA1, HORA2) / 60 + CASE4
                        Else
                            TextBox21.Text = 24 - (DateDiff(DateInterval.Minute, HORA2, HORA1) / 60)
                            HORAS = 24 - DateDiff(DateInterval.Minute, HORA2, HORA1) / 60
                        End If
                    End If
                End If

                ' On failure the branch resets the cursor itself before returning, because the
                ' reset at the end of the method is skipped.
                If HORAS > 8 And AsignacionVariables.Cli <> "531" Then
                    TextBox21.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox9.Select()
                    Cursor = Cursors.Default
                    Return
                Else
                    AsignacionVariables.CONTAA5 = HORAS
                    Label33.Visible = True
                    Label33.Text = AsignacionVariables.CONTAA5 + AsignacionVariables.CONTAA4 + AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA
                End If
                Me.ActiveControl = TextBox16RNPE
                TextBox16RNPE.Select()
            End If
        End If
        ' Runs on every path except a cap failure, including keys other than Return.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' While CheckBox5 is checked, entering TextBox16RNPE refreshes Label33 from all five slot
    ''' fields, so it picks up values stored since the label was last set.
    ''' </summary>
    Private Sub TextBox16_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox16RNPE.GotFocus
        If CheckBox5.Checked = True Then
            Label33.Text = AsignacionVariables.CONTAA5 + AsignacionVariables.CONTAA4 + AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA
        End If
    End Sub
    Private Sub TextBox17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged
    End Sub
    ''' <summary>
    ''' Checking shows Label32 and TextBox17 and moves focus into TextBox17; unchecking hides both
    ''' but leaves TextBox17's text as it was.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            Label32.Visible = True
            TextBox17.Visible = True
            TextBox17.Select()
        Else
            Label32.Visible = False
            TextBox17.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Sends one message through the Telegram Bot API sendMessage method as a synchronous GET, so
    ''' the form waits for the reply. Only the text is escaped with Uri.EscapeDataString; the token
    ''' and chat id go into the URL as they are. Any failure, including an HTTP error status
    ''' (GetResponse throws on those), only shows a message box, and the caller gets no result.
    ''' </summary>
    Function MandaMensajeAdmin(ElCli As String, Lahora As String, Eldia As String)
        Dim apikey As String
        Dim chat_id As String
        Dim mensaje As String
        Dim url As String
        apikey = "YOUR_BOT_TOKEN_ADMIN"
        chat_id = "YOUR_CHAT_ID_ADMIN"
        mensaje = Uri.EscapeDataString("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + "")
        url = My.Settings.TelegramApi & "/bot" + apikey + "/sendMessage?chat_id=" + chat_id + " &text=" + (mensaje)
        Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Try
            ' The body is never read; closing the response releases the connection.
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try
    End Function
    ''' <summary>
    ''' Sends the same request as MandaMensajeAdmin, with its own bot and chat, and the same
    ''' pending-contract wording.
    ''' </summary>
    Function MandaMensajeSupervision(ElCli As String, Lahora As String, Eldia As String)
        Dim apikey As String
        Dim chat_id As String
        Dim mensaje As String
        Dim url As String
        apikey = "YOUR_BOT_TOKEN_SUPERVISION"
        chat_id = "YOUR_CHAT_ID_SUPERVISION"
        mensaje = Uri.EscapeDataString("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + "")
        url = My.Settings.TelegramApi & "/bot" + apikey + "/sendMessage?chat_id=" + chat_id + " &text=" + (mensaje)
        Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")
        End Try
    End Function
    ''' <summary>
    ''' Uses the same request shape, but the text names a pending request (Petición) instead of a
    ''' contract.
    ''' </summary>
    Function MandaMensajeRestauracion(ElCli As String, Lahora As String, Eldia As String)
        Dim apikey As String
        Dim chat_id As String
        Dim mensaje As String
        Dim url As String
        apikey = "YOUR_BOT_TOKEN_RESTAURACION"
        chat_id = "YOUR_CHAT_ID_RESTAURACION"
        mensaje = Uri.EscapeDataString("Petición pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + "")
        url = My.Settings.TelegramApi & "/bot" + apikey + "/sendMessage?chat_id=" + chat_id + " &text=" + (mensaje)
        Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")
        End Try
    End Function
    ''' <summary>
    ''' Sends the same text as MandaMensajeRestauracion, to its own bot and chat.
    ''' </summary>
    Function MandaMensajePisos(ElCli As String, Lahora As String, Eldia As String)
        Dim apikey As String
        Dim chat_id As String
        Dim mensaje As String
        Dim url As String
        apikey = "YOUR_BOT_TOKEN_PISOS"
        chat_id = "YOUR_CHAT_ID_PISOS"
        mensaje = Uri.EscapeDataString("Petición pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + "")
        url = My.Settings.TelegramApi & "/bot" + apikey + "/sendMessage?chat_id=" + chat_id + " &text=" + (mensaje)
        Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM PISOS")
        End Try
    End Function
    ''' <summary>
    ''' Uses the same request shape, but the text reports the contract as done (realizado) instead
    ''' of pending.
    ''' </summary>
    Function MandaMensajeRRHH(ElCli As String, Lahora As String, Eldia As String)
        Dim apikey As String
        Dim chat_id As String
        Dim mensaje As String
        Dim url As String
        apikey = "YOUR_BOT_TOKEN_RRHH"
        chat_id = "YOUR_CHAT_ID_RRHH"
        mensaje = Uri.EscapeDataString("Contrato realizado en " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + "")
        url = My.Settings.TelegramApi & "/bot" + apikey + "/sendMessage?chat_id=" + chat_id + " &text=" + (mensaje)
        Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RRHH")
        End Try
    End Function
End Class
