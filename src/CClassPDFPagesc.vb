' Draws the page furniture for a wide layout: coordinates reach x 800 and y 570. Each page start
' prints a contact block at the top right, the trimmed client text, and footer lines with the
' version, document number and a fixed company name and tax ID. It also prints a "Página n/total"
' counter from AsignacionVariables.TotalPaginas, which must be set before pages start. The
' top-left logo follows valorEmpresa, and code 3 also gets a full-page background image.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json
Imports System.Net.Http
Public Class CClassPDFPagesc
    Inherits PdfPageEventHelper
    Public Overrides Sub OnStartPage(writer As iTextSharp.text.pdf.PdfWriter, document As iTextSharp.text.Document)

        ' Set on every page whatever valorEmpresa holds, so the footer name and tax ID stay the
        ' same while the logo below still varies.
        AsignacionVariables.PDFEmpresa = "ALFA PERSONAL ETT"
        AsignacionVariables.PDFCIF = "B00000001"
        Dim logo As iTextSharp.text.Image


        Dim color As BaseColor = New BaseColor(0, 74, 75)
        Dim fontNegro As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, Font.NORMAL, color)
        Dim cb As iTextSharp.text.pdf.PdfContentByte
        cb = writer.DirectContent
        With cb
            .BeginText()
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, Font.NORMAL).BaseFont, 8)
            .SetColorFill(BaseColor.BLACK)

            ' Four centred lines at x 740, 10 points apart from y 570 down to 540.
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Grupo Ejemplo", 740, 570, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 740, 560, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 740, 550, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@grupoejemplo.example", 740, 540, 0)

            ' Client text is trimmed and printed left-aligned below the top-left logo area.
            .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.CliE), 28.5, 510, 0)
            .EndText()
        End With
        Dim under As iTextSharp.text.pdf.PdfContentByte
        under = writer.DirectContent
        under.BeginText()
        under.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.ITALIC, color).BaseFont, 6)
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
        ' PDFPorra is printed but not cleared here, so the same number repeats on every page.
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PDFPorra, 65, 37, 0)
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.PDFEmpresa & " / CIF: " & AsignacionVariables.PDFCIF, 65, 29, 0)
        under.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.NORMAL).BaseFont, 10)
        under.SetColorFill(BaseColor.BLACK)
        ' The total is fixed as text when each page starts and is never rewritten at close.
        under.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & AsignacionVariables.TotalPaginas, 800, 25, 0)
        under.EndText()

        Select Case AsignacionVariables.valorEmpresa

            Case "1"
                logo = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 540)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "3"
                logo = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 540)
                logo.ScalePercent(4)
                document.Add(logo)
            Case "5"
                logo = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(28, 540)
                logo.ScalePercent(4)
                document.Add(logo)
            ' The code 6 logo sits 3 points further left and 22 points lower than the others;
            ' codes not listed add no logo here.
            Case "6"
                logo = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                logo.SetAbsolutePosition(25, 518)
                logo.ScalePercent(4)
                document.Add(logo)
        End Select

        ' Code 3 adds a full-page base image from the origin at 26% before the footer logo; every
        ' other value, including unknown codes, gets only the footer logo at (28, 25).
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
