' Stand-in for the web services the program calls (Telegram's bot API, the course platform's Moodle scripts, the signature upload script, the SMS gateway, the hotel system's RoomStatus): answers each by its path with a reply built from the request (a page of load.php from the enrolments sent earlier), and keeps every request as a file.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.Json
Imports System.Text.Json.Nodes
Imports System.Text.Encodings.Web
Imports System.Web

Public Class HttpStandIn
    Private ReadOnly _listener As New HttpListener
    Private ReadOnly _carpeta As String
    Private _mensaje As Integer
    Private Shared ReadOnly Json As New JsonSerializerOptions With {.Encoder = JavaScriptEncoder.UnsafeRelaxedJsonEscaping}

    Public Sub New(puerto As Integer, carpeta As String)
        _carpeta = carpeta
        Directory.CreateDirectory(carpeta)
        _listener.Prefixes.Add($"http://127.0.0.1:{puerto}/")
        _listener.Prefixes.Add($"http://localhost:{puerto}/")
    End Sub

    Public Sub Start()
        _listener.Start()
        Task.Run(AddressOf Acepta)
    End Sub

    Public Sub [Stop]()
        _listener.Stop()
    End Sub

    Private Async Function Acepta() As Task
        Do While _listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Await _listener.GetContextAsync()
            Catch ex As Exception
                Return
            End Try
            Dim __ = Task.Run(Sub() Atiende(ctx))
        Loop
    End Function

    Private Sub Atiende(ctx As HttpListenerContext)
        Try
            Dim peticion = ctx.Request
            Dim cuerpo As String
            Using lector As New StreamReader(peticion.InputStream, If(peticion.ContentEncoding, Encoding.UTF8))
                cuerpo = lector.ReadToEnd()
            End Using
            Guarda(peticion, cuerpo)
            Dim tipo As String = "application/json"
            Dim estado = 200
            Dim respuesta = Responde(peticion, cuerpo, tipo, estado)
            Dim bytes = Encoding.UTF8.GetBytes(respuesta)
            ctx.Response.StatusCode = estado
            ctx.Response.ContentType = tipo & "; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Catch ex As Exception
            Console.WriteLine("HTTP: " & ex.Message)
            Try
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>The request line, its headers and its body, one file per request.</summary>
    Private Sub Guarda(peticion As HttpListenerRequest, cuerpo As String)
        Dim sb As New StringBuilder
        sb.Append(peticion.HttpMethod).Append(" "c).Append(peticion.RawUrl).Append(vbLf)
        For Each clave As String In peticion.Headers.AllKeys
            sb.Append(clave).Append(": ").Append(peticion.Headers(clave)).Append(vbLf)
        Next
        sb.Append(vbLf).Append(cuerpo)
        Dim nombre = peticion.Url.AbsolutePath.Trim("/"c).Replace("/"c, "_")
        If nombre.StartsWith("bot") Then nombre = "telegram_" & nombre.Substring(nombre.IndexOf("_"c) + 1)
        If nombre.Length > 60 Then nombre = nombre.Substring(0, 60)
        Dim ruta = Path.Combine(_carpeta, NombreUnico(String.Concat(nombre.Select(Function(c) If(Char.IsLetterOrDigit(c) OrElse c = "."c OrElse c = "_"c, c, "-"c))), ".txt"))
        File.WriteAllText(ruta, sb.ToString(), New UTF8Encoding(False))
        Console.WriteLine("HTTP: " & ruta)
    End Sub

    Private Function Responde(peticion As HttpListenerRequest, cuerpo As String, ByRef tipo As String, ByRef estado As Integer) As String
        Dim ruta = peticion.Url.AbsolutePath
        Dim datos = Campos(peticion.QueryString, peticion.ContentType, cuerpo)
        If ruta.StartsWith("/bot", StringComparison.OrdinalIgnoreCase) AndAlso ruta.IndexOf("/"c, 1) > 0 Then
            Return Telegram(ruta.Substring(ruta.IndexOf("/"c, 1) + 1), datos)
        End If
        Select Case ruta.ToLowerInvariant()
            Case "/moodle/consulta.php", "/moodle/enrol.php"
                Return Moodle(datos)
            Case "/moodle/load.php"
                Return Pagina(datos)
            Case "/trabajador/uploadfirmawhatsapp_empresa.php"
                tipo = "text/plain"
                Return "OK " & Valor(datos, "Estado")
            Case "/sendsms"
                Return New JsonObject From {{"status", "sent"}, {"phone", Valor(datos, "phone")}, {"message", Valor(datos, "message")}}.ToJsonString(Json)
            Case "/ows/rest/roomstatus"
                Return RoomStatus()
        End Select
        estado = 404
        tipo = "text/plain"
        Return "Not found"
    End Function

    ''' <summary>The query string and the body (JSON object, form fields or a multipart form's text parts) as one set of fields.</summary>
    Private Shared Function Campos(consulta As Specialized.NameValueCollection, tipoContenido As String, cuerpo As String) As Dictionary(Of String, JsonNode)
        Dim resultado As New Dictionary(Of String, JsonNode)(StringComparer.OrdinalIgnoreCase)
        For Each clave As String In consulta.AllKeys
            If clave IsNot Nothing Then resultado(clave.Trim()) = JsonValue.Create(If(consulta(clave), "").Trim())
        Next
        Dim tipo = If(tipoContenido, "").ToLowerInvariant()
        If cuerpo.TrimStart().StartsWith("{") Then
            Try
                For Each par In JsonNode.Parse(cuerpo).AsObject()
                    resultado(par.Key) = par.Value?.DeepClone()
                Next
            Catch ex As JsonException
            End Try
        ElseIf tipo.StartsWith("application/x-www-form-urlencoded") Then
            Dim form = HttpUtility.ParseQueryString(cuerpo)
            For Each clave As String In form.AllKeys
                If clave IsNot Nothing Then resultado(clave) = JsonValue.Create(form(clave))
            Next
        ElseIf tipo.StartsWith("multipart/form-data") Then
            For Each parte In cuerpo.Split({"Content-Disposition: form-data; name="}, StringSplitOptions.None).Skip(1)
                Dim nombre = parte.Substring(0, parte.IndexOfAny({";"c, vbCr(0), vbLf(0)})).Trim(""""c)
                Dim inicio = parte.IndexOf(vbCrLf & vbCrLf)
                Dim fin = parte.LastIndexOf(vbCrLf & "--")
                If inicio >= 0 AndAlso fin > inicio Then resultado(nombre) = JsonValue.Create(parte.Substring(inicio + 4, fin - inicio - 4))
            Next
        End If
        Return resultado
    End Function

    Private Shared Function Valor(campos As Dictionary(Of String, JsonNode), clave As String) As String
        Dim nodo As JsonNode = Nothing
        If Not campos.TryGetValue(clave, nodo) OrElse nodo Is Nothing Then Return ""
        If TypeOf nodo Is JsonValue Then Return nodo.ToString()
        Return nodo.ToJsonString()
    End Function

    ''' <summary>A field as a list: a JSON array (or Json.NET's {"$values": [...]}) gives its items, anything else one item.</summary>
    Private Shared Function Lista(campos As Dictionary(Of String, JsonNode), ParamArray claves As String()) As List(Of String)
        For Each clave In claves
            Dim nodo As JsonNode = Nothing
            If Not campos.TryGetValue(clave, nodo) OrElse nodo Is Nothing Then Continue For
            If TypeOf nodo Is JsonObject AndAlso nodo.AsObject().ContainsKey("$values") Then nodo = nodo("$values")
            If TypeOf nodo Is JsonArray Then Return nodo.AsArray().Select(Function(n) If(n Is Nothing, "", If(TypeOf n Is JsonValue, n.ToString(), n.ToJsonString()))).ToList()
            Return New List(Of String) From {Valor(campos, clave)}
        Next
        Return New List(Of String)
    End Function

    ''' <summary>Telegram's bot API: {"ok": true, "result": the message as sent}.</summary>
    Private Function Telegram(metodo As String, datos As Dictionary(Of String, JsonNode)) As String
        Dim n = Threading.Interlocked.Increment(_mensaje)
        Dim chat = Valor(datos, "chat_id")
        Dim mensaje As New JsonObject From {
            {"message_id", n},
            {"date", DateTimeOffset.UtcNow.ToUnixTimeSeconds()},
            {"chat", New JsonObject From {{"id", chat}}}
        }
        If datos.ContainsKey("text") Then mensaje("text") = Valor(datos, "text")
        If datos.ContainsKey("caption") Then mensaje("caption") = Valor(datos, "caption")
        If metodo.Equals("sendDocument", StringComparison.OrdinalIgnoreCase) Then mensaje("document") = New JsonObject From {{"file_id", "doc" & n}}
        Return New JsonObject From {{"ok", True}, {"result", mensaje}}.ToJsonString(Json)
    End Function

    ''' <summary>
    ''' The course platform's consulta.php and enrol.php: a JSON array with one record (the fields of
    ''' BuscarCurso and EnrolClass) for each worker sent (NIF or Usuario), each answered as done
    ''' (errorno 1) with today's date and nothing started (ESTADO and PORCENTAJE 0); PAGINAS counts
    ''' the pages of load.php for the courses sent.
    ''' </summary>
    Private Function Moodle(datos As Dictionary(Of String, JsonNode)) As String
        Dim nifs = Lista(datos, "NIF", "Usuario", "Nif", "DNI")
        Dim cursos = Lista(datos, "IDCurso", "IDCURSO", "Curso")
        Dim empresas = Lista(datos, "Empresa")
        Dim candidatos = Lista(datos, "Candidato")
        Dim pagina = Valor(datos, "Pagina")
        If nifs.Count = 0 Then nifs.Add("")
        Dim paginas = CuentaPaginas(Matriculados().Where(Function(i) cursos.Any(Function(c) c.Trim() = Campo(i, "IDCURSO"))).Count())
        Dim filas As New JsonArray
        For i = 0 To nifs.Count - 1
            filas.Add(Ficha(nifs(i).Trim(), Elemento(cursos, i), Elemento(empresas, i), Elemento(candidatos, i), DateTime.Now, paginas, If(pagina = "", "1", pagina)))
        Next
        Return filas.ToJsonString(Json)
    End Function

    Private Shared Function Ficha(nif As String, curso As String, empresa As String, candidato As String, fecha As Date, paginas As String, pagina As String) As JsonObject
        Dim dia = fecha.ToString("yyyy-MM-dd HH:mm:ss")
        Return New JsonObject From {
            {"errorno", "1"},
            {"error_mensaje", ""},
            {"ESTADO", "0"},
            {"NIF", nif},
            {"IDCURSO", curso},
            {"FECHA", dia},
            {"PORCENTAJE", "0"},
            {"PAGINAS", paginas},
            {"EMPRESA", empresa},
            {"CANDIDATO", candidato},
            {"FECHAENVIO", dia},
            {"PAGINA", pagina}
        }
    End Function

    Private Const PorPagina = 50

    Private Shared Function CuentaPaginas(inscritos As Integer) As String
        Return Math.Max(1, (inscritos + PorPagina - 1) \ PorPagina).ToString()
    End Function

    Private Shared Function Campo(registro As JsonObject, clave As String) As String
        Return registro(clave).ToString()
    End Function

    ''' <summary>
    ''' The course platform's load.php, a page of enrolled workers: a first record with the number of
    ''' pages (PAGINAS) and the page (PAGINA), which the program passes over, then PorPagina records
    ''' of the workers enrolled in the courses sent (IDCurso, several apart by commas) of the company
    ''' sent (Empresa), or in any course when a worker (NIF) is sent instead.
    ''' </summary>
    Private Function Pagina(datos As Dictionary(Of String, JsonNode)) As String
        Dim cursos = Valor(datos, "IDCurso").Split(","c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToList()
        Dim empresa = Valor(datos, "Empresa").Trim()
        Dim nif = Valor(datos, "NIF").Trim()
        Dim inscritos = Matriculados().Where(Function(i) (cursos.Count = 0 OrElse cursos.Contains(Campo(i, "IDCURSO"))) AndAlso
                                              (empresa = "" OrElse Campo(i, "EMPRESA") = empresa) AndAlso (nif = "" OrElse Campo(i, "NIF") = nif)).ToList()
        Dim numero = Math.Max(1, CInt(Val(Valor(datos, "Pagina"))))
        Dim paginas = CuentaPaginas(inscritos.Count)
        Dim filas As New JsonArray From {New JsonObject From {{"errorno", "1"}, {"error_mensaje", ""}, {"PAGINAS", paginas}, {"PAGINA", numero.ToString()}}}
        For Each registro In inscritos.Skip((numero - 1) * PorPagina).Take(PorPagina)
            registro("PAGINAS") = paginas
            registro("PAGINA") = numero.ToString()
            filas.Add(registro)
        Next
        Return filas.ToJsonString(Json)
    End Function

    ''' <summary>
    ''' The workers enrolled on the platform, from the enrol.php calls kept in the request files, in
    ''' the order they came: each enrols its worker (Usuario) in its course (Curso) on that day, or
    ''' with Tipo D drops him from it.
    ''' </summary>
    Private Function Matriculados() As List(Of JsonObject)
        Dim lista As New List(Of JsonObject)
        For Each fichero In Directory.GetFiles(_carpeta, "*-Moodle_enrol.php.txt").OrderBy(Function(f) f)
            Dim texto = File.ReadAllText(fichero)
            Dim fin = texto.IndexOf(vbLf & vbLf)
            Dim lineas = texto.Substring(0, fin).Split(vbLf(0))
            Dim url = lineas(0).Substring(lineas(0).IndexOf(" "c) + 1)
            Dim tipo = lineas.FirstOrDefault(Function(l) l.StartsWith("Content-Type: ", StringComparison.OrdinalIgnoreCase))?.Substring(14)
            Dim datos = Campos(HttpUtility.ParseQueryString(If(url.Contains("?"c), url.Substring(url.IndexOf("?"c)), "")), tipo, texto.Substring(fin + 2))
            Dim nif = Valor(datos, "Usuario").Trim()
            Dim curso = Valor(datos, "Curso").Trim()
            lista.RemoveAll(Function(i) Campo(i, "NIF") = nif AndAlso Campo(i, "IDCURSO") = curso)
            If Valor(datos, "Tipo").Trim() <> "D" Then lista.Add(Ficha(nif, curso, Valor(datos, "Empresa").Trim(), Valor(datos, "Candidato").Trim(), File.GetLastWriteTime(fichero), "1", "1"))
        Next
        Return lista
    End Function

    Private Shared Function Elemento(lista As List(Of String), i As Integer) As String
        If lista.Count = 0 Then Return ""
        Return lista(Math.Min(i, lista.Count - 1)).Trim()
    End Function

    ''' <summary>The hotel system's room list: the rooms written in rooms.txt beside the request files ("101;Limpia" a line), else none.</summary>
    Private Function RoomStatus() As String
        Dim habitaciones As New JsonArray
        Dim fichero = Path.Combine(Path.GetDirectoryName(_carpeta), "rooms.txt")
        If File.Exists(fichero) Then
            For Each linea In File.ReadAllLines(fichero).Where(Function(l) l.Contains(";"c))
                Dim partes = linea.Split(";"c)
                habitaciones.Add(New JsonObject From {{"RoomNumber", partes(0).Trim()}, {"Status", partes(1).Trim()}})
            Next
        End If
        Return New JsonObject From {{"RoomStatuses", habitaciones}}.ToJsonString(Json)
    End Function

End Class
