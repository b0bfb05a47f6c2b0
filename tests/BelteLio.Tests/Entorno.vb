Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' What every test runs behind: the SQL Server stand-in of stubs/SqlServer on a free loopback port
''' with an empty data folder and the schema of src/Database, the ServidorSQL setting pointed at it,
''' the ServidorFicheros setting at a temporary folder, and a user (empresa 1, centro 1) signed in
''' through the program's own Acceso form.
''' </summary>
Public Module Entorno
    Private servidor As Process
    Public Puerto As Integer
    ''' <summary>The file server's share \\ServidorFicheros\datos\... of the jobs (Mono maps it under MONO_IOMAP).</summary>
    Public Compartida As String
    Public ReadOnly Raiz As String = BuscarRaiz()

    Private Function BuscarRaiz() As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(d.FullName, "src", "BelteLio.vbproj"))
            d = d.Parent
        Loop
        Return d.FullName
    End Function

    ''' <summary>Starts the stand-in once and signs in as an administrator (level 10) before each test.</summary>
    Public Sub Preparar()
        ' Each test starts with no screen of an earlier one open: VerFormAbierto finds open screens by name.
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        If servidor IsNot Nothing Then
            ' And signed in afresh: screens keep the company and centre chosen on them in the session's values.
            Entrar("admin", "clave")
            Exit Sub
        End If
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Puerto = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim datos = Path.Combine(Path.GetTempPath(), "beltelio-tests-" & Puerto)
        If Directory.Exists(datos) Then Directory.Delete(datos, True)
        Dim dll = Path.Combine(Raiz, "stubs", "SqlServer", "bin", "Release", "net10.0", "SqlServer.dll")
        servidor = Process.Start(New ProcessStartInfo("dotnet", $"""{dll}"" --port {Puerto} --data ""{datos}"" --schema ""{Path.Combine(Raiz, "src", "Database")}"" --until-stdin-closes 1") With {.UseShellExecute = False, .RedirectStandardInput = True})
        For i = 1 To 300
            Try
                Using c As New TcpClient("127.0.0.1", Puerto)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        BelteLio.My.MySettings.Default.ServidorSQL = "127.0.0.1," & Puerto
        Compartida = Path.Combine(Path.GetTempPath(), "beltelio-share-" & Puerto)
        BelteLio.My.MySettings.Default.ServidorFicheros = Compartida.TrimStart("/"c)
        Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, empresa, centro) VALUES (1, 'admin', 'clave', '10', 'INFORMATICA', 'S', 'S', '1', 1, 1)")
        Entrar("admin", "clave")
    End Sub

    ''' <summary>Signs in through the program's Acceso form.</summary>
    Public Sub Entrar(usuario As String, clave As String)
        Using f As New BelteLio.Acceso
            f.Show()
            f.TextBoxUsuario.Text = usuario
            f.TextBoxPass.Text = clave
            f.ButtonEntrar.PerformClick()
        End Using
    End Sub

    ''' <summary>Signs in as a user whose EMPLEADO row has no company and centre, so the session has none.</summary>
    Public Sub EntrarSinEmpresa()
        Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM EMPLEADO WHERE Id = 990) INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO) VALUES (990, 'sinempresa', 'clave', '10', 'INFORMATICA', 'S', 'S', '1')")
        Entrar("sinempresa", "clave")
    End Sub

    Public Function Conexion(catalogo As String) As String
        Return $"Data Source=127.0.0.1,{Puerto};User ID=sa;password=x;initial catalog={catalogo}"
    End Function

    ''' <summary>Runs SQL on the stand-in (parameters as name, value pairs) and returns the first result set.</summary>
    Public Function Ejecutar(catalogo As String, sql As String, ParamArray parametros() As Object) As DataTable
        Using cn As New SqlConnection(Conexion(catalogo))
            Dim cmd As New SqlCommand(sql, cn)
            For i = 0 To parametros.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(parametros(i)), parametros(i + 1))
            Next
            Dim dt As New DataTable
            Call New SqlDataAdapter(cmd).Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>Answers the print dialog as soon as it shows: by default as its print button does.</summary>
    Public Function CerrarDialogos(Optional respuesta As DialogResult = DialogResult.OK) As Timer
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                       d.DialogResult = respuesta
                                   Next
                               End Sub
        reloj.Start()
        Return reloj
    End Function
End Module

''' <summary>
''' Answers the message boxes a job shows (the program's MsgBox) and keeps their texts, so a test
''' runs without a person. Respuesta is the button pressed; without it the box is closed.
''' </summary>
Public Class Mensajes
    Implements IDisposable
    Public ReadOnly Textos As New List(Of String)
    Public Respuesta As DialogResult = DialogResult.None
    Private WithEvents reloj As New Timer With {.Interval = 50}

    Public Sub New()
        reloj.Start()
    End Sub

    Private Sub Mirar(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name <> "MessageBoxForm" Then Continue For
            Dim texto = f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(f))).
                Where(Function(s) s <> "" AndAlso s <> f.Text).FirstOrDefault()
            Textos.Add(If(texto, f.Text))
            ' Mono's message box buttons set the form's DialogResult in their Click handlers.
            If Respuesta <> DialogResult.None Then f.DialogResult = Respuesta Else f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
    End Sub
End Class

''' <summary>
''' The printer Mono lacks here: runs the document's pages on bitmaps, as a printer's driver does,
''' counts them and ends the job. Set it as the PrintController of the job's PrintDocument.
''' </summary>
Public Class Impresora
    Inherits Drawing.Printing.PrintController
    Public Paginas As Integer

    Public Overrides Sub OnStartPrint(document As Drawing.Printing.PrintDocument, e As Drawing.Printing.PrintEventArgs)
        Dim hoja = New Drawing.Rectangle(0, 0, 1169, 827)
        Dim args As Drawing.Printing.PrintPageEventArgs
        Do
            Using imagen As New Drawing.Bitmap(hoja.Width, hoja.Height), g = Drawing.Graphics.FromImage(imagen)
                args = New Drawing.Printing.PrintPageEventArgs(g, hoja, hoja, New Drawing.Printing.PageSettings)
                GetType(Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(document, {args})
            End Using
            Paginas += 1
        Loop While args.HasMorePages
        ' The handlers leave their fonts to the finalizer. libgdiplus frees font families unsafely when
        ' fonts are finalized while the UI thread draws, so they are finalized here, with this thread waiting.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        e.Cancel = True
    End Sub
End Class
