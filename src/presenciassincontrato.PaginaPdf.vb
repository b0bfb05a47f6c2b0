' Draws a fixed header and footer on every page of a generated PDF: two page-event helpers are
' nested in the form, one laid out for a tall page and one for a wide page. iText calls
' OnStartPage on whichever helper is registered with the writer, at the start of each new page.
' Both read shared AsignacionVariables state: the version, document number, page total and logo
' selector. They also write PDFEmpresa, PDFCIF and PDFPorra into it. Those values must be set
' before the document starts producing pages, because every page reads them again.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page event for the narrower layout: the header text sits near x 520, y 790–820 and the page
    ''' counter at x 550, which fit inside a 595-point-wide page.
    ''' </summary>
    Public Class CClassPDFPage
        Inherits PdfPageEventHelper
        ''' <summary>
        ''' Runs once per new page, so everything here is repeated on each page; positions are PDF
        ''' points measured from the bottom-left corner.
        ''' </summary>
        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)

            ' Overwrites the shared company name and tax-id fields with fixed literals on every
            ' page start, so code reading them later sees these values.
            AsignacionVariables.PDFEmpresa = "EMPRESA EJEMPLO (TRABAJO TEMPORAL)"
            AsignacionVariables.PDFCIF = "B00000000"
            Dim azul As New BaseColor(0, 74, 75)
            Dim font As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, azul)

            ' writer.DirectContent is the writer's single direct content layer; drawing there
            ' bypasses the document's flowing layout and margins.
            Dim cbper As PdfContentByte = writer.DirectContent
            With cbper
                .BeginText()
                ' Only the BaseFont is taken from this 12-point font; the size passed here, 8, is
                ' the size actually drawn.
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Peldania", 520, 820, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 555 0100", 520, 810, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 520, 800, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@grupoejemplo.example", 520, 790, 0)
                .EndText()
            End With

            ' Same DirectContent object as cbper, reached under a second name; a new
            ' BeginText/EndText block is needed because the previous one was closed.
            Dim fijo As PdfContentByte = writer.DirectContent
            With fijo
                .BeginText()
                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, azul).BaseFont, 6)
                .SetColorFill(BaseColor.BLACK)
                ' Footer lines step down 8 points each (45, 37, 29), which matches the 6-point
                ' size plus a small gap.
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión" & "(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & "" & AsignacionVariables.PorraDoc, 65, 37, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.VERSIONsgt), 65, 29, 0)

                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                .SetColorFill(BaseColor.BLACK)
                ' Shows the current page against a precomputed total, e.g. PageNumber 3 and
                ' TotalPaginas 7 give "Página: 3/7"; the total must be known before the first page
                ' starts.
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & "" & writer.PageNumber & "/" & AsignacionVariables.TotalPaginas, 550, 25, 0)

                .EndText()

            End With
            ' Cleared at each page start, so a value set before a page begins does not carry past
            ' it.
            AsignacionVariables.PDFPorra = ""

            ' valorEmpresa is compared as a string. Only "1", "3", "5" and "6" get a top-left
            ' logo; any other value, including empty, gets none.
            Select Case AsignacionVariables.valorEmpresa
                Case "1"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 790)
                    ' ScalePercent(4) draws the image at 4% of its natural size, e.g. 1000 units
                    ' wide becomes 40.
                    GIF.ScalePercent(4)
                    document.Add(GIF)
                Case "3"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 790)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
                Case "5"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 790)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
                Case "6"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(25, 790)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
            End Select
            ' A second, independent check on the same selector. "3" also gets a full-page
            ' background anchored at the origin, scaled to 26%, before the bottom logo. Every
            ' other value gets only the bottom-left logo, so that logo appears on each page
            ' whatever the selector.
            Select Case AsignacionVariables.valorEmpresa
                Case "3"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(0, 0)
                    GIF.ScalePercent(26)
                    document.Add(GIF)
                    GIF = ImagenPDF.GetInstance(My.Resources.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 25)
                    GIF.ScalePercent(6)
                    document.Add(GIF)
                Case Else
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 25)
                    GIF.ScalePercent(6)
                    document.Add(GIF)
            End Select

        End Sub
    End Class
    ''' <summary>
    ''' Page event for the wider layout. The header is at x 740 and the page counter at x 800,
    ''' beyond a 595-point width, so it needs a page at least about 800 points wide. It also adds an
    ''' image from a file path on each page.
    ''' </summary>
    Public Class CClassPDFPagep
        Inherits PdfPageEventHelper
        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)

            AsignacionVariables.PDFEmpresa = "EMPRESA EJEMPLO (TRABAJO TEMPORAL)"
            AsignacionVariables.PDFCIF = "B00000000"
            Dim azul As New BaseColor(0, 74, 75)
            Dim font As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, azul)

            Dim cbper As PdfContentByte = writer.DirectContent
            With cbper
                .BeginText()
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                ' Same four header lines as the narrow layout, shifted right and down to y 540–570
                ' for the lower page height.
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Peldania", 740, 570, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 555 0100", 740, 560, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 740, 550, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@grupoejemplo.example", 740, 540, 0)
                .EndText()
            End With

            Dim fijo As PdfContentByte = writer.DirectContent
            With fijo
                .BeginText()
                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, azul).BaseFont, 6)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión" & "(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
                ' Same footer block as the narrow layout except for this label wording.
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Huella del documento: " & "" & AsignacionVariables.PorraDoc, 65, 37, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.VERSIONsgt), 65, 29, 0)

                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                .SetColorFill(BaseColor.BLACK)
                ' Page counter moved to x 800 for the wider page; the total still comes from
                ' TotalPaginas, e.g. page 2 of 5 prints "Página: 2/5".
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & "" & writer.PageNumber & "/" & AsignacionVariables.TotalPaginas, 800, 25, 0)

                .EndText()

            End With
            AsignacionVariables.PDFPorra = ""

            ' Same logo selection as the narrow layout at y 540, except that "6" is placed lower
            ' at y 518.
            Select Case AsignacionVariables.valorEmpresa
                Case "1"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 540)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
                Case "3"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 540)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
                Case "5"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 540)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
                Case "6"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 518)
                    GIF.ScalePercent(4)
                    document.Add(GIF)
            End Select
            ' The bottom-left logo and the "3" background are identical to the narrow layout. Both
            ' are anchored at the bottom, so they need no change for the wider page.
            Select Case AsignacionVariables.valorEmpresa
                Case "3"
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(0, 0)
                    GIF.ScalePercent(26)
                    document.Add(GIF)
                    GIF = ImagenPDF.GetInstance(My.Resources.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 25)
                    GIF.ScalePercent(6)
                    document.Add(GIF)
                Case Else
                    Dim GIF As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    GIF.SetAbsolutePosition(28, 25)
                    GIF.ScalePercent(6)
                    document.Add(GIF)
            End Select
            ' Loads an image from the file path in MiRuta1 on every page start and places it at
            ' (20, 100) at 40% size. The path must name a readable image whenever a page begins,
            ' or Image.GetInstance throws and page generation stops.
            Dim mapa As iTextSharp.text.Image
            mapa = iTextSharp.text.Image.GetInstance(AsignacionVariables.MiRuta1)
            mapa.SetAbsolutePosition(20, 100)
            mapa.ScalePercent(40)
            document.Add(mapa)
        End Sub
    End Class

End Class
