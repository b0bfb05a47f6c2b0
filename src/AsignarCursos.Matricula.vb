' Enrols a person in a course by posting their details to a remote training-portal enrol endpoint.
' Mandacurso2 packs the person's identity, course and organisation fields and a configured token
' into a JSON object, posts it, and returns the decoded reply as text. A non-OK status shows a
' message box and returns an empty string. Any exception is written to the console and rethrown
' after the client is disposed.
Imports System.Drawing.Text
Imports System.Net
Imports System.Net.Http.Headers
Imports System.Web
Imports Newtonsoft.Json
Imports System.Text
Imports Newtonsoft.Json.Serialization
Imports System.Net.Http

Partial Public Class AsignarCursos
    Inherits Form

    Public Async Function Mandacurso2(ByVal usuarioDNI As String, ByVal passFECHANAC As String, ByVal nombrecu As String, ByVal apellidocu As String, ByVal emailcu As String, ByVal Localidadcu As String, ByVal Cursocu As String, ByVal CEmpresa As String, ByVal CTTI As String, ByVal Tipoe As String, ByVal TCentro As String) As Task(Of String)

        Dim cursoasignado As String = ""
        Dim httpClient As HttpClient
        Dim Ruta As String = ""
        Dim response As HttpResponseMessage
        Dim RecibidoJson As String
        Dim json As String
        ' With Ruta empty, the request has no address of its own, so SendAsync sends it to the
        ' client's BaseAddress set below.
        Dim method As New HttpRequestMessage(HttpMethod.Post, Ruta)
        Dim jsonObject As New Dictionary(Of String, Object)()
        Dim encoding As New UTF8Encoding()
        Dim Token As String = My.Settings.TokenCursos
        ' The endpoint is the configured portal root plus the enrol script path.
        Dim r As String = My.Settings.ApiTrainingPortal & "/Moodle/enrol.php"
        Try

            httpClient = New HttpClient()
            Try


                httpClient.BaseAddress = New Uri(r)

                httpClient.DefaultRequestHeaders.Accept.Clear()
                httpClient.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))

                jsonObject.Clear()
                jsonObject.Add("Usuario", usuarioDNI)
                jsonObject.Add("Pass", passFECHANAC)
                jsonObject.Add("Nombre", nombrecu)
                jsonObject.Add("Apellido", apellidocu)
                jsonObject.Add("Email", emailcu)
                jsonObject.Add("Localidad", Localidadcu)
                jsonObject.Add("Curso", Cursocu)
                jsonObject.Add("Tipo", TipoAccion)
                jsonObject.Add("Empresa", CEmpresa)
                jsonObject.Add("Candidato", CTTI)
                jsonObject.Add("Centro", TCentro)

                If jsonObject IsNot DBNull.Value Then
                    ' The dictionary was just cleared, so the token is added once, after the form
                    ' fields.
                    If Not jsonObject.ContainsKey("Token") Then
                        jsonObject.Add("Token", Token)
                    End If

                End If

                Dim settings As New JsonSerializerSettings
                settings.PreserveReferencesHandling = PreserveReferencesHandling.Objects
                settings.Formatting = Formatting.Indented

                json = JsonConvert.SerializeObject(jsonObject, settings)

                method.Content = New StringContent(json, encoding, "application/json")

                ' ConfigureAwait(False) lets the rest of the method resume off the calling
                ' context, so later code, including the message box, may run on a pool thread.
                response = Await httpClient.SendAsync(method).ConfigureAwait(False)
                If response.StatusCode = HttpStatusCode.OK Then
                    If response.Content IsNot Nothing Then
                        RecibidoJson = Await response.Content.ReadAsStringAsync()

                        ' A JSON string reply such as "ok" comes back as ok, while an object reply
                        ' comes back as its re-serialized JSON text.
                        cursoasignado = Convert.ToString(JsonConvert.DeserializeObject(RecibidoJson))

                    End If
                Else
                    ' The caller then receives the empty string set at the start.
                    MsgBox("error al recibir el status code" & vbLf & response.StatusCode)
                End If
            Finally
                If httpClient IsNot Nothing Then
                    ' Disposing in Finally releases the client both on return and before the catch
                    ' below rethrows.
                    httpClient.Dispose()
                End If
            End Try
            Return cursoasignado

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ' Throw with no argument keeps the original stack trace.
            Throw
        End Try

    End Function

End Class
