' Works out the hours of up to three shift slots, each typed as an entry and exit time pair
' (MaskedTextBox5/6, 7/8 and 9/10). It checks each result against an 8-hour cap and stores it in a
' shared AsignacionVariables counter: CONTAA3, CONTAA4 or CONTAA5. Label33 shows a total of these
' counters together with CONTAA and CONTAA2. Pressing Enter in a slot's exit box runs that slot's
' calculation, then moves focus to the next visible entry box or to TextBox16NPI, so the slots are
' filled in order. The file also sends Telegram Bot API sendMessage notices, one function per
' recipient group, and loads one Restauracion record by id into DataGridView1NPI.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Net
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO

Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter in the first slot's exit box (entry in MaskedTextBox5) computes that slot's hours into
    ''' TextBox19 and CONTAA3. Any other key is left to the mask's normal handling.
    ''' </summary>
    Private Sub MaskedTextBox6_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox6.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then

            ' Marking the key handled stops the Enter from being processed further by the control.
            e.Handled = True
            ' horas starts at 0 and stays 0 when either box of the pair is incomplete. It then
            ' passes the cap, so CONTAA3 is stored as 0.
            Dim horas As Double

            'empezar
            ''COMPROBACION DE LA CANTIDAD DE CARACTERES
            Dim vhora As String = Trim(MaskedTextBox6.Text)
            Dim NumCaracteresA As Integer = vhora.Length

            ' NumCaracteresA is compared with the strings as a number, so any trimmed text shorter
            ' than five characters, such as "8:30", is rejected. A full hh:mm value has exactly
            ' five characters.
            If NumCaracteresA < "5" Or NumCaracteresA = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox6
                MaskedTextBox6.Select()
                Exit Sub
            End If


            ' Both masks must be complete. The hour and minute parts are then read by position
            ' from the hh:mm text: characters 1–2 and 4–5.
            If MaskedTextBox6.MaskFull = True And MaskedTextBox5.MaskFull = True Then

                Dim SHORAENTRADA As String = Mid(MaskedTextBox5.Text, 1, 2)
                Dim SHORASALIDA As String = Mid(MaskedTextBox6.Text, 1, 2)
                Dim minutose As String = Mid(MaskedTextBox5.Text, 4, 2)

                ' The typed times become DateTime values with no date of their own, so comparing
                ' them only tells whether the exit is later in the same day.
                Dim Entrada As DateTime = Format(MaskedTextBox5.Text, "Short Time")
                Dim Salida As DateTime = Format(MaskedTextBox6.Text, "Short Time")


                ' Same-day case, for example 08:00 to 14:30 is 390 minutes, giving 6.5 hours.
                If Salida > Entrada Then
                    TextBox19.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60)
                    ' horas keeps the decimal hours, as TextBox19 does: 6.5 stores 6.5.
                    horas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
                Else


                    ' Exit at or before entry means the shift crosses midnight. The hour text is
                    ' compared as a string, which for two-digit hours orders like the numbers, so
                    ' entries from 13 to 23 take this branch.
                    If SHORAENTRADA > "12" Then
                        Dim H24 As Double = 24 - CDbl(SHORAENTRADA)
                        ' The entry minutes are moved to midnight as 00:mm.
                        If minutose = "00" Then
                            Entrada = "00:00"
                        ElseIf minutose = "15" Then
                            Entrada = "00:15"
                        ElseIf minutose = "30" Then
                            Entrada = "00:30"
                        ElseIf minutose = "45" Then
                            Entrada = "00:45"
                        Else
                            Entrada = "00:" & minutose
                        End If
                        ' The span is the hours up to midnight counted from the entry hour, plus
                        ' the time from 00:mm to the exit. For example, 22:30 to 06:00 gives H24 =
                        ' 2, entry moved to 00:30, 330 minutes = 5.5, so 7.5 in total.
                        TextBox19.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60) + H24
                        horas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24
                    Else
                        ' An entry at or before 12 with an exit not later than it counts the span
                        ' across midnight, for example 10:00 to 08:00 gives 22.
                        TextBox19.Text = 24 - (DateDiff(DateInterval.Minute, Salida, Entrada) / 60)
                        ' Equal entry and exit times give 24 in both branches: 08:00–08:00 gives
                        ' 24 − 0, and 13:00–13:00 gives 11 + 13. The 8-hour cap then rejects this
                        ' unless the client is "531".
                        horas = 24 - DateDiff(DateInterval.Minute, Salida, Entrada) / 60
                    End If
                End If

            End If

            ' The cap applies to the decimal hours, and client "531" skips it. On rejection
            ' CONTAA3 keeps its previous value.
            If horas > 8 And AsignacionVariables.CliNP <> "531" Then
                ' The coral colour marks the rejected slot, and focus goes back to the entry box
                ' MaskedTextBox5 so the pair can be retyped.
                TextBox19.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox5.Select()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            AsignacionVariables.CONTAA3 = horas
            Label33.Visible = True
            ' The figure combines CONTAA3 with CONTAA2 and CONTAA only. CONTAA4 and CONTAA5 are
            ' added by the later slots' handlers and by TextBox16_GotFocus.
            Label33.Text = AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA

            ' Focus chains to the second slot's entry box when that slot is visible. Otherwise it
            ' goes to TextBox16NPI, which ends the slot sequence.
            If MaskedTextBox7.Visible = True Then
                Me.ActiveControl = MaskedTextBox7
                MaskedTextBox7.Select()
            Else
                Me.ActiveControl = TextBox16NPI
                TextBox16NPI.Select()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Second slot: same calculation as the first, with entry in MaskedTextBox7, exit here, and the
    ''' result going to TextBox20 and CONTAA4.
    ''' </summary>
    Private Sub MaskedTextBox8_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox8.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then

            e.Handled = True
            Dim horas As Double

            'empezar
            ''COMPROBACION DE LA CANTIDAD DE CARACTERES
            Dim vhora As String = Trim(MaskedTextBox8.Text)
            Dim NumCaracteresA As Integer = vhora.Length

            If NumCaracteresA < "5" Or NumCaracteresA = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox8
                MaskedTextBox8.Select()
                Exit Sub
            End If


            ' If either box is incomplete, horas stays 0 and CONTAA4 becomes 0.
            If MaskedTextBox8.MaskFull = True And MaskedTextBox7.MaskFull = True Then

                Dim SHORAENTRADA As String = Mid(MaskedTextBox7.Text, 1, 2)
                Dim SHORASALIDA As String = Mid(MaskedTextBox8.Text, 1, 2)
                Dim minutose As String = Mid(MaskedTextBox7.Text, 4, 2)

                Dim Entrada As DateTime = Format(MaskedTextBox7.Text, "Short Time")
                Dim Salida As DateTime = Format(MaskedTextBox8.Text, "Short Time")


                If Salida > Entrada Then
                    TextBox20.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60)
                    horas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
                Else


                    ' Midnight-crossing split as in the first slot, using MaskedTextBox7's hour
                    ' and minutes.
                    If SHORAENTRADA > "12" Then
                        Dim H24 As Double = 24 - CDbl(SHORAENTRADA)
                        If minutose = "00" Then
                            Entrada = "00:00"
                        ElseIf minutose = "15" Then
                            Entrada = "00:15"
                        ElseIf minutose = "30" Then
                            Entrada = "00:30"
                        ElseIf minutose = "45" Then
                            Entrada = "00:45"
                        Else
                            Entrada = "00:" & minutose
                        End If
                        TextBox20.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60) + H24
                        horas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24
                    Else
                        TextBox20.Text = 24 - (DateDiff(DateInterval.Minute, Salida, Entrada) / 60)
                        horas = 24 - DateDiff(DateInterval.Minute, Salida, Entrada) / 60
                    End If
                End If

            End If

            ' Same cap and "531" exemption as the first slot. On rejection, CONTAA4 keeps its
            ' earlier value and focus returns to MaskedTextBox7.
            If horas > 8 And AsignacionVariables.CliNP <> "531" Then
                TextBox20.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox7.Select()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            AsignacionVariables.CONTAA4 = horas
            Label33.Visible = True
            ' The total now includes CONTAA4 but not CONTAA5.
            Label33.Text = AsignacionVariables.CONTAA4 + AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA

            ' The third slot's entry box is next when it is visible; otherwise focus goes to
            ' TextBox16NPI.
            If MaskedTextBox9.Visible = True Then
                Me.ActiveControl = MaskedTextBox9
                MaskedTextBox9.Select()
            Else
                Me.ActiveControl = TextBox16NPI
                TextBox16NPI.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Third and last slot: entry in MaskedTextBox9, exit here, result going to TextBox21 and
    ''' CONTAA5.
    ''' </summary>
    Private Sub MaskedTextBox10_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox10.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then

            e.Handled = True
            Dim horas As Double


            'empezar
            ''COMPROBACION DE LA CANTIDAD DE CARACTERES
            Dim vhora As String = Trim(MaskedTextBox10.Text)
            Dim NumCaracteresA As Integer = vhora.Length

            If NumCaracteresA < "5" Or NumCaracteresA = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox10
                MaskedTextBox10.Select()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' An incomplete pair leaves horas at 0, so CONTAA5 is stored as 0.
            If MaskedTextBox10.MaskFull = True And MaskedTextBox9.MaskFull = True Then

                Dim SHORAENTRADA As String = Mid(MaskedTextBox9.Text, 1, 2)
                Dim SHORASALIDA As String = Mid(MaskedTextBox10.Text, 1, 2)
                Dim minutose As String = Mid(MaskedTextBox9.Text, 4, 2)

                Dim Entrada As DateTime = Format(MaskedTextBox9.Text, "Short Time")
                Dim Salida As DateTime = Format(MaskedTextBox10.Text, "Short Time")


                If Salida > Entrada Then
                    TextBox21.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60)
                    horas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
                Else


                    If SHORAENTRADA > "12" Then
                        Dim H24 As Double = 24 - CDbl(SHORAENTRADA)
                        If minutose = "00" Then
                            Entrada = "00:00"
                        ElseIf minutose = "15" Then
                            Entrada = "00:15"
                        ElseIf minutose = "30" Then
                            Entrada = "00:30"
                        ElseIf minutose = "45" Then
                            Entrada = "00:45"
                        Else
                            Entrada = "00:" & minutose
                        End If
                        TextBox21.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60) + H24
                        horas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24
                    Else
                        TextBox21.Text = 24 - (DateDiff(DateInterval.Minute, Salida, Entrada) / 60)
                        horas = 24 - DateDiff(DateInterval.Minute, Salida, Entrada) / 60
                    End If
                End If

            End If

            ' On rejection, CONTAA5 keeps its earlier value and focus returns to MaskedTextBox9.
            If horas > 8 And AsignacionVariables.CliNP <> "531" Then
                TextBox21.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox9.Select()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            AsignacionVariables.CONTAA5 = horas
            Label33.Visible = True
            ' This is the same five-counter total that TextBox16_GotFocus shows.
            Label33.Text = AsignacionVariables.CONTAA5 + AsignacionVariables.CONTAA4 + AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA


            ' No slot follows, so an accepted value always sends focus to TextBox16NPI.
            Me.ActiveControl = TextBox16NPI
            TextBox16NPI.Select()

        End If
        ' This reset runs on every key press in this box, not only on Enter.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Recomputes Label33 from all five counters only while CheckBox5 is checked. Otherwise Label33
    ''' keeps what a slot handler last wrote.
    ''' </summary>
    Private Sub TextBox16_GotFocus(sender As Object, e As System.EventArgs) Handles TextBox16NPI.GotFocus
        If CheckBox5.Checked = True Then
            Label33.Text = AsignacionVariables.CONTAA5 + AsignacionVariables.CONTAA4 + AsignacionVariables.CONTAA3 + AsignacionVariables.CONTAA2 + AsignacionVariables.CONTAA
        End If
    End Sub

    Private Sub TextBox17_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox17.TextChanged

    End Sub

    ''' <summary>
    ''' Checking shows Label32 and TextBox17 and puts the cursor in TextBox17. Clearing hides them
    ''' without clearing TextBox17's text.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox5.CheckedChanged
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
''' Sends the admin chat a pending-contract notice. Mid keeps the first ten characters of Eldia,
''' which is the date part when a date written in ten characters is followed by a time. No return
''' value is assigned, so callers get Nothing.
''' </summary>
Public Function MandaMensajeAdmin(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
    Dim TOKEN = "YOUR_ADMIN_BOT_TOKEN"
    Dim CHATID = "YOUR_ADMIN_CHAT_ID"
    ' Uri.EscapeDataString encodes the whole text, so spaces and accented letters survive in the
    ' query string.
    Dim mensaje = Uri.EscapeDataString("Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10) & "")
    Dim url As String

    ' The base address comes from the TelegramApi setting. The path follows the Bot API pattern
    ' bot<token>/sendMessage, with chat_id and text as query parameters sent in a GET request.
    url = My.Settings.TelegramApi & "/bot" + TOKEN + "/sendMessage?chat_id=" + CHATID + " &text=" + mensaje

    Dim Direccionurl As HttpWebRequest = _
        CType(WebRequest.Create(url), HttpWebRequest)

    ' GetResponse sends the request. A network failure or a non-success HTTP status raises
    ' WebException, which is only shown in a message box, so the caller carries on either way.
    Try
        Dim respuesta As HttpWebResponse = _
        CType(Direccionurl.GetResponse, HttpWebResponse)
        ' Closing the response releases its connection for later requests.
        respuesta.Close()
    Catch ex As Exception
        MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")

    End Try

End Function
''' <summary>
''' Same request as the admin notice with the same wording, but sent to the supervision bot and
''' chat, with its own error text.
''' </summary>
Public Function MandaMensajeSupervision(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
    Dim TOKEN = "YOUR_SUPERVISION_BOT_TOKEN"
    Dim CHATID = "YOUR_SUPERVISION_CHAT_ID"
    Dim mensaje = Uri.EscapeDataString("Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10) & "")
    Dim url As String

    url = My.Settings.TelegramApi & "/bot" + TOKEN + "/sendMessage?chat_id=" + CHATID + " &text=" + mensaje

    Dim Direccionurl As HttpWebRequest = _
        CType(WebRequest.Create(url), HttpWebRequest)

    Try
        Dim respuesta As HttpWebResponse = _
        CType(Direccionurl.GetResponse, HttpWebResponse)
        respuesta.Close()
    Catch ex As Exception
        MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")

    End Try

End Function
''' <summary>
''' Notice for the restauración group. The wording says "Petición pendiente" instead of a pending
''' contract.
''' </summary>
Public Function MandaMensajeRestauracion(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
    Dim TOKEN = "YOUR_RESTAURACION_BOT_TOKEN"
    Dim CHATID = "YOUR_RESTAURACION_CHAT_ID"
    Dim mensaje = Uri.EscapeDataString("Petición pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10) & "")
    Dim url As String

    url = My.Settings.TelegramApi & "/bot" + TOKEN + "/sendMessage?chat_id=" + CHATID + " &text=" + mensaje

    Dim Direccionurl As HttpWebRequest = _
        CType(WebRequest.Create(url), HttpWebRequest)

    Try
        Dim respuesta As HttpWebResponse = _
        CType(Direccionurl.GetResponse, HttpWebResponse)
        respuesta.Close()
    Catch ex As Exception
        MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")

    End Try

End Function
''' <summary>
''' Notice for the pisos group, with the same wording as the restauración notice.
''' </summary>
Public Function MandaMensajePisos(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
    Dim TOKEN = "YOUR_PISOS_BOT_TOKEN"
    Dim CHATID = "YOUR_PISOS_CHAT_ID"
    Dim mensaje = Uri.EscapeDataString("Petición pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10) & "")
    Dim url As String

    url = My.Settings.TelegramApi & "/bot" + TOKEN + "/sendMessage?chat_id=" + CHATID + " &text=" + mensaje

    Dim Direccionurl As HttpWebRequest = _
        CType(WebRequest.Create(url), HttpWebRequest)

    Try
        Dim respuesta As HttpWebResponse = _
        CType(Direccionurl.GetResponse, HttpWebResponse)
        respuesta.Close()
    Catch ex As Exception
        MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM PISOS")

    End Try

End Function
''' <summary>
''' Notice for RRHH. Its wording reports a contract as done ("Contrato realizado en") rather than
''' pending.
''' </summary>
Public Function MandaMensajeRRHH(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
    Dim TOKEN = "YOUR_RRHH_BOT_TOKEN"
    Dim CHATID = "YOUR_RRHH_CHAT_ID"
    Dim mensaje = Uri.EscapeDataString("Contrato realizado en " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10) & "")
    Dim url As String

    url = My.Settings.TelegramApi & "/bot" + TOKEN + "/sendMessage?chat_id=" + CHATID + " &text=" + mensaje

    Dim Direccionurl As HttpWebRequest = _
        CType(WebRequest.Create(url), HttpWebRequest)

    Try
        Dim respuesta As HttpWebResponse = _
        CType(Direccionurl.GetResponse, HttpWebResponse)
        respuesta.Close()
    Catch ex As Exception
        MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RRHH")

    End Try

End Function

''' <summary>
''' Loads the Restauracion rows whose ID equals the trimmed TextBoxpetbus text and shows them in
''' DataGridView1NPI, replacing what the grid showed.
''' </summary>
Private Sub PictureBoxpetbus_Click(sender As Object, e As System.EventArgs) Handles PictureBoxpetbus.Click
        Me.Cursor = Cursors.WaitCursor

        'RESTAURACION
        Dim cmd As New SqlCommand("SELECT  top 200 ID, CLIENTE, SUBCLIENTE, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, horas, SALON, 
                                    GRUPO, observaciones, pedidopor,TIPOCONTRATO, horascontrato,IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, EMPRESA,CENTRO,GUARDIA,departamento,
                                    proyecto,linea,contraserv,zona,zona2
                                    FROM Restauracion where id = @id  ORDER BY FECHARECEPCION desc,  CLIENTE, SUBCLIENTE, HORAENTRADA", ConexionPrivavia)
        ' The id is passed as a parameter rather than joined into the SQL text. AddWithValue types
        ' it from the trimmed string.
        cmd.Parameters.AddWithValue("@id", Trim(TextBoxpetbus.Text))

        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable()

        Try
            ' Any exception from Fill is reported as "request not found", and the grid is left
            ' untouched.
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar esa petición", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub

        End Try

        ' The table currently bound to the grid is emptied before the new one replaces it. A grid
        ' with no source yet skips the clear.
        dtLimpia = DataGridView1NPI.DataSource

        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()

        Dim reg As Integer
        reg = dt.Rows.Count
        ' With zero rows the message appears, but the empty table is still bound and the column
        ' layout below still runs, because the SELECT fixes the columns.
        If reg = 0 Then MsgBox("No se ha podido encontrar esa petición", MsgBoxStyle.Critical)

        DataGridView1NPI.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1NPI.DataSource = dt

        ' Column indices follow the SELECT list order, so changing that list shifts every header,
        ' width and hidden flag below. Index 18 is EMPRESA, shown as "G"; 12–17 run from pedidopor
        ' to IDCATEGORIA, and 19–25 from CENTRO to zona.
        DataGridView1NPI.Columns(0).HeaderText = "Peticion"
        DataGridView1NPI.Columns(0).Width = 70
        DataGridView1NPI.Columns(1).HeaderText = "Cliente"
        DataGridView1NPI.Columns(1).Width = 180
        DataGridView1NPI.Columns(2).HeaderText = "Subcliente"
        DataGridView1NPI.Columns(2).Width = 180
        DataGridView1NPI.Columns(3).HeaderText = "Categoria"
        DataGridView1NPI.Columns(3).Width = 160
        DataGridView1NPI.Columns(4).HeaderText = "Inicio"
        DataGridView1NPI.Columns(4).Width = 80
        DataGridView1NPI.Columns(5).HeaderText = "Fin"
        DataGridView1NPI.Columns(5).Width = 80
        DataGridView1NPI.Columns(6).HeaderText = "Entrada"
        DataGridView1NPI.Columns(6).Width = 50
        DataGridView1NPI.Columns(7).HeaderText = "Salida"
        DataGridView1NPI.Columns(7).Width = 50
        DataGridView1NPI.Columns(8).HeaderText = "Horas"
        DataGridView1NPI.Columns(8).Width = 50
        DataGridView1NPI.Columns(9).HeaderText = "Salon"
        DataGridView1NPI.Columns(9).Width = 150
        DataGridView1NPI.Columns(10).HeaderText = "Grupo"
        DataGridView1NPI.Columns(10).Width = 100
        DataGridView1NPI.Columns(11).HeaderText = "Observaciones"
        DataGridView1NPI.Columns(11).Width = 150

        DataGridView1NPI.Columns(12).Visible = False
        DataGridView1NPI.Columns(13).Visible = False
        DataGridView1NPI.Columns(14).Visible = False
        DataGridView1NPI.Columns(15).Visible = False
        DataGridView1NPI.Columns(16).Visible = False
        DataGridView1NPI.Columns(17).Visible = False

        DataGridView1NPI.Columns(18).HeaderText = "G"
        DataGridView1NPI.Columns(18).Width = 20

        DataGridView1NPI.Columns(19).Visible = False
        DataGridView1NPI.Columns(20).Visible = False
        DataGridView1NPI.Columns(21).Visible = False
        DataGridView1NPI.Columns(22).Visible = False
        DataGridView1NPI.Columns(23).Visible = False
        DataGridView1NPI.Columns(24).Visible = False
        DataGridView1NPI.Columns(25).Visible = False

        Me.Cursor = Cursors.Default
        ' Header colouring covers indices 0 to 25, the same range configured above.
        For i = 0 To 25
            DataGridView1NPI.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next i
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Entering TextBox9NPI empties TextBox3NPI.
    ''' </summary>
    Private Sub TextBox9NPI_GotFocus(sender As Object, e As EventArgs) Handles TextBox9NPI.GotFocus
        TextBox3NPI.Text = ""
    End Sub


    ''' <summary>
    ''' Shows or hides Labelimpre and TextBoximpre with the checkbox. Hiding does not clear
    ''' TextBoximpre's text.
    ''' </summary>
    Private Sub CheckBoximpre_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoximpre.CheckedChanged
        If CheckBoximpre.Checked = True Then
            Labelimpre.Visible = True
            TextBoximpre.Visible = True

        Else
            Labelimpre.Visible = False
            TextBoximpre.Visible = False

        End If
    End Sub
End Class
