' Draws a fixed frame on each page of a generated PDF and checks a worker's course status with a
' web service. The nested page-event class redraws a contact block, footer text, a page counter
' and company logos whenever the PDF writer starts a page, reading shared values from
' AsignacionVariables. comprebaCurso wraps a NIF and a course id into a dictionary and hands it to
' Buscarcurso2, which adds a token and posts it as JSON. comprebaCurso then parses the returned
' JSON array and stores its ESTADO value in puedehacercontrato.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Net
Imports System.Text
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Server

Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    Partial Public Class CClassPDFPage
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' iTextSharp calls this at the start of every page, so values it reads, such as
        ''' TotalPaginas, VERSIONsgt and valorEmpresa, must be set before the document is written. A
        ''' change made mid-document shows from the next page on. Coordinates are in points from the
        ''' bottom-left corner.
        ''' </summary>
        Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)
            Dim imgOriginal As iTextSharp.text.Image

            AsignacionVariables.PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
            AsignacionVariables.PDFCIF = "B00000000"

            Dim pdfContenido As PdfContentByte
            Dim pdfbase As PdfContentByte

            Dim azul = New iTextSharp.text.BaseColor(0, 74, 75)

            Dim basepiepag As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, 0, azul)

            'Cuadro para informacion de PRIVAVIA
            pdfContenido = writer.DirectContent
            pdfbase = pdfContenido
            pdfbase.BeginText()
            ' Only the base font is taken from GetFont, so the 12 is discarded and the text is
            ' drawn at 8 points.
            pdfbase.SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica-Bold", 12, 0).BaseFont, 8)
            pdfbase.SetColorFill(BaseColor.BLACK)
            ' An alignment of 1 centres each line on x 520, and the four lines step down 10 points
            ' from y 820.
            pdfbase.ShowTextAligned(1, "Gruposherco", 520, 820, 0)
            pdfbase.ShowTextAligned(1, "Tel 900 000 000", 520, 810, 0)
            pdfbase.ShowTextAligned(1, "www.empresa.example", 520, 800, 0)
            pdfbase.ShowTextAligned(1, "verificacion@empresa.example", 520, 790, 0)
            pdfbase.EndText()

            ' Clearing the alias does not end the content, because the line below fetches the same
            ' DirectContent again. The first text block must already be closed with EndText, since
            ' text blocks cannot nest.
            pdfbase = Nothing

            pdfContenido = writer.DirectContent
            pdfContenido.BeginText()
            pdfContenido.SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, azul).BaseFont, 6)
            pdfContenido.SetColorFill(BaseColor.BLACK)

            ' The footer lines sit 8 points apart, at y 45, 37 and 29, left-aligned at x 65.
            pdfContenido.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
            pdfContenido.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PorraDoc, 65, 37, 0)
            pdfContenido.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.VERSIONsgt), 65, 29, 0)

            pdfContenido.SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12, 0).BaseFont, 10)
            pdfContenido.SetColorFill(BaseColor.BLACK)
            ' On page 2 of a 5-page document this prints "Página: 2/5".
            pdfContenido.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & AsignacionVariables.TotalPaginas, 550, 25, 0)
            pdfContenido.EndText()

            'Meto logo arriba a la izquierda
            AsignacionVariables.PDFPorra = ""

            ' Codes other than 1, 3, 5 and 6 get no top-left logo. Code 6 sits 3 points further
            ' left than the others.
            Select Case AsignacionVariables.valorEmpresa

                Case "1"
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(28, 790)
                    imgOriginal.ScalePercent(4)
                    document.Add(imgOriginal)
                Case "3"
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(28, 790)
                    imgOriginal.ScalePercent(4)
                    document.Add(imgOriginal)
                Case "5"
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(28, 790)
                    imgOriginal.ScalePercent(4)
                    document.Add(imgOriginal)
                Case "6"
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(25, 790)
                    imgOriginal.ScalePercent(4)
                    document.Add(imgOriginal)

            End Select

            ' Code 3 also gets a full-page background image anchored at the origin and scaled to
            ' 26%. Every code then gets the same footer logo at (28, 25).
            Select Case AsignacionVariables.valorEmpresa
                Case "3"
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(0, 0)
                    imgOriginal.ScalePercent(26)
                    document.Add(imgOriginal)
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(28, 25)
                    imgOriginal.ScalePercent(6)
                    document.Add(imgOriginal)
                Case Else
                    imgOriginal = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    imgOriginal.SetAbsolutePosition(28, 25)
                    imgOriginal.ScalePercent(6)
                    document.Add(imgOriginal)
            End Select

        End Sub


    End Class

    Private Async Function comprebaCurso(nif As String, tipcurso As String) As Task

        Dim st = New Collections.ArrayList

        Dim NIF1 As List(Of String) = New List(Of String)()
        Dim idcurso As List(Of String) = New List(Of String)()

        ' Each value is wrapped in a one-element list, so the request body holds arrays such as
        ' "NIF": ["A"] and "IDCurso": ["7"].
        NIF1.Add(nif)
        idcurso.Add(tipcurso)

        Dim TraBuscar2 As New Dictionary(Of String, Object)
        TraBuscar2.Add("NIF", NIF1)
        TraBuscar2.Add("IDCurso", idcurso)

        ' An exception from the request propagates out of this method, because Buscarcurso2
        ' rethrows it.
        Dim CadenaNifCurso As String = Await Buscarcurso2(TraBuscar2)

        Dim _netdata As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(CadenaNifCurso)
        ' An empty reply becomes "" in Buscarcurso2 and deserializes to Nothing, so the method
        ' returns and leaves puedehacercontrato unchanged.
        If _netdata Is Nothing Then Return

        Dim NumVeces As Integer = 1
        Dim EstadoCurso As Decimal
        Dim NifCurso As String

        For fila As Integer = 0 To _netdata.Length - 1

            For col As Integer = 0 To NumVeces

                ' ESTADO arrives as text with a dot decimal. Swapping the dot for a comma lets
                ' CDec read it under a comma-decimal culture, so "1.5" gives 1.5. Every pass
                ' overwrites puedehacercontrato, so with several rows the last row's ESTADO
                ' remains.
                EstadoCurso = CDec(Replace(_netdata.ElementAt(fila).ESTADO, ".", ",", , , CompareMethod.Binary))
                NifCurso = _netdata.ElementAt(fila).NIF
                Me.puedehacercontrato = EstadoCurso

            Next

        Next

    End Function


    ''' <summary>
    ''' Stepping into this method in the debugger steps over it.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Async Function Buscarcurso2(TraBuscar As Dictionary(Of String, Object)) As Task(Of String)

        Dim CurRurl As String = ""

        ' The empty relative address resolves against the BaseAddress set below, so the request
        ' goes to ServidorWeb followed by the consultation path.
        Dim httpRequestMessage = New System.Net.Http.HttpRequestMessage(HttpMethod.Post, "")

        Dim TraBuscar2 As New Dictionary(Of String, Object)

        Dim utf8 As UTF8Encoding = New System.Text.UTF8Encoding
        Dim TokenMoodle As String = My.Settings.TokenCursos
        Dim suUrl As String = New String(My.Settings.ServidorWeb & "/Moodle/consulta.php")

        Try

            Using cliente = New HttpClient
                cliente.BaseAddress = New Uri(suUrl)
                cliente.DefaultRequestHeaders.Accept.Clear()
                cliente.DefaultRequestHeaders.Accept.Add(New System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"))

                ' This copies the reference, not the dictionary, so the Token key added below also
                ' appears in the caller's dictionary. A Token key that is already present is left
                ' as it is.
                TraBuscar2 = TraBuscar
                If Not TraBuscar2 Is DBNull.Value Then
                    ' HaceFalta añadir el token
                    If TraBuscar2.ContainsKey("Token") Then
                    Else
                        TraBuscar2.Add("Token", TokenMoodle)
                    End If
                End If

                ' With PreserveReferencesHandling.Objects, the top-level object also carries a
                ' "$id" property.
                Dim dataJSON = JsonConvert.SerializeObject(TraBuscar2, New JsonSerializerSettings With {.PreserveReferencesHandling = PreserveReferencesHandling.Objects, .Formatting = Formatting.Indented})

                httpRequestMessage.Content = New StringContent(dataJSON, utf8, "application/json")

                ' ConfigureAwait(False) lets the rest of this method, including the MsgBox below,
                ' continue off the UI thread.
                Dim respuesta = Await cliente.SendAsync(httpRequestMessage).ConfigureAwait(continueOnCapturedContext:=False)

                If respuesta.StatusCode = Net.HttpStatusCode.OK Then

                    If Not IsNothing(respuesta.Content) Then

                        Dim responseString As String = Await respuesta.Content.ReadAsStringAsync

                        ' The reply is parsed and turned back into JSON text, which comprebaCurso
                        ' deserializes again. An empty body parses to Nothing, and
                        ' Convert.ToString then gives "".
                        Dim theResponse = (JsonConvert.DeserializeObject(responseString))
                        CurRurl = Convert.ToString(theResponse)


                    End If

                Else

                    ' A non-OK status only shows a message. The method then returns "", which
                    ' comprebaCurso treats as no result.
                    MsgBox("error al recibir el status code" & vbLf & respuesta.StatusCode)

                End If

            End Using

        Catch ex As Exception

            ' The message is written to the console, and the exception is rethrown unchanged to
            ' the caller.
            Console.WriteLine(ex.Message)
            Throw

        End Try

        Return CurRurl

    End Function

    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

End Class
