' Sends a Telegram message to the supervision chat about a client's pending contract, with the
' client, start hour and day in the text, and shows a message box if the request fails.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class presenciassincontrato
    Inherits Form

#Region "METODO MANDAR MENSAJE A SUPERVISION TELEGRAM"
    Function MandaMensajeSupervisionsc(ElCli As String, Lahora As String, Eldia As String)


        Dim WebRequest As System.Net.HttpWebRequest
        Dim WebResponse As System.Net.HttpWebResponse

        Dim BotId As String = "<TELEGRAM_BOT_TOKEN>"
        Dim GroupId As String = "<TELEGRAM_CHAT_ID>"
        Dim Message As String = "Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia + ""
        ' The text is percent-escaped so spaces and accented letters survive in the query string.
        Dim Url As String = My.Settings.TelegramApi & "/bot" & BotId & "/sendMessage?chat_id=" & GroupId & " &text=" & Uri.EscapeDataString(Message)
        WebRequest = System.Net.HttpWebRequest.Create(Url)
        Try
            ' Error status codes raise a WebException, so API and network failures both end in the
            ' message box instead of reaching the caller.
            WebResponse = WebRequest.GetResponse()
            WebResponse.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")
        End Try


    End Function
#End Region

End Class
