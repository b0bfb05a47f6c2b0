' Sends the current business date as JSON to the room status endpoint under the base URL in
' My.Settings.OperaUrl, using Basic authentication. It then prints each returned room number and
' status to the console. The response body is deserialized into RoomStatusResponse, whose
' RoomStatuses list drives the output loop. Failures are printed as the HTTP status code or the
' exception message.
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json

Module ConexionOpera

    ''' <summary>
    ''' Async Sub cannot be awaited, so callers get no completion signal; HttpClient timeouts arrive
    ''' as TaskCanceledException.
    ''' </summary>
    Async Sub GetRoomStatus()
        Try
        Using client As New HttpClient()
        Dim url As String = My.Settings.OperaUrl & "/ows/rest/RoomStatus"
        ' Reemplaza con tu URL de Oracle OPERA Cloud
        Dim authValue As String = Convert.ToBase64String(Encoding.UTF8.GetBytes("tu_usuario:tu_contraseña"))
        ' Reemplaza con tus credenciales
        client.DefaultRequestHeaders.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Basic", authValue)

        ' Define la solicitud
        Dim request = New With {.BusinessDate = DateTime.Now.ToString("yyyy-MM-dd")}
        ' Ejemplo con la fecha actual
        Dim json As String = JsonConvert.SerializeObject(request)
        Using content As New StringContent(json, Encoding.UTF8, "application/json")

        ' Realiza la solicitud
        Using response As HttpResponseMessage = Await client.PostAsync(url, content)

        ' A non-success status is only printed, not thrown, and the body is read only for 2xx
        ' responses.
        If response.IsSuccessStatusCode Then
            Dim responseBody As String = Await response.Content.ReadAsStringAsync()
            Dim roomStatusResponse As RoomStatusResponse = JsonConvert.DeserializeObject(Of RoomStatusResponse)(responseBody)

            ' Procesa los datos
            For Each status As RoomStatus In roomStatusResponse.RoomStatuses
                Console.WriteLine($"Habitación: {status.RoomNumber}, Estado: {status.Status}")
            Next
        Else
            Console.WriteLine($"Error: {response.StatusCode}")
        End If
        End Using
        End Using
        End Using
        Catch ex As HttpRequestException
            Console.WriteLine($"Error: {ex.Message}")
        Catch ex As System.Threading.Tasks.TaskCanceledException
            Console.WriteLine($"Error: {ex.Message}")
        End Try
    End Sub

End Module
