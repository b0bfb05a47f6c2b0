' Draws a header, a page number and a company logo on every PDF page as iText starts it, by
' overriding the page-start event. Text goes straight onto the writer's direct content. The logo
' is chosen by the global ElValorEmpresa and added to the document at an absolute position. None
' of this runs unless the class is set as the writer's page event handler.
Imports Microsoft.VisualBasic
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.draw
Public Class CClassPDFPage
    Inherits PdfPageEventHelper

    Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)

        Dim cb As PdfContentByte = writer.DirectContent

        cb.BeginText()
        ' Only the BaseFont of the Helvetica Bold font is used, so its size of 12 is ignored and
        ' the text is drawn at 8 points. The three lines are centred on x=540 and step down 10
        ' points, from y=800 to y=780.
        cb.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
        cb.SetColorFill(BaseColor.BLACK)
        cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 540, 800, 0)
        cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 555 0100", 540, 790, 0)
        cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.gruposherco.example", 540, 780, 0)
        cb.EndText()


        Dim cb2 As PdfContentByte = writer.DirectContent


        cb2.BeginText()
        cb2.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
        cb2.SetColorFill(BaseColor.BLACK)
        ' PageNumber is read as the page starts, so the footer shows the number of the page being
        ' begun.
        cb2.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber, 540, 25, 0)
        cb2.EndText()


        ' Values other than "1", "3", "5" and "6" add no logo. Each logo is scaled to 4 percent
        ' and pinned near the top left corner.
        Dim png As iTextSharp.text.Image

        'para escritorio 
        Select Case ElValorEmpresa
            Case "1"
                png = ImagenPDF.GetInstance(My.Resources.logoETT, Imaging.ImageFormat.Png)

                png.SetAbsolutePosition(22, 770)
                png.ScalePercent(4)
                document.Add(png)
            Case "3"
                png = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, Imaging.ImageFormat.Png)
                png.SetAbsolutePosition(22, 770)
                png.ScalePercent(4)
                document.Add(png)
            Case "5"
                png = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, Imaging.ImageFormat.Png)
                png.SetAbsolutePosition(22, 770)
                png.ScalePercent(4)
                document.Add(png)
            Case "6"
                png = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, Imaging.ImageFormat.Png)
                png.SetAbsolutePosition(20, 770)
                png.ScalePercent(4)
                document.Add(png)
        End Select


    End Sub
End Class
