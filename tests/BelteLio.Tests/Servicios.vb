Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The mail and web stand-in of stubs/Services on free loopback ports, started as run.sh starts it
''' with an empty data folder; the web services, the hotel system and the SMTP port of My.Settings
''' point at it while a test class runs. The mail servers stay App.config's localhost, the name
''' of the STARTTLS certificate that the stand-in puts in Mono's trust store.
''' </summary>
Public Class Servicios
    Implements IDisposable
    Private ReadOnly proceso As Process
    Public ReadOnly Carpeta As String
    Public ReadOnly PuertoHttp As Integer
    Private ReadOnly antes As New Dictionary(Of String, Object)
    Private Shared ReadOnly Ajustes As String() = {"ApiTrainingPortal", "ApiCompany", "ApiEmpresa", "ApiTraining", "ServidorWeb", "OperaUrl", "SmtpPort"}

    Public Sub New()
        Dim smtp = PuertoLibre()
        PuertoHttp = PuertoLibre()
        Carpeta = Path.Combine(Path.GetTempPath(), "beltelio-services-" & PuertoHttp)
        If Directory.Exists(Carpeta) Then Directory.Delete(Carpeta, True)
        Dim dll = Path.Combine(Entorno.Raiz, "stubs", "Services", "bin", "Release", "net10.0", "BelteLio.Services.dll")
        Dim inicio As New ProcessStartInfo("dotnet", $"""{dll}"" --data ""{Carpeta}"" --smtp-port {smtp} --http-port {PuertoHttp}") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' As run.sh starts it: the TLS versions and ciphers Mono's mail client offers.
        inicio.EnvironmentVariables("OPENSSL_CONF") = Path.Combine(Entorno.Raiz, "stubs", "Services", "openssl-tls1.cnf")
        ' Ready when it says so: a connection made while .NET's HttpListener is still starting can crash it.
        Dim listo As New Threading.ManualResetEventSlim
        proceso = New Process With {.StartInfo = inicio}
        AddHandler proceso.OutputDataReceived, Sub(o, ev) If ev.Data IsNot Nothing AndAlso ev.Data.StartsWith("SMTP on") Then listo.Set()
        proceso.Start()
        proceso.BeginOutputReadLine()
        listo.Wait(30000)
        Dim valores = BelteLio.My.MySettings.Default
        For Each a In Ajustes
            antes(a) = valores(a)
            valores(a) = If(a = "SmtpPort", CObj(smtp), "http://127.0.0.1:" & PuertoHttp)
        Next
    End Sub

    Private Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        PuertoLibre = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>The texts of the calls received at a path (e.g. "Moodle_enrol.php", "sendSMS"), or of the mails ("mail").</summary>
    Public Function Recibidos(nombre As String) As String()
        Dim dir = Path.Combine(Carpeta, If(nombre = "mail", "mail", "http"))
        If Not Directory.Exists(dir) Then Return {}
        Return Directory.GetFiles(dir, "*" & nombre & "*").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each a In antes
            BelteLio.My.MySettings.Default(a.Key) = a.Value
        Next
        proceso.Kill()
        proceso.WaitForExit(5000)
    End Sub
End Class
