' Sends a course query to the training API's Moodle consulta endpoint and returns the reply as
' text. BuscarInscritos serializes the caller's dictionary to JSON, adds the configured course
' token when no "Token" key is present, and posts it. A successful JSON body is turned back into a
' string. A non-OK status shows a message box and gives an empty result.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Threading
Imports Newtonsoft
Imports System.Text.Encoding
Imports System.Net
Imports System.Text

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form


    Public Async Function BuscarInscritos(CursoBuscar As Dictionary(Of String, Object)) As Task(Of String)

        Dim xresultado As String = ""
        ' The empty URI resolves against the BaseAddress set below, so the post goes exactly to
        ' xurlbase.
        Dim xrequest As New HttpRequestMessage(HttpMethod.Post, "")
        Dim xdatos As New Dictionary(Of String, Object)
        Dim xurlbase As String
        Dim codificacionUtf8 = New System.Text.UTF8Encoding()
        Dim Token As String = My.Settings.TokenCursos

        xurlbase = New String(My.Settings.ApiTraining & "/Moodle/consulta.php")

        Try
            Using iChosenHttpClient = New HttpClient()
                With iChosenHttpClient
                    ' 900 seconds gives the server up to fifteen minutes to answer before the send
                    ' fails with a timeout exception.
                    .Timeout = TimeSpan.FromSeconds(900)
                    .BaseAddress = New Uri(xurlbase)
                    .DefaultRequestHeaders.Accept.Clear()
                    .DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))
                End With
                ' xdatos refers to the caller's own dictionary, so an added Token stays in
                ' CursoBuscar after the call.
                xdatos = CursoBuscar
                If xdatos IsNot DBNull.Value Then
                    If Not xdatos.ContainsKey("Token") Then xdatos.Add("Token", Token)
                End If


                Dim jsonData As String = Newtonsoft.Json.JsonConvert.SerializeObject(xdatos, New Newtonsoft.Json.JsonSerializerSettings With {
            .PreserveReferencesHandling = Newtonsoft.Json.PreserveReferencesHandling.Objects,
            .Formatting = Newtonsoft.Json.Formatting.Indented
        })
                xrequest.Content = New StringContent(jsonData, codificacionUtf8, "application/json")
                Dim JsonRespuesta As HttpResponseMessage = Await iChosenHttpClient.SendAsync(xrequest).ConfigureAwait(False)
                If JsonRespuesta.StatusCode = Net.HttpStatusCode.OK Then
                    ' Now let's read the response body.
                    If JsonRespuesta.Content IsNot Nothing Then
                        Dim xmensajerecibido As String = Await JsonRespuesta.Content.ReadAsStringAsync()
                        Dim obj = Newtonsoft.Json.JsonConvert.DeserializeObject(xmensajerecibido)
                        ' Parsing and then converting back to a string returns the body as
                        ' indented JSON. Invalid JSON throws here and is rethrown below.
                        xresultado = System.Convert.ToString(obj)
                    End If
                Else
                    ' Here we handle any unsuccessful responses from the API.

                    MsgBox("error al recibir el status code" & vbLf & JsonRespuesta.StatusCode)
                End If
            End Using
            ' The result stays empty when the status is not OK or the response has no content.
            Return xresultado
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ' Throw with no argument keeps the original stack trace for the caller.
            Throw
        End Try

    End Function

    Private Structure stColumna

        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

End Class
