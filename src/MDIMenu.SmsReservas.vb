' Sends SMS reminders for pending restaurant reservations on a timer and marks each one as sent.
' On each Timer6 tick, MandaSMS loads the matching reservations into a DataTable and closes that
' connection before sending anything. For each row it builds a short text and posts it
' form-encoded, with Basic authentication, to an HTTP endpoint built from DatosSMS. Only a success
' status sets that reservation's sent flag, so later ticks skip it. Failures show a five-second
' tooltip and leave the flag at 0, so the row is picked up again while it still matches the
' filter.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Net.Http.Headers
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

#Region "Locales a este formulario"

#Region "Mandar SMS Reservas restaurante"

    ''' <summary>
    ''' The tick only starts a pass. MandaSMS carries on with its awaited sends after this handler
    ''' has returned.
    ''' </summary>
    Private Async Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        MandaSMS()
    End Sub
    Private Async Sub MandaSMS()
        Dim connection As SqlConnection = New SqlConnection(CadenaConexionSMS)
        Dim dt As DataTable = New DataTable()
        Try
            connection.Open()
            ' Selects rows that are unsent, belong to employee 31, have no state and are dated
            ' from now onward.
            Dim query As String = "SELECT * FROM [BELTELIOHOTEL].[dbo].[RESERVASREST] WHERE RESENVIADOSMS = 0 and RESREMPLEADO = 31  and RESRTESTADO is null and RESRFECHARES >= GETDATE()"

            Dim command As SqlCommand = New SqlCommand(query, connection)

            Dim data As SqlDataAdapter = New SqlDataAdapter(command)
            data.Fill(dt)
        Catch ex As Exception
            ' If the query fails, the tooltip appears and Return ends the pass, so nothing is sent
            ' on this tick.
            Dim tipError As ToolTip
            tipError = New ToolTip()
            tipError.Show("Error: " & ex.Message, Me, 5000)
            Return
        Finally
            ' Runs on both paths. The loaded rows stay in dt after the connection closes.
            connection.Close()
        End Try


        Dim FECHARESERVA As String = ""
        Dim COMENSALES As String = ""
        Dim HORARES As String = ""
        Dim nombrecompleto As String = ""
        Dim telefono As String = ""
        Dim IDRESERVA As String = ""

        ' An empty result skips the loop entirely.
        If dt.Rows.Count <> 0 Then

            For i As Integer = 0 To dt.Rows.Count - 1 Step 1

                FECHARESERVA = Convert.ToString(dt.Rows(i).Item("RESRFECHARES"))
                COMENSALES = Convert.ToString(dt.Rows(i).Item("RESRPAX"))
                HORARES = Convert.ToString(dt.Rows(i).Item("RESRHORA"))
                nombrecompleto = Convert.ToString(dt.Rows(i).Item("RESRNOMBRECOMPLETO"))
                telefono = Convert.ToString(dt.Rows(i).Item("RESRTELEFONO"))
                IDRESERVA = Convert.ToString(dt.Rows(i).Item("RESRID"))
                ' Each row gets its own client, which is disposed after that row's send attempt
                ' whatever its outcome.
                Dim client As New HttpClient()

                ' Define la URL base de la API sin los parámetros

                Dim apiUrl As String = "http://" & DatosSMS & "/sendSMS"

                ' Define las credenciales de autenticación
                Dim username As String = My.Settings.UsuarioSMS
                Dim password As String = My.Settings.ClaveSMS

                ' Convierte las credenciales a formato Base64
                Dim authHeader As String = Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(username & ":" & password))

                ' Agrega el encabezado de autenticación
                client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Basic", authHeader)
                ' Prepends the +34 calling code to the trimmed number, so a stored value with
                ' surrounding spaces becomes "+34" followed by its digits.
                Dim telefonoSMS As String = "+34" & telefono.Trim

                ' Mid is 1-based and returns at most the given length, so shorter values pass
                ' whole. For example, "21:30:00" gives HoraSMS "21:30".
                Dim Nombre As String = Mid(nombrecompleto, 1, 20)
                Dim FechaSMS As String = Mid(FECHARESERVA, 1, 10)
                Dim HoraSMS As String = Mid(HORARES, 1, 5)
                ' The message lines are separated by vbLf. The empty string adds nothing.
                Dim contenido As String = "Nº " + IDRESERVA + vbLf + "Reserva: " + Nombre + vbLf + "Fecha: " + FechaSMS + vbLf + "Hora: " + HoraSMS + vbLf + "PAX: " + COMENSALES + vbLf + "" +
    "Modificar al: 600000000" & vbLf + "Reserva anulada con 15 minutos de retraso"

                ' Define los parámetros que se enviarán en el POST
                Dim parameters As New Dictionary(Of String, String) From {
                    {"phone", telefonoSMS},
                    {"message", contenido}
                }

                ' Crea el contenido de la solicitud HTTP con los parámetros en el cuerpo
                Dim content As New FormUrlEncodedContent(parameters)


                ' Send errors are caught per row, so the loop continues with the next reservation.
                Try
                    ' Realiza la solicitud POST a la API
                    Dim response As HttpResponseMessage = Await client.PostAsync(apiUrl, content)


                    ' Lee el contenido de la respuesta
                    Dim responseContent As String = Await response.Content.ReadAsStringAsync()

                    ' Verifica el estado de la respuesta para determinar el resultado del envío
                    If response.IsSuccessStatusCode Then

                        ' Uses a separate connection for the flag update. Fill executes the
                        ' UPDATE, which returns no rows.
                        Using connectionsms As New SqlConnection(CadenaConexionSMS)
                        connectionsms.Open()
                        Dim querysms As String = "update [BELTELIOHOTEL].[dbo].[RESERVASREST] set RESENVIADOSMS = 1 WHERE RESRID = @RESRID"
                        Dim commandsms As New SqlCommand(querysms, connectionsms)
                        commandsms.Parameters.AddWithValue("@RESRID", IDRESERVA)

                        Dim datasms As New SqlDataAdapter(commandsms)
                        Dim dtsms As New DataTable()
                        datasms.Fill(dtsms)
                        End Using

                    Else
                        ' On a non-success status, the response body is shown and the flag stays
                        ' 0.
                        Dim tipError As ToolTip
                        tipError = New ToolTip()
                        tipError.Show("Error al enviar SMS: " & responseContent, Me, 5000)
                    End If

                Catch ex As Exception
                    Dim tipError As ToolTip
                    tipError = New ToolTip()
                    tipError.Show("Error: " & ex.Message, Me, 5000)
                End Try
                client.Dispose()
            Next
        End If

    End Sub


#End Region

#Region "Propiedades y Métodos Privados del formulario"

    ''' <summary>
    ''' Holds a right and left margin pair as Single values.
    ''' </summary>
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

#End Region

#End Region


End Class
