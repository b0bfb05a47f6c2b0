' Posts a lookup request as JSON to the configured API's consulta.php and returns the reply as
' JSON text, which DipOficina deserializes into a BuscarCurso array to set each grid row's status.
' The caller's dictionary gets the configured token added when it has none. A PDF page event class
' draws a placeholder label and two logos on every page started in documents where it is attached,
' such as DipOficina's certificates.
Imports System.Net.Http
Imports System.Text
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Security.Cryptography
Imports System.Threading.Tasks
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography.CryptoStream

Partial Public Class EnviadoDiplomas
    Inherits System.Windows.Forms.Form

    Private Structure stColumna
        Dim MargenDerecho As Single, MargenIzquierdo As Single
    End Structure
    Public Async Function Buscarcurso2B(ByVal TraBuscarp As Dictionary(Of String, Object)) As Task(Of String)


        Dim DatrasBuscarB As String = ""

        ' The empty request URI resolves against client1.BaseAddress, so the request goes to
        ' baseUrl itself.
        Dim client = New System.Net.Http.HttpRequestMessage(HttpMethod.Post, "")
        Dim datosBuscaB As New Dictionary(Of String, Object)
        Dim utf8 As UTF8Encoding = New UTF8Encoding()

        Dim Botoken As String = My.Settings.TokenCursos


        Dim baseUrl As String = My.Settings.ApiEmpresa & "/Moodle/consulta.php"


        Try
            Using client1 = New System.Net.Http.HttpClient()

                client1.BaseAddress = New Uri(baseUrl)
                client1.DefaultRequestHeaders.Accept.Clear()
                client1.DefaultRequestHeaders.Accept.Add(New System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"))

                ' This is the same dictionary the caller passed, so adding the token below also
                ' changes the caller's object.
                datosBuscaB = TraBuscarp
                If datosBuscaB IsNot DBNull.Value Then
                    ' A token the caller already supplied is kept, and the configured one is only
                    ' a fallback.
                    If Not (datosBuscaB.ContainsKey("Token")) Then
                        datosBuscaB.Add("Token", Botoken)
                    End If
                End If

                Dim jSettings As JsonSerializerSettings = New JsonSerializerSettings()
                jSettings.PreserveReferencesHandling = PreserveReferencesHandling.Objects
                jSettings.Formatting = Formatting.Indented
                Dim serializedObjectString As String = Newtonsoft.Json.JsonConvert.SerializeObject(datosBuscaB, jSettings)


                client.Content = New StringContent(serializedObjectString, utf8, "application/json")
                Dim response = Await client1.SendAsync(client).ConfigureAwait(False)

                Dim DatoBRecivo As Object

                ' Only status 200 yields data, and any other status shows a message and returns an
                ' empty string.
                If response.StatusCode = 200 Then

                    If Not response.Content Is Nothing Then
                        Dim response_read As System.Threading.Tasks.Task(Of String) = response.Content.ReadAsStringAsync()
                        Dim DatoDevuelto As String = Await response_read
                        ' Untyped deserialization gives a JSON token, and converting it to string
                        ' turns it back into JSON text for the caller.
                        DatoBRecivo = Newtonsoft.Json.JsonConvert.DeserializeObject(DatoDevuelto)

                        DatrasBuscarB = System.Convert.ToString(DatoBRecivo)
                    End If

                Else
                    MsgBox("error al recibir el status code" & vbLf & response.StatusCode)

                End If

            End Using


            Return DatrasBuscarB

        Catch ex As Exception
            ' The message is logged and the original exception is rethrown to the caller.
            Console.WriteLine(ex.Message)
            Throw

        End Try

    End Function
End Class

Public Class CClassPDFPagepcursocesa
    Inherits iTextSharp.text.pdf.PdfPageEventHelper

    ''' <summary>
    ''' iTextSharp calls this as each page begins. It draws "##trabajador" in white bold 12pt at
    ''' 170,90, measured in points from the bottom-left corner, and adds two logos at fixed
    ''' positions. It also sets AsignacionVariables.PDFPorra to an empty string.
    ''' </summary>
    Public Overloads Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)

        'Definimos una  fuente para el texto (Color, Transparencia y tamaño)
        Dim colorSecundario As New iTextSharp.text.BaseColor(0, 74, 75)

        Dim fntLeyenda As iTextSharp.text.Font =
            iTextSharp.text.FontFactory.GetFont("Helvetica", 8, Font.NORMAL, colorSecundario)


        'CONTENIDO DE LA IMPRESION DE TEXTO DE PRUEBA
        Dim cb As PdfContentByte
        'colocamos el texto de la izquierda
        cb = writer.DirectContent
        With cb
            .BeginText()
            .SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica-Bold", 12, Font.NORMAL).BaseFont, 12)
            .SetColorFill(iTextSharp.text.BaseColor.WHITE)
            .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "##trabajador", 170, 90, 0)

            .EndText()
        End With

        cb = writer.DirectContent
        With cb
            .BeginText()
            .SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12, Font.ITALIC, colorSecundario).BaseFont, 6)
            .SetColorFill(iTextSharp.text.BaseColor.BLACK)
            .SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont, 10)
            .SetColorFill(iTextSharp.text.BaseColor.BLACK)
            .EndText()
        End With


        Dim logo As Image

        AsignacionVariables.PDFPorra = ""

        logo = ImagenPDF.GetInstance(My.Resources.LOGOCESA2, System.Drawing.Imaging.ImageFormat.Png)
        ' The first logo's lower-left corner sits at 365,520, scaled to 30% of its size.
        logo.SetAbsolutePosition(365, 520)
        logo.ScalePercent(30)
        ' Adding the image inside OnStartPage places it on the page now starting, before the body
        ' content.
        document.Add(logo)

        logo = ImagenPDF.GetInstance(My.Resources.logocesa3, System.Drawing.Imaging.ImageFormat.Png)
        logo.SetAbsolutePosition(395, 65)
        logo.ScalePercent(60)
        document.Add(logo)

    End Sub
End Class
