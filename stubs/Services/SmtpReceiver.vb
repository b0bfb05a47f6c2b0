' Stand-in for the company's mail servers: an SMTP receiver (with STARTTLS and any login accepted) that keeps each message as an .eml file.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Public Class SmtpReceiver
    Private ReadOnly _listener As TcpListener
    Private ReadOnly _carpeta As String
    Private ReadOnly _certificado As X509Certificate2
    Private _parado As Boolean

    ''' <summary>
    ''' The certificate for STARTTLS (localhost) is made on the first start on this machine and kept
    ''' in the user's data folder (~/.local/share/BelteLio.Services/smtp-cert.pfx and .pem), whatever
    ''' the data folder of the run, and each start puts it in the user's Mono trust store
    ''' (cert-sync --user), so that the program's SmtpClient with EnableSsl accepts it.
    ''' </summary>
    Public Sub New(puerto As Integer, carpeta As String)
        _listener = New TcpListener(IPAddress.Loopback, puerto)
        _carpeta = carpeta
        Directory.CreateDirectory(carpeta)
        Dim ruta = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData, Environment.SpecialFolderOption.Create), "BelteLio.Services")
        Directory.CreateDirectory(ruta)
        _certificado = Certificado(Path.Combine(ruta, "smtp-cert"))
        Try
            Process.Start("cert-sync", {"--quiet", "--user", Path.Combine(ruta, "smtp-cert.pem")}).WaitForExit()
        Catch ex As ComponentModel.Win32Exception
            Console.WriteLine("SMTP: no cert-sync, so Mono does not trust " & Path.Combine(ruta, "smtp-cert.pem"))
        End Try
    End Sub

    Private Shared Function Certificado(ruta As String) As X509Certificate2
        If Not File.Exists(ruta & ".pfx") Then
            Using clave = RSA.Create(2048)
                Dim peticion As New CertificateRequest("CN=localhost", clave, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
                Dim nombres As New SubjectAlternativeNameBuilder()
                nombres.AddDnsName("localhost")
                peticion.CertificateExtensions.Add(nombres.Build())
                Using nuevo = peticion.CreateSelfSigned(DateTimeOffset.Now.AddDays(-1), DateTimeOffset.Now.AddYears(20))
                    Guarda(ruta & ".pfx", nuevo.Export(X509ContentType.Pfx))
                End Using
            End Using
        End If
        Dim hecho = X509CertificateLoader.LoadPkcs12FromFile(ruta & ".pfx", Nothing)
        If Not File.Exists(ruta & ".pem") Then Guarda(ruta & ".pem", Encoding.ASCII.GetBytes(hecho.ExportCertificatePem() & vbLf))
        Return hecho
    End Function

    ''' <summary>Writes the file under another name and renames it, so that a stand-in started at the same time reads all of it or none; the first rename wins.</summary>
    Private Shared Sub Guarda(ruta As String, bytes As Byte())
        Dim temporal = ruta & "." & Environment.ProcessId
        File.WriteAllBytes(temporal, bytes)
        Try
            File.Move(temporal, ruta)
        Catch ex As IOException
            File.Delete(temporal)
        End Try
    End Sub

    Public Sub Start()
        _listener.Start()
        Task.Run(AddressOf Acepta)
    End Sub

    Public Sub [Stop]()
        _parado = True
        _listener.Stop()
    End Sub

    Private Async Function Acepta() As Task
        Do Until _parado
            Dim cliente As TcpClient
            Try
                cliente = Await _listener.AcceptTcpClientAsync()
            Catch ex As Exception
                If _parado Then Return
                Continue Do
            End Try
            Dim __ = Task.Run(Sub() Atiende(cliente))
        Loop
    End Function

    Private Sub Atiende(cliente As TcpClient)
        Using cliente
            Try
                Sesion(cliente.GetStream())
            Catch ex As Exception
                Console.WriteLine("SMTP: " & ex.Message & If(ex.InnerException Is Nothing, "", " (" & ex.InnerException.Message & ")"))
            End Try
        End Using
    End Sub

    Private Sub Sesion(red As Stream)
        Dim flujo As Stream = red
        Dim lector As New StreamReader(flujo, New UTF8Encoding(False), False, 1)
        Dim escritor As New StreamWriter(flujo, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
        Dim desde As String = ""
        Dim para As New List(Of String)
        escritor.WriteLine("220 localhost BelteLio SMTP stand-in")
        Do
            Dim linea = lector.ReadLine()
            If linea Is Nothing Then Return
            Dim orden = linea.Split(" "c)(0).ToUpperInvariant()
            Select Case orden
                Case "EHLO"
                    escritor.WriteLine("250-localhost")
                    escritor.WriteLine("250-8BITMIME")
                    If Not TypeOf flujo Is SslStream Then escritor.WriteLine("250-STARTTLS")
                    escritor.WriteLine("250-AUTH LOGIN PLAIN")
                    escritor.WriteLine("250 OK")
                Case "HELO"
                    escritor.WriteLine("250 localhost")
                ' Nothing learned before the handshake is reset: desde, para and any earlier AUTH
                ' stay in force, and no new EHLO is needed. RFC 3207 has the server discard what
                ' it learned from the client before STARTTLS.
                Case "STARTTLS"
                    escritor.WriteLine("220 Ready to start TLS")
                    Dim ssl As New SslStream(red, False)
                    ssl.AuthenticateAsServer(_certificado, False, Authentication.SslProtocols.Tls Or Authentication.SslProtocols.Tls11 Or Authentication.SslProtocols.Tls12 Or Authentication.SslProtocols.Tls13, False)
                    flujo = ssl
                    lector = New StreamReader(flujo, New UTF8Encoding(False), False, 1)
                    escritor = New StreamWriter(flujo, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                Case "AUTH"
                    Dim partes = linea.Split(" "c)
                    If partes(1).ToUpperInvariant() = "LOGIN" Then
                        If partes.Length < 3 Then
                            escritor.WriteLine("334 VXNlcm5hbWU6")
                            lector.ReadLine()
                        End If
                        escritor.WriteLine("334 UGFzc3dvcmQ6")
                        lector.ReadLine()
                    ElseIf partes.Length < 3 Then
                        escritor.WriteLine("334 ")
                        lector.ReadLine()
                    End If
                    escritor.WriteLine("235 Authentication successful")
                Case "MAIL"
                    desde = linea.Substring(linea.IndexOf(":"c) + 1).Trim()
                    para.Clear()
                    escritor.WriteLine("250 OK")
                Case "RCPT"
                    para.Add(linea.Substring(linea.IndexOf(":"c) + 1).Trim())
                    escritor.WriteLine("250 OK")
                ' DATA is taken without a prior MAIL or RCPT and stores the message with whatever
                ' envelope is left. The envelope is not cleared afterwards, so a second DATA
                ' reuses it. An RFC 5321 server answers 503 to a bad sequence and clears its state
                ' after each message.
                Case "DATA"
                    escritor.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim mensaje As New StringBuilder
                    mensaje.Append("X-Envelope-From: ").Append(desde).Append(vbCrLf)
                    mensaje.Append("X-Envelope-To: ").Append(String.Join(", ", para)).Append(vbCrLf)
                    If TypeOf flujo Is SslStream Then mensaje.Append("X-Tls: STARTTLS").Append(vbCrLf)
                    Do
                        Dim l = lector.ReadLine()
                        If l Is Nothing OrElse l = "." Then Exit Do
                        If l.StartsWith("..") Then l = l.Substring(1)
                        mensaje.Append(l).Append(vbCrLf)
                    Loop
                    Dim ruta = Path.Combine(_carpeta, NombreUnico("mail", ".eml"))
                    File.WriteAllText(ruta, mensaje.ToString(), New UTF8Encoding(False))
                    Console.WriteLine("SMTP: " & ruta)
                    escritor.WriteLine("250 OK queued")
                Case "RSET"
                    desde = ""
                    para.Clear()
                    escritor.WriteLine("250 OK")
                Case "NOOP"
                    escritor.WriteLine("250 OK")
                Case "QUIT"
                    escritor.WriteLine("221 Bye")
                    Return
                Case Else
                    escritor.WriteLine("502 Command not implemented")
            End Select
        Loop
    End Sub

End Class
