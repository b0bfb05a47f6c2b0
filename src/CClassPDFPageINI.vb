' Draws a fixed header and footer on every page of a PDF made with iTextSharp, since OnStartPage
' runs each time the writer opens a new page. Text goes straight onto the page's direct content at
' absolute coordinates, and logos are chosen from the shared valorEmpresa code. The footer reads
' the shared values VERSIONsgt, PorraDoc and TotalPaginas, and the method sets PDFEmpresa, PDFCIF
' and PDFPorra as it runs.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Public Class CClassPDFPageINI
    Inherits PdfPageEventHelper

    Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)
        ' These shared values are assigned again at the start of every page, so any other value
        ' set between pages is overwritten.
        PDFEmpresa = "EMPRESA MODELO ETT"
        PDFCIF = "B00000000"
        Dim img As iTextSharp.text.Image
        Dim vColor As BaseColor = New BaseColor(0, 74, 75)
        Dim Fuente1 = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, vColor)


        Dim cb4 As PdfContentByte = writer.DirectContent
        With cb4
            .BeginText()
            ' Only the BaseFont of the looked-up font is used, so the 12 there has no effect and
            ' the text is drawn at 8 points.
            .SetFontAndSize(iTextSharp.text.FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
            .SetColorFill(BaseColor.BLACK)

            ' The four header lines are centred on x=520 and step down 10 units, from y=820 to
            ' y=790, near the top right of the page.
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_CENTER, "Grupo Ejemplo", 520, 820, 0)
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 520, 800, 0)
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_CENTER, "verificacion@grupoejemplo.example", 520, 790, 0)
            .EndText()
        End With


        Dim cb2 As PdfContentByte
        cb2 = writer.DirectContent
        With cb2
            .BeginText()
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.ITALIC, vColor).BaseFont, 6)
            .SetColorFill(BaseColor.BLACK)

            ' Footer lines are 6-point, left-aligned at x=65, and step down 8 units: y=45, 37,
            ' then 29.
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0)
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_LEFT, "Número de documento: " & PorraDoc, 65, 37, 0)
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_LEFT, Trim(VERSIONsgt), 65, 29, 0)
            .SetFontAndSize(iTextSharp.text.FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)

            .SetColorFill(BaseColor.BLACK)
            ' TotalPaginas is read when each page starts, so it must already hold the final count
            ' before page 1 begins; for example, page 2 of 5 reads "Página: 2/5".
            .ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & TotalPaginas, 550, 25, 0)
            .EndText()
        End With

        ' PDFPorra is cleared once this page's footer has been drawn.
        PDFPorra = ""


        ' Codes other than "1", "3", "5" and "6" get no top-left logo. Each logo is drawn at 4% of
        ' its native size near y=790.
        Select Case valorEmpresa
            Case "1"
                img = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 790) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(4.0F)
                document.Add(img)

            Case "3"
                img = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 790) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(4.0F)
                document.Add(img)

            Case "5"
                img = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 790) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(4.0F)
                document.Add(img)

            Case "6"
                img = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(25, 790) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(4.0F)
                document.Add(img)

        End Select

        ' Code "3" first adds an image anchored at the page origin at 26% scale, then the
        ' bottom-left logo. Every other code gets only the bottom-left logo.
        Select Case valorEmpresa
            Case "3"

                img = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(0, 0) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(26.0F)
                document.Add(img)

                img = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 25) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(6.0F)
                document.Add(img)

            Case Else
                img = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 25) ' http://api.itextpdf.com/itext/com/itextpdf/text/Rectangle.html
                img.ScalePercent(6.0F)
                document.Add(img)

        End Select

    End Sub

End Class
