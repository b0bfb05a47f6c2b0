' Draws the running header and footer for a ratios control report built with iTextSharp, through a
' page-event helper nested in the partial Conciliacion form. On each page start, a company code
' picks the legal name, tax id and logos, and the header and footer text is written straight onto
' the page canvas. A template is reserved beside the page label for the total page count. It is
' filled only when the document closes, so the helper must stay attached to the writer until then.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs a column's left and right margins as single-precision values.
    ''' </summary>
    Private Structure stColumna
        Dim MargenDerecho As Single
        Dim MargenIzquierdo As Single
    End Structure

    Partial Public Class CClassPDFPagehrt
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' Shared by every page of one document: it is created on the first page start and filled
        ''' in OnCloseDocument, so all pages show the same total.
        ''' </summary>
        Private plantillaTotal As PdfTemplate

        ''' <summary>
        ''' iTextSharp calls this at the start of every page, so everything drawn here repeats on
        ''' each page.
        ''' </summary>
        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)
            Dim image1, image2 As Image
            ' A code other than 1, 3, 5, 6 or 9 assigns nothing, and PDFEmpresa and PDFCIF keep
            ' whatever values they already held.
            Select Case valorEmpresaVCOn
                Case "1"
                    PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
                    PDFCIF = "B00000001"
                Case "3"
                    PDFEmpresa = "PRIVAVIA OUTSOURCING"
                    PDFCIF = "B00000003"
                Case "5"
                    PDFEmpresa = "PRIVAVIA AL DETALLE"
                    PDFCIF = "B00000005"
                Case "6"
                    PDFEmpresa = "GALVONOR DREAMS"
                    PDFCIF = "B00000006"
                Case "9"
                    PDFEmpresa = "SERVICIOS DE OUTSOURCING PARA HORECA"
                    PDFCIF = "B00000009"
            End Select

            Dim vfont As Font
            Dim colorCorporativo As New BaseColor(0, 74, 75)
            vfont = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, colorCorporativo)
            Dim cb As PdfContentByte = writer.DirectContent

            With cb
                .BeginText()
                ' Only the BaseFont of the font is used here, so its size of 12 is ignored and the
                ' text is drawn at 14.
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 14)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "CONTROL RATIOS", 340, 540, 0.0)
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 740, 570, 0.0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 000 0000", 740, 560, 0.0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.gruposherco.example", 740, 550, 0.0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@gruposherco.example", 740, 540, 0.0)
                ' Trim only removes outer spaces, so if client and subclient are both blank the
                ' line still prints "-".
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFCliente & " - " & PDFSUbcliente), 28.5, 510, 0.0)
                .EndText()
            End With
            ' The current date is cut from its culture-formatted string at characters 1–2, 4–5 and
            ' 7–10, which yields day, month and year only under a dd/MM/yyyy format.
            Dim mes = Mid(Date.Now, 4, 2)
            Dim dia = Mid(Date.Now, 1, 2)
            Dim anyo = Mid(Date.Now, 7, 4)
            Dim cb1 As PdfContentByte = writer.DirectContent
            With cb1
                .BeginText()
                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, colorCorporativo).BaseFont, 6)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0.0)
                ' The footprint is year, month and day as digits (yyyyMMdd), followed directly by
                ' IDEmployee and letraE with no separator.
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PDFPorra & " / Huella: " & anyo & mes & dia & IDEmpleado & letraE, 65, 37, 0.0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresa & " / CIF: " & PDFCIF, 65, 29, 0.0)

                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                .SetColorFill(BaseColor.BLACK)
                ' The total after the slash comes from a template that is filled in when the document closes.
                .ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Página: " & writer.PageNumber & "/", 800, 18, 0.0)

                .EndText()
            End With
            ' The template is 30 by 12 points. It is created once and placed on every page, so
            ' filling it at close updates all pages at once.
            If plantillaTotal Is Nothing Then plantillaTotal = cb1.CreateTemplate(30, 12)
            ' Set at x 800, where the right-aligned "Página: n/" text ends, so the total appears
            ' right after the slash.
            cb1.AddTemplate(plantillaTotal, 800, 18)
            ' Cleared after being printed, so a later page prints an empty document number unless
            ' PDFPorra is set again before that page starts.
            PDFPorra = ""

            ' Logo placement depends on the code: 28,540 at 4% for codes 1, 3 and 5, and 25,518
            ' for codes 6 and 9, with code 9 scaled to 15%.
            Select Case valorEmpresaVCOn
                Case "1"
                    image1 = ImagenPDF.GetInstance(My.Resources.logoETT, Drawing.Imaging.ImageFormat.Png)
                    image1.SetAbsolutePosition(28, 540)
                    image1.ScalePercent(4)
                    document.Add(image1)
                Case "3"
                    image1 = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, Drawing.Imaging.ImageFormat.Png)
                    image1.SetAbsolutePosition(28, 540)
                    image1.ScalePercent(4)
                    document.Add(image1)
                Case "5"
                    image1 = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, Drawing.Imaging.ImageFormat.Png)
                    image1.SetAbsolutePosition(28, 540)
                    image1.ScalePercent(4)
                    document.Add(image1)
                Case "6"
                    image1 = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, Drawing.Imaging.ImageFormat.Png)
                    image1.SetAbsolutePosition(25, 518)
                    image1.ScalePercent(4)
                    document.Add(image1)
                Case "9"
                    image1 = ImagenPDF.GetInstance(My.Resources.LOGO_HORECA, Drawing.Imaging.ImageFormat.Png)
                    image1.SetAbsolutePosition(25, 518)
                    image1.ScalePercent(15)
                    document.Add(image1)
            End Select

            ' Only code 3 gets a full-page background at the origin, added before the bottom logo.
            ' Every code adds the same logo at 28,25.
            Select Case valorEmpresaVCOn
                Case "3"
                    image1 = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, Drawing.Imaging.ImageFormat.Png)
                    image1.SetAbsolutePosition(0, 0)
                    image1.ScalePercent(26)
                    document.Add(image1)

                    image2 = ImagenPDF.GetInstance(My.Resources.logosgm, Drawing.Imaging.ImageFormat.Png)
                    image2.SetAbsolutePosition(28, 25)
                    image2.ScalePercent(6)
                    document.Add(image2)
                Case Else
                    image2 = ImagenPDF.GetInstance(My.Resources.logosgm, Drawing.Imaging.ImageFormat.Png)
                    image2.SetAbsolutePosition(28, 25)
                    image2.ScalePercent(6)
                    document.Add(image2)
            End Select


        End Sub

        ''' <summary>
        ''' Returns early if no page ever started. Otherwise it passes size 10, matching the page
        ''' label's font size, and clears the template so another document gets a fresh one.
        ''' </summary>
        Public Overrides Sub OnCloseDocument(writer As PdfWriter, document As Document)
            If plantillaTotal Is Nothing Then Return
            CClassPDFPageN.EscribirTotalPaginas(plantillaTotal, writer, 10)
            plantillaTotal = Nothing
        End Sub
    End Class


End Class
