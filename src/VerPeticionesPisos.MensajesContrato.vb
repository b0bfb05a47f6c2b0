' The form sends Telegram notices about a pending contract and checks whether a worker's FD
' contract stays within a yearly cap of days. The two sender methods use the same message text and
' request steps, and differ only in the bot, the chat and the error text. ContratoEsViable runs
' one SQL query that returns the cap and the days already used, then writes both through its ByRef
' arguments. The nested listavpp class pairs a shown text with a hidden value.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Public Function MandaMensajeAdminsc(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim bot_id As String = "<TELEGRAM_BOT_TOKEN_ADMIN>"
        Dim chat_id As String = "<TELEGRAM_CHAT_ID_ADMIN>"
        Dim t_message As String = ("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia)
        ' The base address comes from the TelegramApi setting, and the message text is appended as
        ' it stands after the chat id in the query string.
        Dim uro As String = My.Settings.TelegramApi & "/bot" + bot_id + "/sendMessage?chat_id=" & chat_id & " &text=" & t_message

        Dim rReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(uro)
        Dim rResp As System.Net.HttpWebResponse
        Try
            ' GetResponse sends the GET request. The response body is not read, so the response is
            ' closed at once. A network failure or an error status throws, and the Catch reports
            ' it only with a message box.
            rResp = rReq.GetResponse
            rResp.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")

        End Try
    End Function
    ''' <summary>
    ''' This does the same as MandaMensajeAdminsc but sends through the supervision bot and chat.
    ''' </summary>
    Public Function MandaMensajeSupervisionsc(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim bot_id As String = "<TELEGRAM_BOT_TOKEN_SUPERVISION>"
        Dim chat_id As String = "<TELEGRAM_CHAT_ID_SUPERVISION>"
        Dim t_message As String = ("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia)
        Dim uro As String = My.Settings.TelegramApi & "/bot" + bot_id + "/sendMessage?chat_id=" & chat_id & " &text=" & t_message

        Dim rReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(uro)
        Dim rResp As System.Net.HttpWebResponse
        Try
            rResp = rReq.GetResponse
            rResp.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")

        End Try
    End Function

    ''' <summary>
    ''' Tope anual de días de los contratos FD (cttipcon 300 y 399, fuera del cliente 999999) del
    ''' trabajador, como en diasCotizadosTra: el tope es CFCTOPEDIAS del subcliente en CONFIGCLIENTEV2
    ''' (270 si no hay o es 0) y los días que lleva se cuentan en el año en curso, en el mismo CCC
    ''' (cclnumss) si agruparPorCCC, si no en el mismo cliente y subcliente; hasta hoy si verHastaHoy,
    ''' si no hasta el fin previsto de cada contrato. Es viable si lo que lleva más los días de este
    ''' contrato no pasa del tope.
    ''' </summary>
    Public Function ContratoEsViable(ByVal empresa As Integer, ByVal centro As Integer, ByVal idcliente As Integer, ByVal idsubcliente As String,
                                     ByVal idtrabajador As String, ByVal diasContrato As Integer, ByRef topeDias As Integer,
                                     ByRef diasConEste As Integer, ByRef diasLleva As Integer,
                                     ByVal verHastaHoy As Boolean, ByVal agruparPorCCC As Boolean) As Boolean

        ' Each matching contract is clipped to this year. Its start is raised to @desde. Its end
        ' is the real end, or the planned end if there is none, and it is lowered to @hasta only
        ' when @verhastahoy is 1. Days are counted inclusively. Feb 1 to Feb 10 gives DATEDIFF 9 +
        ' 1 = 10, and a contract from Dec 1 to Jan 5 counts 5. Rows with fin < ini, or with no end
        ' date at all, drop out. With no rows the sum is 0.
        Dim cmd As New SqlCommand("SELECT (SELECT TOP 1 CFCTOPEDIAS FROM [PRIVAVIA].[dbo].[CONFIGCLIENTEV2]
                WHERE CFCEMPRESA = @empresa AND CFCCENTRO = @centro AND CFCIDCLIENTE = @idcliente AND CFCIDSUBCLIENTE = @idsubcliente) AS TopeDias,
            (SELECT ISNULL(SUM(DATEDIFF(DAY, ini, fin) + 1), 0) FROM (
                SELECT CASE WHEN c.ctfechaini > @desde THEN c.ctfechaini ELSE @desde END AS ini,
                       CASE WHEN @verhastahoy = 1 AND ISNULL(c.ctfechafinreal, c.ctfechafinprev) > @hasta THEN @hasta
                            ELSE ISNULL(c.ctfechafinreal, c.ctfechafinprev) END AS fin
                FROM contra c
                INNER JOIN cencli ccl ON c.ctempresa = ccl.cclempresa AND c.ctcentro = ccl.cclcentro AND c.ctcliente = ccl.cclcodigo AND c.ctcencli = ccl.cclcentrocliente
                WHERE c.cttrabajador = @idtrabajador AND c.ctempresa = @empresa AND c.ctcentro = @centro
                AND c.ctcliente <> 999999 AND c.cttipcon IN (300, 399)
                AND ((@agrupar = 1 AND ccl.cclnumss = (SELECT TOP 1 cclnumss FROM cencli WHERE cclempresa = @empresa AND cclcentro = @centro
                        AND cclcodigo = @idcliente AND cclcentrocliente = @idsubcliente))
                    OR (@agrupar = 0 AND c.ctcliente = @idcliente AND c.ctcencli = @idsubcliente))) t
            WHERE fin >= ini) AS DiasLleva", New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA))
        cmd.Parameters.AddWithValue("@empresa", empresa)
        cmd.Parameters.AddWithValue("@centro", centro)
        cmd.Parameters.AddWithValue("@idcliente", idcliente)
        ' Appending "" turns a Nothing id into an empty string before it is bound.
        cmd.Parameters.AddWithValue("@idsubcliente", idsubcliente & "")
        cmd.Parameters.AddWithValue("@idtrabajador", idtrabajador & "")
        ' The counting window runs from Jan 1 of the current local year to today.
        cmd.Parameters.AddWithValue("@desde", New Date(Date.Today.Year, 1, 1))
        cmd.Parameters.AddWithValue("@hasta", Date.Today)
        cmd.Parameters.AddWithValue("@verhastahoy", If(verHastaHoy, 1, 0))
        cmd.Parameters.AddWithValue("@agrupar", If(agruparPorCCC, 1, 0))
        Dim dt As New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar el tope de días del contrato FD" & vbLf & ex.Message, MsgBoxStyle.Critical)
            ' If the query fails, the contract is treated as viable, and the ByRef outputs keep
            ' whatever values the caller passed in.
            Return True
        End Try

        topeDias = 270
        ' The subquery yields NULL when no config row exists. NULL or 0 falls back to 270, so a
        ' stored 0 gives 270 and a stored 180 gives 180.
        If Not IsDBNull(dt.Rows(0)("TopeDias")) AndAlso CInt(dt.Rows(0)("TopeDias")) <> 0 Then topeDias = CInt(dt.Rows(0)("TopeDias"))
        diasLleva = CInt(dt.Rows(0)("DiasLleva"))
        diasConEste = diasLleva + diasContrato
        ' With a cap of 270 and 250 days used, a 20-day contract gives 270 and is viable, while a
        ' 21-day contract gives 271 and is not.
        Return diasConEste <= topeDias
    End Function

    ''' <summary>
    ''' ToString returns CampoVisible, so list controls display that text while CampoOculto carries
    ''' the hidden value.
    ''' </summary>
    Public Class listavpp
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function

    End Class

End Class
