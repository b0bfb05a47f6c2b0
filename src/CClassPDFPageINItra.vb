' Draws the same fixed header and footer on every page as it starts: a centred contact block near
' the top right, footer lines with the program version and document number, and a "Página n/total"
' counter. The total is read from shared state, so AsignacionVariables.TotalPaginas must already
' hold the final count before the first page opens.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json
Imports System.Net.Http
Public Class CClassPDFPageINItra
    Inherits PdfPageEventHelper
    Public Overrides Sub OnStartPage(writer As iTextSharp.text.pdf.PdfWriter, document As iTextSharp.text.Document)

        Dim logo As iTextSharp.text.Image

        Dim color As BaseColor = New BaseColor(0, 74, 75)
        Dim fontNegro As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, Font.NORMAL, color)
        Dim cb As iTextSharp.text.pdf.PdfContentByte
        cb = writer.DirectContent
        With cb
            .BeginText()
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, Font.NORMAL).BaseFont, 8)
            .SetColorFill(BaseColor.BLACK)

            ' Four centred lines at x 520, stepping down 10 points from y 800 to 770.
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Grupo Ejemplo", 520, 800, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 790, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 520, 780, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@grupoejemplo.example", 520, 770, 0)
            .EndText()

        End With
        Dim under As iTextSharp.text.pdf.PdfContentByte
        under = writer.DirectContent
        under.BeginText()

        under.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.ITALIC, color).BaseFont, 6)
        under.SetColorFill(BaseColor.BLACK)

        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 65, 29, 0)
        under.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.NumDocPdfPH, 65, 37, 0)

        under.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont, 10)
        under.SetColorFill(BaseColor.BLACK)

        ' The total is joined into the text when the page starts and is never redrawn later,
        ' unlike the template used in CClassPDFPageN.
        under.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & AsignacionVariables.TotalPaginas, 550, 25, 0)
        under.EndText()
        ' Clears PDFPorra, which this handler does not print; NumDocPdfPH is left as it is, so the
        ' same number repeats on every page.
        AsignacionVariables.PDFPorra = ""
    End Sub
End Class
