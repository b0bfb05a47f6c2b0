' Handles the guard-mode checkbox and sends pending-contract or pending-request alerts to three
' Telegram chats. Ticking the box asks the user to confirm; on confirmation the label shows the
' access name. For a user whose varAutorizado is "N" and whose access is not "7", it also sets
' varAutorizado to "S" and writes an audit row to MODIFPETICIONES. The three sender functions
' share one pattern: build a Bot API sendMessage URL from the TelegramApi setting, issue a GET,
' and report any failure in a message box.
Imports System.Net.Http
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Data.SqlClient

Imports BelteLio.SharedFunctions

Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

#Region "CheckGuardia"
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6VPETT.CheckedChanged
        Me.Cursor = Cursors.WaitCursor 'PONEMOS EL CURSOR COMO UNA FECHA DE RELOJ EN EL FORMULARIO
        If (Me.CheckBox6VPETT.Checked = True) Then
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If (valor3 = MsgBoxResult.Yes) Then
                Me.CheckBox6VPETT.Text = "Guardia Acceso " & NOMBREACCESO
                Me.CheckBox6VPETT.ForeColor = Color.White
                ' The audit row is written only on the first entry, because varAutorizado becomes
                ' "S" here. Later ticks in the same session change only the label.
                If varAutorizado = "N" And VarAcceso <> "7" Then
                    varAutorizado = "S"
                    ' The next id is MAX+1, and ISNULL makes an empty table yield 0, so the first
                    ' id is 1; if the current max is 41 the new row gets 42.
                    Dim Minumdoop As New SqlClient.SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                    Dim dapMin As New SqlClient.SqlDataAdapter(Minumdoop)
                    Dim dstMin As New DataTable
                    dapMin.Fill(dstMin)
                    ' The value goes through a string and is then implicitly converted to Integer
                    ' on assignment.
                    Dim contarop As Integer = Convert.ToString(dstMin.Rows(0).Item("IDMODIFICACION"))
                    contarop = contarop + 1
                    Dim cmdR As New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@IDMODIFICACION,'0',@USUARIO,@FECHAMOD,'ENTRADA EN GUARDIA')", ConexionPrivavia)
                    cmdR.Parameters.AddWithValue("@IDMODIFICACION", CStr(contarop))
                    cmdR.Parameters.AddWithValue("@USUARIO", If(NOMBREACCESO, ""))
                    ' The timestamp is stored as text in the current culture's date format.
                    cmdR.Parameters.AddWithValue("@FECHAMOD", CStr(Date.Now))
                    Dim dapR As New SqlClient.SqlDataAdapter(cmdR)
                    Dim dsR As New DataTable
                    ' Fill runs the INSERT, so the row is written here; no rows come back and dsR
                    ' stays empty.
                    dapR.Fill(dsR)
                End If
            Else
                ' Unticking raises CheckedChanged again, and that call goes through the Else
                ' branch, which restores the plain "Guardia" label and black text.
                Me.CheckBox6VPETT.Checked = False
            End If
        Else
            Me.CheckBox6VPETT.Text = "Guardia"
            Me.CheckBox6VPETT.ForeColor = Color.Black
        End If

        Me.Cursor = Cursors.Default 'VOLVEMOS EL CURSON A SU FORMA ORIGINAL

    End Sub
#End Region
#Region "Mensajes Agentes"
    ''' <summary>
    ''' Notifies the admin chat. The function has no Return, so it yields Nothing, and callers learn
    ''' of a failure only through the message box.
    ''' </summary>
    Public Function MandaMensajeAdmin(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim chatToken As String = "YOUR_ADMIN_BOT_TOKEN"
        Dim chatId As String = "YOUR_ADMIN_CHAT_ID"
        ' Mid keeps the first ten characters of Eldia, so a date string with a time part loses the
        ' time; a shorter string is kept whole.
        Dim chatText As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10)
        Dim chatUrl As String = My.Settings.TelegramApi & "/bot" & chatToken & "/sendMessage?chat_id=" & chatId & " &text=" & chatText

        Dim chatRequest As HttpWebRequest
        chatRequest = HttpWebRequest.Create(chatUrl)

        Try
            Dim theResponse As HttpWebResponse
            ' GetResponse throws on a non-success HTTP status as well as on network errors, so a
            ' rejected token or chat id also ends in the Catch.
            theResponse = chatRequest.GetResponse()

            theResponse.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try

    End Function
    ''' <summary>
    ''' Same flow as MandaMensajeAdmin, but it uses the supervision bot and chat and has its own
    ''' failure text.
    ''' </summary>
    Public Function MandaMensajeSupervision(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim chatToken As String = "YOUR_SUPERVISION_BOT_TOKEN"
        Dim chatId As String = "YOUR_SUPERVISION_CHAT_ID"
        Dim chatText As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10)
        Dim chatUrl As String = My.Settings.TelegramApi & "/bot" & chatToken & "/sendMessage?chat_id=" & chatId & " &text=" & chatText

        Dim chatRequest As HttpWebRequest
        chatRequest = HttpWebRequest.Create(chatUrl)

        Try
            Dim theResponse As HttpWebResponse
            theResponse = chatRequest.GetResponse()

            theResponse.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")
        End Try

    End Function

    ''' <summary>
    ''' Wording says "Petición" instead of "Contrato"; otherwise identical, using the restoration
    ''' bot and chat.
    ''' </summary>
    Public Function MandaMensajeRestauracion(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim chatToken As String = "YOUR_RESTAURACION_BOT_TOKEN"
        Dim chatId As String = "YOUR_RESTAURACION_CHAT_ID"
        Dim chatText As String = "Petición pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Mid(Eldia, 1, 10)
        Dim chatUrl As String = My.Settings.TelegramApi & "/bot" & chatToken & "/sendMessage?chat_id=" & chatId & " &text=" & chatText

        Dim chatRequest As HttpWebRequest
        chatRequest = HttpWebRequest.Create(chatUrl)

        Try
            Dim theResponse As HttpWebResponse
            theResponse = chatRequest.GetResponse()

            theResponse.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")
        End Try

    End Function
#End Region

End Class
