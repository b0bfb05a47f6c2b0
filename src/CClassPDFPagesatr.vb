' Draws a fixed letterhead, a page number and a logo at the start of every page of a PDF built
' with iTextSharp, by handling the writer's page-start event. Header and footer text go straight
' onto the writer's direct content at absolute coordinates, which in PDF are in points from the
' page's lower-left corner. The logo is added through the document with an absolute position.
Option Strict Off

Imports System
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class CClassPDFPagesatr
    Inherits iTextSharp.text.pdf.PdfPageEventHelper

    Public Overrides Sub OnStartPage(writer As pdf.PdfWriter, document As Document)
        ' These two shared values are overwritten each time a page starts, so they always print
        ' these constants.
        PDFEmpresa = "EMPRESA EJEMPLO ETT"
        PDFCIF = "B00000000"
        Dim logo As iTextSharp.text.Image
        Dim textoInferior As PdfContentByte
        Dim cb As PdfContentByte
        Dim PDFLinea1 As String = "C\ Calle Ejemplo, 1"
        Dim PDFLinea2 As String = "00000 Ciudad Ejemplo"
        Dim ELinea = New iTextSharp.text.BaseColor(0, 74, 75)
        Dim fuenteAE As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8.0F, iTextSharp.text.Font.NORMAL, ELinea)
        cb = writer.DirectContent

        With cb
            .BeginText()
            ' The text is drawn at size 7, because this call's size replaces the 12 used to load
            ' the font.
            .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 7)
            .SetColorFill(iTextSharp.text.BaseColor.BLACK)
            .ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresa, 60, 760, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFCIF, 60, 750, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFLinea1, 60, 740, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFLinea2, 60, 730, 0)

            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Grupo Ejemplo", 500, 790, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 000 0000", 500, 780, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 500, 770, 0)
            .EndText()
        End With

        textoInferior = writer.DirectContent
        textoInferior.BeginText()
        textoInferior.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, ELinea).BaseFont, 6)
        ' This second call replaces the first, so the page number uses normal Helvetica at size
        ' 10.
        textoInferior.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
        textoInferior.SetColorFill(iTextSharp.text.BaseColor.BLACK)
        ' On page 3 this prints "Página 3 ", centred on x 550, near the bottom edge.
        textoInferior.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página " & writer.PageNumber.ToString() & " ", 550, 25, 0)
        textoInferior.EndText()

        logo = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
        logo.SetAbsolutePosition(60, 770)
        ' At 4 percent, an image 1000 units wide is drawn 40 points wide.
        logo.ScalePercent(4)
        document.Add(logo)

    End Sub

End Class
