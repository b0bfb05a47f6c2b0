' Three async methods post a caller-supplied parameter dictionary as JSON to PHP endpoints under
' the ApiCompany setting and return the reply as text. Buscarcurso2 and BuscarInscritosPag post to
' load.php, and BuscarInscritos posts to consulta.php. The last two wait up to 900 seconds. Each
' method adds the TokenCursos setting as "Token" when the caller left it out. A non-OK status
' shows a message box and yields an empty string. An exception is written to the console and
' rethrown.
Imports System.Net.Http
Imports BelteLio.ClasesSerializables
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Text
Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the load.php reply, normalized through Json.NET. It runs under the default
    ''' HttpClient timeout of 100 seconds, unlike the other two methods.
    ''' </summary>
    Public Async Function Buscarcurso2(TraBuscar As Dictionary(Of String, Object)) As Task(Of String)
        Dim Result As String = ""

        ' The empty relative URI resolves against BaseAddress, so the request goes exactly to
        ' urichar.
        Dim Peticion As New HttpRequestMessage(HttpMethod.Post, "")
        Dim dic As New Dictionary(Of String, Object)
        Dim joptions As JsonSerializerSettings
        Dim utf8 As New UTF8Encoding()
        Dim token As String = My.Settings.TokenCursos

        Dim urichar As String = My.Settings.ApiCompany & "/Moodle/load.php"
        Try
            Using httpClient = New HttpClient()

                httpClient.BaseAddress = New Uri(urichar)
                httpClient.DefaultRequestHeaders.Accept.Clear()
                httpClient.DefaultRequestHeaders.Accept.Add(
                        New Headers.MediaTypeWithQualityHeaderValue("application/json"))

                ' dic is the caller's own dictionary, not a copy, so the added "Token" entry stays
                ' in the caller's dictionary after the call. A "Token" key the caller set is kept
                ' as is.
                dic = TraBuscar
                If Not dic Is DBNull.Value Then

                    If Not dic.ContainsKey("Token") Then
                        dic.Add("Token", token)
                    End If

                End If
                joptions = New JsonSerializerSettings
                ' With reference preservation on, Json.NET writes "$id" and "$ref" metadata into
                ' the serialized objects. Indented formatting changes only whitespace in the body.
                joptions.PreserveReferencesHandling = PreserveReferencesHandling.Objects
                joptions.Formatting = Formatting.Indented
                Dim jsonString As String = JsonConvert.SerializeObject(dic, joptions)
                Peticion.Content = New StringContent(jsonString, utf8, "application/json")

                ' ConfigureAwait(False) lets the rest of the method, including any MsgBox,
                ' continue off the calling UI thread.
                Dim httpResponseMessage = Await httpClient.SendAsync(Peticion).ConfigureAwait(False)

                ' Only 200 counts as success. Any other status, such as 201 or 204, takes the
                ' error branch.
                If httpResponseMessage.StatusCode = System.Net.HttpStatusCode.OK Then
                    If Not httpResponseMessage.Content Is Nothing Then
                        Dim responseContent = Await httpResponseMessage.Content.ReadAsStringAsync()
                        ' DeserializeObject without a type yields a JToken, and Convert.ToString
                        ' renders it back as indented JSON text. An empty body deserializes to
                        ' Nothing, and Convert.ToString turns that into "". A body that isn't
                        ' valid JSON throws and reaches the Catch.
                        Result = Convert.ToString(JsonConvert.DeserializeObject(responseContent))
                    End If
                Else
                    ' The status is concatenated as its enum name, for example "NotFound". Result
                    ' stays "", so callers can't tell a failure from an empty reply.
                    MsgBox("error al recibir el status code" & vbLf & httpResponseMessage.StatusCode)
                End If

            End Using

            Return Result

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace, so callers still
            ' see the failure after it is logged here.
            Console.WriteLine(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same flow as Buscarcurso2, but against consulta.php.
    ''' </summary>
    Public Async Function BuscarInscritos(CursoBuscar As Dictionary(Of String, Object)) As Task(Of String)
        Dim Result As String = ""

        Dim Peticion As New HttpRequestMessage(HttpMethod.Post, "")
        Dim dic As New Dictionary(Of String, Object)
        Dim joptions As JsonSerializerSettings
        Dim utf8 As New UTF8Encoding()
        Dim token As String = My.Settings.TokenCursos

        Dim urichar As String = My.Settings.ApiCompany & "/Moodle/consulta.php"
        Try
            Using httpClient = New HttpClient()
                ' 900 seconds is 15 minutes. This allows for slow enrolment queries before the
                ' HttpClient cancels with a TaskCanceledException.
                httpClient.Timeout = TimeSpan.FromSeconds(900)

                httpClient.BaseAddress = New Uri(urichar)
                httpClient.DefaultRequestHeaders.Accept.Clear()
                httpClient.DefaultRequestHeaders.Accept.Add(
                        New Headers.MediaTypeWithQualityHeaderValue("application/json"))

                dic = CursoBuscar
                If Not dic Is DBNull.Value Then

                    If Not dic.ContainsKey("Token") Then
                        dic.Add("Token", token)
                    End If

                End If
                joptions = New JsonSerializerSettings
                joptions.PreserveReferencesHandling = PreserveReferencesHandling.Objects
                joptions.Formatting = Formatting.Indented
                Dim jsonString As String = JsonConvert.SerializeObject(dic, joptions)
                Peticion.Content = New StringContent(jsonString, utf8, "application/json")

                Dim httpResponseMessage = Await httpClient.SendAsync(Peticion).ConfigureAwait(False)

                If httpResponseMessage.StatusCode = System.Net.HttpStatusCode.OK Then
                    If Not httpResponseMessage.Content Is Nothing Then
                        Dim responseContent = Await httpResponseMessage.Content.ReadAsStringAsync()
                        Result = Convert.ToString(JsonConvert.DeserializeObject(responseContent))
                    End If
                Else
                    MsgBox("error al recibir el status code" & vbLf & httpResponseMessage.StatusCode)
                End If

            End Using

            Return Result

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same flow as BuscarInscritos and the same 900-second limit, but posting to load.php like
    ''' Buscarcurso2. The caller's dictionary chooses what that endpoint returns.
    ''' </summary>
    Public Async Function BuscarInscritosPag(CursoBuscar As Dictionary(Of String, Object)) As Task(Of String)
        Dim Result As String = ""

        Dim Peticion As New HttpRequestMessage(HttpMethod.Post, "")
        Dim dic As New Dictionary(Of String, Object)
        Dim joptions As JsonSerializerSettings
        Dim utf8 As New UTF8Encoding()
        Dim token As String = My.Settings.TokenCursos

        Dim urichar As String = My.Settings.ApiCompany & "/Moodle/load.php"
        Try
            Using httpClient = New HttpClient()
                httpClient.Timeout = TimeSpan.FromSeconds(900)

                httpClient.BaseAddress = New Uri(urichar)
                httpClient.DefaultRequestHeaders.Accept.Clear()
                httpClient.DefaultRequestHeaders.Accept.Add(
                        New Headers.MediaTypeWithQualityHeaderValue("application/json"))

                dic = CursoBuscar
                If Not dic Is DBNull.Value Then

                    If Not dic.ContainsKey("Token") Then
                        dic.Add("Token", token)
                    End If

                End If
                joptions = New JsonSerializerSettings
                joptions.PreserveReferencesHandling = PreserveReferencesHandling.Objects
                joptions.Formatting = Formatting.Indented
                Dim jsonString As String = JsonConvert.SerializeObject(dic, joptions)
                Peticion.Content = New StringContent(jsonString, utf8, "application/json")

                Dim httpResponseMessage = Await httpClient.SendAsync(Peticion).ConfigureAwait(False)

                If httpResponseMessage.StatusCode = System.Net.HttpStatusCode.OK Then
                    If Not httpResponseMessage.Content Is Nothing Then
                        Dim responseContent = Await httpResponseMessage.Content.ReadAsStringAsync()
                        Result = Convert.ToString(JsonConvert.DeserializeObject(responseContent))
                    End If
                Else
                    MsgBox("error al recibir el status code" & vbLf & httpResponseMessage.StatusCode)
                End If

            End Using

            ' Returns "" on a non-OK status or missing content, and otherwise the normalized JSON
            ' text.
            Return Result

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw
        End Try

    End Function

End Class
