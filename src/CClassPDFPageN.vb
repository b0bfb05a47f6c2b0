' Stamps each page with company branding and a footer, and fills in the total page count only once
' the document closes. On each page start it maps AsignacionVariables.valorEmpresa to a company
' name and tax ID. It then prints a date line, footer lines with a time-based fingerprint and the
' employee ID, and a "Página n/" label followed by a shared page-count template, and adds a side
' image and logos. OnStartPage creates the template on the first page and every footer reuses it,
' and OnCloseDocument writes the count into it through EscribirTotalPaginas. The handler must
' therefore stay attached to the writer until close.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json
Imports System.Net.Http
Public Class CClassPDFPageN
    Inherits PdfPageEventHelper
    ''' <summary>
    ''' One template shared by all pages of the current document; it is Nothing until the first page
    ''' starts and again after close.
    ''' </summary>
    Private totalPages As PdfTemplate

    Public Overrides Sub OnCloseDocument(writer As iTextSharp.text.pdf.PdfWriter, document As iTextSharp.text.Document)
        ' No page was ever started, so there is no template to fill.
        If totalPages Is Nothing Then Return
        EscribirTotalPaginas(totalPages, writer, 8)
        ' Reset so that a later document using the same handler instance gets a fresh template on
        ' its first page.
        totalPages = Nothing
    End Sub

    ''' <summary>
    ''' Writes the page count into the template that each page's footer placed after "n/" (here and in
    ''' the page events of CClassPDFPageN2, Conciliacion and verfirmavb). Close starts one more page,
    ''' which is never written, so the last page is one less.
    ''' </summary>
    Friend Shared Sub EscribirTotalPaginas(plantilla As PdfTemplate, writer As PdfWriter, tamaño As Single)
        plantilla.BeginText()
        plantilla.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont, tamaño)
        plantilla.SetColorFill(BaseColor.BLACK)
        ' Text starts at the template's own origin, which OnStartPage places directly after the
        ' slash.
        plantilla.SetTextMatrix(0, 0)
        plantilla.ShowText(CStr(writer.PageNumber - 1))
        plantilla.EndText()
    End Sub
    Public Overrides Sub OnStartPage(writer As iTextSharp.text.pdf.PdfWriter, document As iTextSharp.text.Document)

        ' Only these four codes set the name and tax ID shown in the footer; any other value
        ' leaves whatever was stored earlier.
        Select Case AsignacionVariables.valorEmpresa
            Case "1"
                AsignacionVariables.PDFEmpresa = "ALFA PERSONAL ETT"
                AsignacionVariables.PDFCIF = "B00000001"
            Case "3"
                AsignacionVariables.PDFEmpresa = "BETA SERVICIOS"
                AsignacionVariables.PDFCIF = "B00000002"
            Case "5"
                AsignacionVariables.PDFEmpresa = "GAMMA COMERCIAL"
                AsignacionVariables.PDFCIF = "B00000003"
            Case "6"
                AsignacionVariables.PDFEmpresa = "DELTA PROYECTOS"
                AsignacionVariables.PDFCIF = "B00000004"
        End Select

        Dim logo As iTextSharp.text.Image

        Dim color As BaseColor = New BaseColor(0, 74, 75)
        Dim fontNegro As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, Font.NORMAL, color)
        Dim cb As iTextSharp.text.pdf.PdfContentByte
        cb = writer.DirectContent
        With cb
            .BeginText()
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, Font.NORMAL).BaseFont, 8)
            .SetColorFill(BaseColor.BLACK)


            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, Font.NORMAL).BaseFont, 10)
            .SetColorFill(BaseColor.BLACK)

            .EndText()


        End With
        ' Day, month and year are cut by position from the date's default string form: characters
        ' 4–5, 1–2 and 7–10.
        Dim dia As Object = Mid("" & Date.Now(), 4, 2)
        Dim mesl As Object = Mid("" & Date.Now(), 1, 2)
        Dim anio As Object = Mid("" & Date.Now(), 7, 4)

        ' The pattern yields eight date digits followed by HH:mm:ss, so positions 9–10, 12–13 and
        ' 15–16 hold hour, minute and second.
        Dim textdate As String = System.DateTime.Now.ToString("yyyyMMddHH:mm:ss")
        Dim hora As String = Mid(textdate, 9, 2)
        Dim minuto As String = Mid(textdate, 12, 2)
        Dim segundo As String = Mid(textdate, 15, 2)

        Dim under As iTextSharp.text.pdf.PdfContentByte
        under = writer.DirectContent
        under.BeginText()
        under.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.ITALIC, color).BaseFont, 10)
        Dim fechadoc As String = Format(AsignacionVariables.USUARIOTXT, "Long Date")

        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "" & fechadoc, 410, 710, 0)
        under.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.ITALIC, color).BaseFont, 5)
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión (" & AsignacionVariables.VERSIONsgt & ")", 170, 37, 0)
        ' The fingerprint joins year, characters 4–5, characters 1–2, hour, minute, second and the
        ' employee ID with no separators; it is built at each page start, so pages can differ by
        ' the second.
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PDFPorra & " / Huella: " & anio & dia & mesl & hora & minuto & segundo & AsignacionVariables.IDEmpleado, 170, 30, 0)
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.PDFEmpresa & " / CIF: " & AsignacionVariables.PDFCIF, 170, 23, 0)

        under.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont, 8)
        under.SetColorFill(BaseColor.BLACK)
        ' The total is filled in when the document closes.
        If totalPages Is Nothing Then totalPages = writer.DirectContent.CreateTemplate(30, 16)
        ' Right-aligned so that the slash ends at x 550, the same point where the count template
        ' is drawn.
        under.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Página: " & writer.PageNumber & "/", 550, 25, 0)
        under.EndText()
        ' Every page places the same template, so the number written into it at close appears on
        ' all pages at once.
        under.AddTemplate(totalPages, 550, 25)
        ' The document number prints only on the first page unless something sets it again before
        ' the next page starts.
        AsignacionVariables.PDFPorra = ""


        ' Full-page side image anchored at the bottom-left corner at 24% scale.
        logo = ImagenPDF.GetInstance(My.Resources.lateralconciliacion2, System.Drawing.Imaging.ImageFormat.Png)

        logo.SetAbsolutePosition(0, 0)
        logo.ScalePercent(24)
        document.Add(logo)

        ' Company logo at the top right; code 6 sits 20 points lower than the others, and unknown
        ' codes add no logo.
        Select Case AsignacionVariables.valorEmpresa

            Case "1"
                logo = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(480, 795)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "3"
                logo = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(480, 795)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "5"
                logo = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(480, 795)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "6"
                logo = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(480, 775)
                logo.ScalePercent(4)
                document.Add(logo)
        End Select

        ' Footer logo placed left of the footer text, which starts at x 170.
        logo = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
        logo.SetAbsolutePosition(135, 20)
        logo.ScalePercent(6)
        document.Add(logo)

    End Sub
End Class
