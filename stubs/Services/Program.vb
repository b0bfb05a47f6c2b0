' Stand-in for the outside servers (mail server, Telegram, the company's web APIs, the hotel system): an SMTP receiver and an HTTP server on loopback that keep what they are sent as files.
Imports System.IO
Imports System.Threading

Module Program

    ''' <summary>
    ''' BelteLio.Services [--data DIR] [--smtp-port N] [--http-port N]
    ''' Mail lands in DIR/mail as .eml files, HTTP calls in DIR/http; defaults: ./services-data, 2525, 8080.
    ''' </summary>
    Function Main(args As String()) As Integer
        Dim carpeta = Path.GetFullPath("services-data")
        Dim puertoSmtp = 2525
        Dim puertoHttp = 8080
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--data" : carpeta = Path.GetFullPath(args(i + 1))
                Case "--smtp-port" : puertoSmtp = CInt(args(i + 1))
                Case "--http-port" : puertoHttp = CInt(args(i + 1))
            End Select
        Next
        Directory.CreateDirectory(carpeta)
        Dim smtp As New SmtpReceiver(puertoSmtp, Path.Combine(carpeta, "mail"))
        Dim http As New HttpStandIn(puertoHttp, Path.Combine(carpeta, "http"))
        smtp.Start()
        http.Start()
        Console.WriteLine($"SMTP on 127.0.0.1:{puertoSmtp}, HTTP on 127.0.0.1:{puertoHttp}, files in {carpeta}")
        Dim fin As New ManualResetEvent(False)
        AddHandler Console.CancelKeyPress, Sub(s, e)
                                                e.Cancel = True
                                                fin.Set()
                                            End Sub
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) fin.Set()
        fin.WaitOne()
        http.Stop()
        smtp.Stop()
        Return 0
    End Function

    ''' <summary>A file name that sorts by arrival: date, time and a running number.</summary>
    Private _contador As Integer
    Function NombreUnico(prefijo As String, extension As String) As String
        Dim n = Interlocked.Increment(_contador)
        Return $"{DateTime.Now:yyyyMMdd-HHmmss-fff}-{n:D4}-{prefijo}{extension}"
    End Function

End Module
