' When the form loads, it reads from SQL Server the course enrolments that have no certificate
' sent yet and binds them to DataGridViewTZDoc. It then posts every row's NIF and course id to a
' web endpoint through Buscarcurso2BZ. It parses the JSON reply into BuscarCurso records and
' writes a coloured status, and for finished courses the date, into each grid row whose NIF and
' course id both match. Buscarcurso2BZ adds the settings token to the payload and returns the
' reply as JSON text, or an empty string on a non-OK status.
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Newtonsoft.Json

Public Class TrazasDocumento
    ''' <summary>
    ''' Built when the form is constructed. SqlDataAdapter.Fill opens and closes it on its own when
    ''' it is closed.
    ''' </summary>
    Private ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Holds the date of the course record being compared; it is overwritten on every inner
    ''' iteration of the matching loop.
    ''' </summary>
    Private FechaCurso As String
    Private Async Sub TrazasDocumento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim contador As Integer = 0
        Dim NifMoodle As String = ""
        Dim Busqueda As String = ""
        Busqueda = " and CFIDCURSO in (35)"
        Dim Consultas As String
        ' Estado and CFFECHAENVIO come back as placeholder columns so the grid has cells that the
        ' matching loop below can fill. Rows whose ESTADO is NULL are kept by the explicit IS NULL
        ' branch.
        Consultas = "SELECT distinct EMPRESA,CENTRO,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,'' as CFFECHAENVIO,
        trnif,cfidcurso,'Sin información' as Estado,CFPRESENCIAL,CFENVIADOCERTIFICADO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		inner join RESTAURACION on EMPRESA  = trempresa and IDTRABAJADOR = trtrabajador
        where  (TIPOCONTRATO IN ('diario de contrato')) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        and CFENVIADOCERTIFICADO = 0 
        --AND CFFECHAENVIO >= '1/11/2024' and CFIDCURSO in (35)
        --AND IDTRABAJADOR = 28037
		--and CFIDCURSO in (34)
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa)
		group by EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,trnif,cfidcurso,CFPRESENCIAL,CENTRO,CFENVIADOCERTIFICADO
        order by TRABAJADOR"

        Dim consultasherco As New SqlCommand(Consultas, ConexionPrivavia)
        Dim adaptador1 As New SqlDataAdapter(consultasherco)
        Dim tablesherco1 As New DataTable

        ' A failed query shows the message and stops before any web call is made.
        Try
            adaptador1.Fill(tablesherco1)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        contador = tablesherco1.Rows.Count
        DataGridViewTZDoc.DataSource = tablesherco1
        Dim datospasars1 As Object = New Collections.ArrayList
        Dim nifassigns As New List(Of String)
        Dim cfidcurstasig As New List(Of String)
        ' Builds two parallel lists where index i pairs the NIF with the course id of table row i.
        ' They are serialized as the arrays "NIF" and "IDCurso".
        For filall = 0 To tablesherco1.Rows.Count - 1
            nifassigns.Add(Convert.ToString(tablesherco1.Rows(filall).Item("TRNIF")))
            cfidcurstasig.Add(Convert.ToString(tablesherco1.Rows(filall).Item("CFIDCURSO")))
        Next
        Dim argumentos As New Dictionary(Of String, Object)()
        argumentos.Add("NIF", nifassigns)
        argumentos.Add("IDCurso", cfidcurstasig)
        Cursor = Cursors.WaitCursor
        Dim respuesta As String = Await Buscarcurso2BZ(argumentos)
        Cursor = Cursors.Default

        ' A non-OK reply yields an empty string. Deserializing that gives Nothing, which ends the
        ' method here with the placeholders left in place.
        Dim cursos As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(respuesta)
        If cursos Is Nothing Then Exit Sub
        Dim ultimaFila As Integer = DataGridViewTZDoc.Rows.Count - 1
        ' Every returned course is compared with every grid row, so a reply of n records against m
        ' rows costs n×m checks. A row is updated only when both its NIF and its course id equal
        ' the record's.
        For i = 0 To cursos.Length - 1
            For Z = 0 To ultimaFila
                ' Val reads the leading number of the text, so a non-numeric ESTADO becomes 0 and
                ' shows "Sin iniciar".
                Dim EstadoObtenido As Decimal = CDec(Val(cursos.ElementAt(i).ESTADO))
                Dim NIfObtenido As String = cursos.ElementAt(i).NIF
                FechaCurso = cursos.ElementAt(i).FECHA
                If DataGridViewTZDoc.Rows.Item(Z).Cells("TRNIF").Value = cursos.ElementAt(i).NIF And DataGridViewTZDoc.Rows.Item(Z).Cells("CFIDCURSO").Value = cursos.ElementAt(i).IDCURSO Then
                    If NIfObtenido = "51" Then
                        Dim nic As Integer = 0 'nic=nif
                    End If

                    If EstadoObtenido = 0 Then
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Value = "Sin iniciar"
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Style.BackColor = Color.Red
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Style.ForeColor = Color.Black
                    End If
                    ' And binds tighter than Or, so this reads (E > 0 And E < 2) Or E > 2. For
                    ' example, 1.5 or 3 gives "En progreso", while exactly 2 falls through to the
                    ' next check.
                    If EstadoObtenido > 0 And EstadoObtenido < 2 Or EstadoObtenido > 2 Then
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Value = "En progreso"
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Style.BackColor = Color.Orange
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Style.ForeColor = Color.Black
                    End If
                    ' Runs after the checks above, so an in-person course (CFPRESENCIAL = "S") is
                    ' shown as "Finalizado" whatever ESTADO says. It is the only branch that also
                    ' fills the date column.
                    If EstadoObtenido = 2 Or Convert.ToString(Me.DataGridViewTZDoc.Rows.Item(Z).Cells("CFPRESENCIAL").Value) = "S" Then
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Value = "Finalizado"
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Style.BackColor = Color.Green
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("estado").Style.ForeColor = Color.White
                        Me.DataGridViewTZDoc.Rows.Item(Z).Cells("CFFECHAENVIO").Value = FechaCurso.Trim
                    End If
                End If
            Next
        Next

    End Sub
    Public Async Function Buscarcurso2BZ(TraBuscar As Dictionary(Of String, Object)) As Task(Of String)
        Dim valo As String = ""
        ' The empty request URI resolves against the client's BaseAddress, so the POST goes to
        ' url.
        Dim peticionCurso As New HttpRequestMessage(HttpMethod.Post, $"")
        Dim datosConsulta As New Dictionary(Of String, Object)
        Dim codificacion As UTF8Encoding = New UTF8Encoding()
        Dim Tokenemail As String = My.Settings.TokenCursos
        Dim url As String = My.Settings.ServidorWeb & "/Moodle/consulta.php"
        Try
            Using cliente As HttpClient = New HttpClient()
                cliente.BaseAddress = New Uri(url)
                cliente.DefaultRequestHeaders.Accept.Clear()
                cliente.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))
                ' This is the caller's dictionary, not a copy, so the token is added to the
                ' caller's argumentos as well. The key check stops a second call with the same
                ' dictionary from adding a duplicate key.
                datosConsulta = TraBuscar
                If datosConsulta IsNot DBNull.Value Then
                    If Not datosConsulta.ContainsKey("Token") Then
                        datosConsulta.Add("Token", Tokenemail)
                    End If
                End If
                ' PreserveReferencesHandling.Objects makes Json.NET write a "$id" property on the
                ' top-level object alongside NIF, IDCurso and Token.
                Dim jsonConsulta = JsonConvert.SerializeObject(datosConsulta, New JsonSerializerSettings() With {
                    .PreserveReferencesHandling = PreserveReferencesHandling.Objects,
                    .Formatting = Formatting.Indented
                    })


                peticionCurso.Content = New StringContent(jsonConsulta, codificacion, "application/json")

                Dim respocCurso As HttpResponseMessage = Await cliente.SendAsync(peticionCurso).ConfigureAwait(False)

                If respocCurso.StatusCode = HttpStatusCode.OK Then
                    If respocCurso.Content IsNot Nothing Then
                        Dim resultado As String = Await respocCurso.Content.ReadAsStringAsync
                        ' Parsing without a target type and then calling ToString re-emits the
                        ' body as formatted JSON text, which the caller deserializes into
                        ' BuscarCurso().
                        Dim jsonRespuesta = JsonConvert.DeserializeObject(resultado)
                        valo = Convert.ToString(jsonRespuesta)
                    End If
                Else
                    MsgBox("error al recibir el status code" & vbLf & respocCurso.StatusCode)
                End If
            End Using
            Return valo
        Catch ex As Exception
            ' Logs and rethrows, so the exception reaches the awaiting Load handler.
            Console.WriteLine(ex.Message)
            Throw
        End Try
    End Function

End Class
