' Sends an SMS by posting a phone number and message to a "/sendSMS" endpoint on the host held in
' DatosSMS, with Basic authentication from the application settings. On load the form shows the
' current DatosSMS value. Button2 stores the trimmed textbox text back into DatosSMS, so an edited
' host must be saved before Button1 sends.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text

Public Class EnviarSMS

    Private WithEvents SerialPort1 As New SerialPort


    Private Sub EnviarSMS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TextBoxdATsms.Text = DatosSMS

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DatosSMS = TextBoxdATsms.Text.Trim()

    End Sub
    Private Async Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Crear una instancia de HttpClient
        Dim client As New HttpClient()
        ' Configurar la URL de destino y los datos del mensaje
        Dim requestUrl As String = "http://" & DatosSMS & "/sendSMS"
        Dim username As String = My.Settings.UsuarioSMS
        Dim password As String = My.Settings.ClaveSMS
        ' Credentials are joined as "user:password", encoded as ASCII, then Base64; any non-ASCII
        ' character in the settings becomes '?'.
        Dim auth As String = Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(username & ":" & password))
        client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Basic", auth)
        ' The +34 prefix is always added, so 612345678 becomes +34612345678, and a number already
        ' typed with +34 gets it twice.
        Dim phone As String = "+34" & TextBoxsmstel.Text.Trim()
        Dim message As String = TextBoxsmsTxt.Text

        ' Crear una solicitud POST con los datos del mensaje
        Dim values = New Dictionary(Of String, String) From {
            {"phone", phone},
            {"message", message}
        }

        Try
            ' Form-url-encoding escapes spaces and symbols in the message text.
            Dim content = New FormUrlEncodedContent(values)

            ' Enviar la solicitud y esperar la respuesta
            Dim response As HttpResponseMessage = Await client.PostAsync(requestUrl, content)
            ' The body is read before the status check so both branches can show the server's
            ' reply.
            Dim contentString As String = Await response.Content.ReadAsStringAsync()

            ' Procesar la respuesta del servidor
            If response.IsSuccessStatusCode Then
                MessageBox.Show("Mensaje enviado correctamente: " + contentString)
            Else
                MessageBox.Show("Error al enviar SMS: " + contentString)
            End If
        Catch ex As Exception
            ' Connection failures and malformed host values raise exceptions that end up here.
            MessageBox.Show("Error: " + ex.Message)
        Finally
            ' Disposing in Finally releases the client on success, error status and exception
            ' alike.
            client.Dispose()
        End Try
    End Sub


End Class
