Imports System.Data.SqlClient

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Public Function MandaMensajeAdminsc(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim bot_id As String = "<TELEGRAM_BOT_TOKEN_ADMIN>"
        Dim chat_id As String = "<TELEGRAM_CHAT_ID_ADMIN>"
        ' For example, "Ana", "10:00", "5" gives "Contrato pendiente de Ana que comienza a las
        ' 10:00 del dia 5".
        Dim t_message As String = ("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia)
        Dim uro As String = "https://api.telegram.org/bot" + bot_id + "/sendMessage?chat_id=" & chat_id & " &text=" & t_message

        Dim rReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(uro)
        Dim rResp As System.Net.HttpWebResponse
        Try
            rResp = rReq.GetResponse
            rResp.Close()

        Catch ex As Exception
            ' GetResponse also throws on an HTTP error status, so a rejected request lands here
            ' too. The user sees a box and the alert is not retried.
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")

        End Try
    End Function
    ''' <summary>
    ''' Only the bot, chat and error text differ from MandaMensajeAdminsc.
    ''' </summary>
    Public Function MandaMensajeSupervisionsc(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)

        Dim bot_id As String = "<TELEGRAM_BOT_TOKEN_SUPERVISION>"
        Dim chat_id As String = "<TELEGRAM_CHAT_ID_SUPERVISION>"
        Dim t_message As String = ("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia)
        Dim uro As String = "https://api.telegram.org/bot" + bot_id + "/sendMessage?chat_id=" & chat_id & " &text=" & t_message

        Dim rReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(uro)
        Dim rResp As System.Net.HttpWebResponse
        Try
            rResp = rReq.GetResponse
            rResp.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")

        End Try
    End Function

    Public Class listavpp
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        Public Overrides Function ToString() As String
            ' List controls show an item through ToString, so only CampoVisible appears and
            ' CampoOculto stays with the item.
            Return CampoVisible
        End Function

    End Class

End Class
