' Draws page headers, footers and images for PDF output built with iTextSharp, using page-event
' handlers that the writer calls at the start of each page and when the document closes. Each
' OnStartPage reads values held in the enclosing scope (valorEmpresaVCOn, PDFCliente, PDFPorra,
' IDEmpleado, VERSIONsgt and others), so they must be set before the first page opens; it also
' writes PDFEmpresa and PDFCIF from the valorEmpresaVCOn code. The "Página: n/" label is followed
' by a shared template that stays blank until OnCloseDocument hands it to
' CClassPDFPageN.EscribirTotalPaginas. Resetting the template after closing lets the same handler
' instance start a fresh count on a later document.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser

Partial Public Class Conciliacion
    Inherits Form

    Partial Public Class CClassPDFPage
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' One template shared by every page of a document; because each page embeds the same
        ''' object, filling it once at close makes the total appear on all pages.
        ''' </summary>
        Private totalPaginas As PdfTemplate
        ''' <summary>
        ''' Rebuilt on each OnStartPage, so pages opened in different seconds can carry different
        ''' values.
        ''' </summary>
        Dim HUELLA1 As String

        ''' <summary>
        ''' Runs before any content of a new page, so everything here sits under that page's body
        ''' content.
        ''' </summary>
        Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, document As Document)

            ' Codes other than 1, 3, 5, 6 and 9 leave PDFEmpresa and PDFCIF with whatever they
            ' held before, and the logo Select below draws nothing for them.
            Select Case valorEmpresaVCOn
                Case "1"
                    PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
                    PDFCIF = "B00000011"
                Case "3"
                    PDFEmpresa = "PRIVAVIA OUTSOURCING"
                    PDFCIF = "B00000022"
                Case "5"
                    PDFEmpresa = "PRIVAVIA AL DETALLE"
                    PDFCIF = "B00000033"
                Case "6"
                    PDFEmpresa = "GALVONOR DREAMS"
                    PDFCIF = "B00000055"
                Case "9"
                    PDFEmpresa = "COMPAÑÍA EJEMPLO NUEVE"
                    PDFCIF = "B00000066"
            End Select

            Dim color As New BaseColor(0, 74, 75)
            Dim fuente As iTextSharp.text.Font = FontFactory.GetFont(FontFactory.HELVETICA, 8, iTextSharp.text.Font.NORMAL, color)

            'cabeceras
            Dim cb As PdfContentByte = writer.DirectContent
            With cb
                .BeginText()
                ' SetFontAndSize uses only the BaseFont, so the 12 passed to GetFont has no
                ' effect; the text is drawn at size 8.
                .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "ENVIA: ", 135, 670, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "CLIENTE: ", 135, 656, 0)


                ' Same bold base font, now at size 10, for the values that sit 45 points to the
                ' right of the "ENVIA:" and "CLIENTE:" labels on the same baselines.
                .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFEmpresa), 180, 670, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFCliente), 180, 656, 0)


                .EndText()
            End With

            'sumahuellas
            Dim Mes As Object = Mid(CStr(DateTime.Now), 4, 2)
            Dim Dia As Object = Mid(CStr(DateTime.Now), 1, 2)
            Dim anyo As Object = Mid(CStr(DateTime.Now), 7, 4)
            Dim FechaHora As String = DateTime.Now.ToString("yyyyMMddHH:mm:ss")
            ' FechaHora has the form yyyyMMddHH:mm:ss, so characters 9-10 are the hour, 12-13 the
            ' minutes and 15-16 the seconds, skipping the colons.
            Dim Horas As String = Mid(FechaHora, 9, 2)
            Dim minutos As String = Mid(FechaHora, 12, 2)
            Dim segundos As String = Mid(FechaHora, 15, 2)

            'SUmahuellas
            HUELLA1 = ""
            ' Result is year, month, day, hour, minute and second (14 characters in the expected
            ' layout) followed directly by IDEmpleado with no separator.
            HUELLA1 = anyo & Mes & Dia & Horas & minutos & segundos & IDEmpleado


            'datos pie de pagina
            Dim cbb As PdfContentByte = writer.DirectContent
            cbb.BeginText()
            'FECHA ENVIO
            cbb.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.ITALIC, color).BaseFont, 10)
            ' The value is formatted with VB's named "Long Date" format and shown at the top
            ' right.
            Dim serverFec As String = Format(USUARIOTXT, "Long Date")
            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, serverFec, 410, 710, 0)
            cbb.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.ITALIC, color).BaseFont, 5)
            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión (" & VERSIONsgt & ")", 170, 37, 0)
            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PDFPorra & " / Huella: " & HUELLA1, 170, 30, 0)
            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresa & " / CIF: " & PDFCIF, 170, 23, 0)
            Dim bfPagina As BaseFont = FontFactory.GetFont(FontFactory.HELVETICA, 12, 0).BaseFont
            cbb.SetFontAndSize(bfPagina, 8)
            cbb.SetColorFill(BaseColor.BLACK)
            ' The label ends in a slash with no total; the total is drawn later into the template
            ' placed right after it.
            Dim textoPagina As String = "Página: " & writer.PageNumber & "/"
            cbb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, textoPagina, 550, 25, 0)
            cbb.EndText()
            ' Created only on the first page of a document; later pages reuse it so one write at
            ' close covers them all.
            If totalPaginas Is Nothing Then totalPaginas = writer.DirectContent.CreateTemplate(30, 16)
            ' The label is centred at x 550, so its right edge is 550 plus half its width at size
            ' 8; for a label 40 points wide the template goes at x 570, directly after the slash.
            cbb.AddTemplate(totalPaginas, 550 + bfPagina.GetWidthPoint(textoPagina, 8) / 2, 25)

            Dim pdfImage As iTextSharp.text.Image

            ' Document.Add with an absolute position places the image at those page coordinates
            ' instead of in the text flow; this one sits at the bottom-left corner scaled to 24%.
            pdfImage = ImagenPDF.GetInstance(My.Resources.lateralconciliacion2, System.Drawing.Imaging.ImageFormat.Png)
            pdfImage.SetAbsolutePosition(0, 0)
            pdfImage.ScalePercent(24.0F)
            document.Add(pdfImage)

            pdfImage = ImagenPDF.GetInstance(My.Resources.conciliacion6, System.Drawing.Imaging.ImageFormat.Png)
            pdfImage.SetAbsolutePosition(130, 750)
            pdfImage.ScalePercent(50.0F)
            document.Add(pdfImage)
            ' Company logo by code; codes 1, 3 and 5 share one position and scale, 6 sits lower at
            ' y 775, and 9 uses a different spot and a larger 15% scale.
            Select Case valorEmpresaVCOn

                Case "1"

                    pdfImage = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(480, 795)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "3"

                    pdfImage = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(480, 795)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "5"

                    pdfImage = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(480, 795)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "6"

                    pdfImage = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(480, 775)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "9"
                    pdfImage = ImagenPDF.GetInstance(My.Resources.LOGO_HORECA, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(25, 518)
                    pdfImage.ScalePercent(15.0F)
                    document.Add(pdfImage)

            End Select
            ' Drawn on every page whatever the company code, beside the footer lines that start at
            ' x 170.
            pdfImage = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
            pdfImage.SetAbsolutePosition(135, 20)
            pdfImage.ScalePercent(6.0F)
            document.Add(pdfImage)

        End Sub

        ''' <summary>
        ''' Called once after the last page; if no page was ever started the template was never
        ''' created and there is nothing to fill.
        ''' </summary>
        Public Overrides Sub OnCloseDocument(ByVal writer As PdfWriter, document As Document)
            If totalPaginas Is Nothing Then Return
            ' Size 8 matches the font size of the "Página:" label so the total lines up with it.
            CClassPDFPageN.EscribirTotalPaginas(totalPaginas, writer, 8)
            totalPaginas = Nothing
        End Sub

    End Class

    ''' <summary>
    ''' Alternative page handler for the "CONTROL HORARIO" layout; its coordinates reach x 800, so
    ''' it expects a page wider than the other handler's.
    ''' </summary>
    Public Class CClassPDFPageh
        Inherits PdfPageEventHelper

        Private totalPaginas As PdfTemplate

        ''' <summary>
        ''' Nothing to set up; the template is created lazily on the first page.
        ''' </summary>
        Sub New()
            ' do nothing
        End Sub
        Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, document As Document)

            ' Same company table as the other handler; unmatched codes keep the previous
            ' PDFEmpresa and PDFCIF values.
            Select Case valorEmpresaVCOn
                Case "1"
                    PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
                    PDFCIF = "B00000011"
                Case "3"
                    PDFEmpresa = "PRIVAVIA OUTSOURCING"
                    PDFCIF = "B00000022"
                Case "5"
                    PDFEmpresa = "PRIVAVIA AL DETALLE"
                    PDFCIF = "B00000033"
                Case "6"
                    PDFEmpresa = "GALVONOR DREAMS"
                    PDFCIF = "B00000055"
                Case "9"
                    PDFEmpresa = "COMPAÑÍA EJEMPLO NUEVE"
                    PDFCIF = "B00000066"
            End Select

            Dim color As New BaseColor(0, 74, 75)
            Dim fuente As iTextSharp.text.Font = FontFactory.GetFont(FontFactory.HELVETICA, 8, iTextSharp.text.Font.NORMAL, color)

            'cabeceras
            Dim pdfImage As iTextSharp.text.Image

            'TEXTO CABECERA
            Dim cb As PdfContentByte = writer.DirectContent
            With cb
                .BeginText()
                ' Only the BaseFont is used, so the title is drawn at 14 regardless of the 12
                ' given to GetFont.
                .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 14)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "CONTROL HORARIO", 340, 540, 0)

                'datos cabecera adicional**
                .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                ' Centre-aligned contact lines stacked 10 points apart at x 740.
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 740, 570, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 740, 560, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.gruposherco.example", 740, 550, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@gruposherco.example", 740, 540, 0)
                ' Trim only strips the outer ends, so the " - " separator stays even when one of
                ' the two values is empty.
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFCliente & " - " & PDFSUbcliente), 28.5, 510, 0)
                .EndText()
            End With

            'datos cabecera principal**

            Dim Mes As Object = Mid(CStr(DateTime.Now), 4, 2)
            ' Same positional extraction as in the other handler; unlike that one, no time of day
            ' is taken here.
            Dim Dia As Object = Mid(CStr(DateTime.Now), 1, 2)
            Dim anyo As Object = Mid(CStr(DateTime.Now), 7, 4)
            'datos pie de pagina
            Dim cbb As PdfContentByte = writer.DirectContent
            cbb.BeginText()
            'FECHA ENVIO
            cbb.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.ITALIC, color).BaseFont, 6)
            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0)

            'SUmahuellas
            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PDFPorra & " / Huella: " & anyo & Mes & Dia & IDEmpleado & letraE, 65, 37, 0)

            cbb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresa & " / CIF: " & PDFCIF, 65, 29, 0)

            Dim bfPagina As BaseFont = FontFactory.GetFont(FontFactory.HELVETICA, 12, 0).BaseFont
            cbb.SetFontAndSize(bfPagina, 10)
            cbb.SetColorFill(BaseColor.BLACK)
            ' Size 10 here, so the template offset below is computed with width at 10 and centred
            ' on x 800.
            Dim textoPagina As String = "Página: " & writer.PageNumber & "/"
            cbb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, textoPagina, 800, 18, 0)
            cbb.EndText()
            ' Created once per document and reused on every page, as in the other handler.
            If totalPaginas Is Nothing Then totalPaginas = writer.DirectContent.CreateTemplate(30, 16)
            ' Placed at the right edge of the centred label, that is 800 plus half the label width
            ' at size 10.
            cbb.AddTemplate(totalPaginas, 800 + bfPagina.GetWidthPoint(textoPagina, 10) / 2, 18)

            ' For codes 1, 3 and 5 the logo goes at the top left; codes 6 and 9 share a lower
            ' position, with 9 scaled to 15%.
            Select Case valorEmpresaVCOn

                Case "1"
                    pdfImage = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(28, 540)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "3"
                    pdfImage = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(28, 540)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "5"
                    pdfImage = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(28, 540)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "6"
                    pdfImage = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(25, 518)
                    pdfImage.ScalePercent(4.0F)
                    document.Add(pdfImage)
                Case "9"
                    pdfImage = ImagenPDF.GetInstance(My.Resources.LOGO_HORECA, System.Drawing.Imaging.ImageFormat.Png)
                    pdfImage.SetAbsolutePosition(25, 518)
                    pdfImage.ScalePercent(15.0F)
                    document.Add(pdfImage)
            End Select

            ' Code 3 adds a full-page background image at the origin before the shared bottom
            ' logo; every other code gets only the bottom logo.
            If valorEmpresaVCOn = "3" Then
                pdfImage = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                pdfImage.SetAbsolutePosition(0, 0)
                pdfImage.ScalePercent(26.0F)
                document.Add(pdfImage)

                pdfImage = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                pdfImage.SetAbsolutePosition(28, 25)
                pdfImage.ScalePercent(6.0F)
                document.Add(pdfImage)
            Else

                pdfImage = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                pdfImage.SetAbsolutePosition(28, 25)
                pdfImage.ScalePercent(6.0F)
                document.Add(pdfImage)
            End If
        End Sub

        Public Overrides Sub OnCloseDocument(ByVal writer As PdfWriter, document As Document)
            ' PDFPorra is cleared once the document closes, so every page shows the document number.
            PDFPorra = ""
            ' No page started means no template exists.
            If totalPaginas Is Nothing Then Return
            ' Size 10 matches this handler's page label.
            CClassPDFPageN.EscribirTotalPaginas(totalPaginas, writer, 10)
            totalPaginas = Nothing
        End Sub

    End Class

    Partial Public Class CClassPDFPagehrt
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' Only a constructor is declared, so every page event uses the PdfPageEventHelper default
        ''' and adds nothing to the pages.
        ''' </summary>
        Sub New()
            ' do nothing
        End Sub


    End Class

End Class
