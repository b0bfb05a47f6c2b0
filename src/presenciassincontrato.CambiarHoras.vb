' Lets an operator rewrite the entry and exit times of several selected presences at once, sends a
' Telegram notice for a pending contract, and hands the covering of presences to a shared routine.
' The mass change runs in stages: it checks that the selected grid rows agree on their times, asks
' for four hhmm times, and works out the old and new shift lengths, allowing for shifts that cross
' midnight. It then applies the 8-hour cap and, for access levels other than 10 and 5, the date
' and notice rules. After a confirmation it updates each row in Restauracion. It relies on
' class-level state from the rest of the partial class: REVISA, VarAcceso, selecionados and the
' ConexionPrivavia connection.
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


    Private Sub Button2VPETT_Click(sender As Object, e As EventArgs) Handles Button2VPETT.Click
        Dim fecha2 As Object
        selecionados = 0
        Dim HORA1 As String = ""
        Dim HORA2 As String = ""
        ' These two loops only check that the selected rows agree among themselves; rows whose
        ' time is DBNull or not above "0" are skipped. fecha2 ends up as the fechainicio of the
        ' last row that had an entry time.
        For Each row As DataGridViewRow In DataGridView1VPETTSC.SelectedRows
                If row.Cells("HORAENTRADA").Value Is DBNull.Value Then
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
            If row.Cells("horasalida").Value Is DBNull.Value Then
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
        ' The typed current times are never compared with the grid values; they only feed MINUTOS
        ' and the no-change check.
        RHORAENTRADA = InputBox("Introduce la hora de entrada ACTUAL en formato hhmm 0000 sin puntos")
        RHORASALIDA = InputBox("Introduce la hora de salida ACTUAL en formato hhmm 0000 sin puntos")
        HE = InputBox("Introduce la hora de entrada NUEVA en formato hhmm 0000 sin puntos")
        HS = InputBox("Introduce la hora de salida NUEVA en formato hhmm 0000 sin puntos")
        ' Each four-digit input becomes hh:mm, so "0930" gives "09:30". A three-digit "930" gives
        ' "93:0" (length 4) and is refused below. With "12345" the result is "12:34", and digits
        ' past the fourth are dropped.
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
        ' A length of 5 means at least four characters were typed; an empty answer becomes ":"
        ' with length 1.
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
        ' Both values are built from time-only text, so they share a date part and S > E1 compares
        ' clock times only.
        Dim E1 As DateTime = Format(RHORAENTRADA, "Short Time")
        Dim S As DateTime = Format(RHORASALIDA, "Short Time")
        Dim MINUTOS As Object
        ' When the exit time is not after the entry time, the shift crosses midnight. With an entry
        ' hour above 12, the hours left before midnight are added to the time from 00:mm to the
        ' exit. For example, 22:30 to 06:00 gives 24-22 = 2, plus 00:30 to 06:00 = 5.5, for 7.5 in
        ' total.
        If S > E1 Then
            MINUTOS = DateDiff(DateInterval.Minute, E1, S) / 60
        Else
            If h1 > "12" Then
                Dim HORAMASCERO As Double
                HORAMASCERO = 24 - h1
                E1 = "00:" & ENTRADAREAL
                MINUTOS = (DateDiff(DateInterval.Minute, E1, S) / 60) + HORAMASCERO
            Else
                ' With an entry hour of 12 or less, the exit is moved to the next day. For
                ' example, 09:00 to 08:00 gives 23 hours, and equal times give 24.
                MINUTOS = DateDiff(DateInterval.Minute, E1, S.AddDays(1)) / 60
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
        ' Same overnight rule as above, applied to the new times. REVISA is a Double, so a
        ' fractional total is kept when stored: 7.5 stays 7.5.
        If S2 > E2 Then
            REVISA = DateDiff(DateInterval.Minute, E2, S2) / 60
        Else
            If hs1 > "12" Then ' MAS HORAS DE LAS QUE ABARCA EL DIA
                Dim HORASMASCERO2 As Double
                HORASMASCERO2 = 24 - hs1
                E2 = "00:" & salidarealentrada
                REVISA = (DateDiff(DateInterval.Minute, E2, S2) / 60) + HORASMASCERO2
            Else
                REVISA = DateDiff(DateInterval.Minute, E2, S2.AddDays(1)) / 60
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
        ' fecha2 is read as day/month/year text. The pieces are joined year, month, day, so the
        ' resulting numbers compare chronologically.
        f1 = Mid(fecha2, 1, 2)
        f2 = Mid(fecha2, 4, 2)
        f3 = Mid(fecha2, 7, 4)

        fechainicio = f3 + f2 + f1

        fechaiOK = f1 + "/" + f2 + "/" + f3
        ' Date.Now is turned into text and cut at the same positions, so today's value matches
        ' fechainicio only when the culture shows dates day first.
        f1 = Mid(Date.Now, 1, 2)
        f2 = Mid(Date.Now, 4, 2)
        f3 = Mid(Date.Now, 7, 4)
        ' horanueva and entrada hold the new entry hour and minute; salida and hoy1 hold the
        ' current hour and minute.
        horanueva = hs1
        entrada = salidarealentrada
        horaentrada = Date.Now.ToString("HH:mm")
        hoy1 = Mid(horaentrada, 4, 2)
        salida = Mid(horaentrada, 1, 2)

        Dim hoy As Integer
        hoy = f3 + f2 + f1


        ' Access levels 10 and 5 bypass the past-date, past-hour and 30-minute notice checks.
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
                ' If the current hour is already beyond the new entry hour, the change is refused;
                ' for example, at 11:05 an entry of 10:45 is refused. When the hours are equal,
                ' only the minute-based check below decides.
                If salida > horanueva And sqlFecha1 = FECHAHOY Then
                    MsgBox("La hora ya se pasó")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The notice is counted in minutes of the day. For example, at 10:10 a new entry
                ' of 10:30 gives 630 - 610 = 20 minutes of notice, so it is refused.
                If (horanueva * 60 + entrada) - (salida * 60 + hoy1) < 30 Then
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
        ' The confirmation shows REVISA, which is the value that is saved.
        rmasivo = "¿Quieres hacer un cambio masivo de hora de " + HE + " a " + HS + " con " & REVISA & " horas de las peticiones seleccionadas?"
        Dim respuestam As MsgBoxResult
        respuestam = MsgBox(rmasivo, MsgBoxStyle.YesNo)
        Dim i As Integer = 0
        Dim mensaje As String = ""
        If respuestam = MsgBoxResult.Yes Then
            Dim exed As String = ""
            ' Every selected row is updated, including rows skipped by the time checks because
            ' their times were empty; each row is matched by its trimmed id.
            For Each row As DataGridViewRow In DataGridView1VPETTSC.SelectedRows

                exed = Trim(row.Cells("id").Value)
                ' Both copies of each time and both hour totals are overwritten with the same new
                ' values.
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
                    ' Fill is what executes the UPDATE; table44 receives no rows.
                    da44.Fill(table44)
                    i = i + 1
                Catch ex As Exception
                    MsgBox("Error al cambiar las horas", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

            Next
            MsgBox(i & " presencias cambiadas con exito", MsgBoxStyle.Information)


        End If
        Cursor = Cursors.Default

    End Sub
    Private Sub MaskedTextBox1RNPESC3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1RNPESC3.KeyPress
        ' Setting Handled stops the Enter key from reaching the box, so Enter only moves focus to
        ' the second box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = MaskedTextBox2RNPESC3
            MaskedTextBox2RNPESC3.Select()
        End If
    End Sub
    ''' <summary>
    ''' Sends a Telegram Bot API sendMessage call as a plain GET, with the base address from
    ''' My.Settings.TelegramApi. No value is returned, and a failed call only shows a message box,
    ''' so the caller carries on.
    ''' </summary>
    Public Function MandaMensajeAdminsc(ElCli As String, Lahora As String, Eldia As String)

        Dim token As String = "YOUR_TELEGRAM_BOT_TOKEN"
        Dim chatID As String = "YOUR_TELEGRAM_CHAT_ID"
        Dim message As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        Dim url As String = My.Settings.TelegramApi & "/bot" & token & "/sendMessage?chat_id=" & chatID & " &text=" & message
        Dim request As HttpWebRequest = HttpWebRequest.Create(url)
        Dim response As HttpWebResponse
        Try
            ' The response is closed at once to release the connection; its body is never read.
            response = request.GetResponse()
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try
    End Function

    ''' <summary>
    ''' Cover button, PresenciasSinCubrirPisos' routine run on this screen: the ticked presences
    ''' become a contract request for the chosen worker. The list is then reloaded with this
    ''' screen's own search.
    ''' </summary>
    Public Sub Button1PRESC_Click(sender As Object, e As EventArgs) Handles Button1PRESC.Click
        ' This form's own Telegram and supervision notifiers go in as delegates, so the shared
        ' routine reports through them. The ID and message fields are passed in as well.
        PresenciasSinCubrirPisos.CubrirPresencias(Me, DataGridView1VPETTSC, ListBox1VPETTSC, ConexionPrivavia, ConexionSYDANIA,
            AddressOf MandaMensajeAdminsc, AddressOf MandaMensajeSupervisionsc, nuevaIDpc, nuevaIDptpc, nuevaIDXtpc,
            mensajeContra, mensajeContrat, Sub() Button1_Click(Button1VPETTSC, EventArgs.Empty))
    End Sub

End Class
