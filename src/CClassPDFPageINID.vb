' Draws a fixed header and footer onto every PDF page as iTextSharp starts it, and adds logos
' picked by a shared company code. The writer calls OnStartPage once per new page, so everything
' here repeats on each page. Text is written straight to the writer's direct content at absolute
' coordinates, while logos go through document.Add at absolute positions. Values are shared
' through AsignacionVariables: this code overwrites the company name and tax id on each page, and
' the footer reads the version, document number and total page count, so those must be set before
' pages are created.
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Public Class CClassPDFPageINID
    Inherits PdfPageEventHelper
    Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)

        AsignacionVariables.PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
        AsignacionVariables.PDFCIF = "B00000000"

        Dim logo As iTextSharp.text.Image
        Dim cb As PdfContentByte
        Dim color4 As New iTextSharp.text.BaseColor(0, 74, 75)
        Dim font9 As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, color4)

        cb = writer.DirectContent

        Dim content As PdfContentByte = cb
        content.BeginText()
        ' Only the BaseFont of the fetched font is used, so the drawn size is 8, not 12.
        content.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
        content.SetColorFill(BaseColor.BLACK)
        content.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 520, 820, 0)
        content.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
        content.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa-ejemplo.example", 520, 800, 0)
        content.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@empresa-ejemplo.example", 520, 790, 0)
        content.EndText()
        ' Clearing this alias leaves cb pointing at the same direct content.
        content = Nothing

        cb = writer.DirectContent
        cb.BeginText()
        ' Only the base font carries over, so color4 has no effect here; the fill set next makes
        ' the footer text black at size 6.
        cb.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.ITALIC, color4).BaseFont, 6)
        cb.SetColorFill(BaseColor.BLACK)
        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PorraDoc, 65, 37, 0)
        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, (Trim(AsignacionVariables.VERSIONsgt)), 65, 29, 0)

        cb.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
        cb.SetColorFill(BaseColor.BLACK)
        ' TotalPaginas must already hold the final count. For example, the third page of a
        ' five-page run shows "Página: 3/5".
        cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & AsignacionVariables.TotalPaginas, 550, 25, 0)
        cb.EndText()

        ' PDFPorra is cleared on every page, after the footer has been drawn.
        AsignacionVariables.PDFPorra = ""
        ' A code outside 1, 3, 5 and 6 gets no header logo.
        Select Case AsignacionVariables.valorEmpresa

            '1 ETT 
            '3 CON OUTSOURCING
            '5 AL DETALLE
            '6 GALVONOR

            Case "1"
                logo = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 790)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "3"
                logo = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 790)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "5"
                logo = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 790)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "6"
                logo = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(25, 790)
                logo.ScalePercent(4)
                document.Add(logo)
        End Select


        ' Code "3" first adds a full-page background image at the origin, scaled to 26%. Every
        ' code, including "3", then gets the same footer logo at (28, 25).
        Select Case AsignacionVariables.valorEmpresa
            Case "3"
                logo = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(0, 0)
                logo.ScalePercent(26)
                document.Add(logo)

                logo = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 25)
                logo.ScalePercent(6)
                document.Add(logo)

            Case Else

                logo = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 25)
                logo.ScalePercent(6)
                document.Add(logo)
        End Select
    End Sub
End Class
