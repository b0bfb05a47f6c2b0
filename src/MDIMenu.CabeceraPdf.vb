' Stamps a fixed header, footer and logos on every page of a PDF built with iTextSharp, by
' overriding the page-start event of a page event helper. Text is drawn straight onto the writer's
' direct content at absolute coordinates, and images are placed at absolute positions. The drawn
' values come from shared fields such as PDFClienteR, PDFPorra, TotalPaginas and valorEmpresaR, so
' they must be set before the writer starts emitting pages. The company code in valorEmpresaR
' picks which logos and background are drawn.
Imports iTextSharp.text.pdf
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Deployment.Application
Imports System.Security.Cryptography

Imports System.Drawing.Printing
Imports iTextSharp.text
Imports Microsoft.Reporting.WinForms

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    Partial Public Class CClassPDFPageR
        Inherits PdfPageEventHelper

        Public Overrides Sub OnStartPage(ByVal writer As iTextSharp.text.pdf.PdfWriter, ByVal document As iTextSharp.text.Document)
            Dim ITV As PdfContentByte
            Dim cb As PdfContentByte
            Dim img As iTextSharp.text.Image
            Dim color As BaseColor
            Dim fontx As iTextSharp.text.Font
            color = New BaseColor(0, 74, 75)
            fontx = FontFactory.GetFont("Helvetica", 8.0F, 0, color)

            ' Both cb and ITV are taken from writer.DirectContent, so they are the same canvas,
            ' and the black fill set below stays in effect for the footer text.
            cb = writer.DirectContent
#Disable Warning IDE0057 ' Usar sustring
            With cb
#Enable Warning IDE0057 ' Usar sustring
                .BeginText()

                ' SetFontAndSize uses only the BaseFont of the font it is given, so the 12 passed
                ' to GetFont is ignored and the text is drawn at 8 points.
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12.0F, 0).BaseFont, 8.0F)

                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Empresa Ejemplo", 740.0F, 570.0F, 0)
                'Tels
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 000 0000", 740.0F, 560.0F, 0)
                'Correo
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 740.0F, 550.0F, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@empresa.example", 740.0F, 540.0F, 0)

                ' Trim only removes outer spaces: with an empty client and an empty subclient, " -
                ' " becomes "-", so that dash is still printed.
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFClienteR & " - " & PDFSUbclienteR), 28.5F, 510.0F, 0)

                .EndText()
            End With
            ITV = writer.DirectContent
            With ITV
                .BeginText()
                ' The three footer lines are drawn at 6 points and sit 8 points apart, at y 45, 37
                ' and 29.
                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12.0F, 2, color).BaseFont, 6.0F)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65.0F, 45.0F, 0)
                'seq actual
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PDFPorra, 65.0F, 37.0F, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresar & " / CIF: " & PDFCIFr, 65.0F, 29.0F, 0)
                .SetFontAndSize(FontFactory.GetFont("Helvetica", 12.0F, 0).BaseFont, 10.0F)
                .SetColorFill(BaseColor.BLACK)
                ' For the second page of a five-page document this prints "Página: 2/5", so
                ' TotalPaginas must already hold the final count when pages are written.
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & TotalPaginas, 800.0F, 25.0F, 0)

                .EndText()
            End With
            ' PDFPorra is cleared after the first page is stamped, so the document number appears
            ' on page one only and later pages show the label with nothing after it.
            PDFPorra = ""

            ' Codes "1", "3" and "5" share one position and scale, "6" is placed slightly lower,
            ' and any other code gets no top logo.
            Select Case valorEmpresaR
                Case "1"
                    img = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(28, 540)
                    img.ScalePercent(4)
                    document.Add(img)
                Case "3"
                    img = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(28, 540)
                    img.ScalePercent(4)
                    document.Add(img)
                Case "5"
                    img = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(28, 540)
                    img.ScalePercent(4)
                    document.Add(img)
                Case "6"

                    img = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(25, 518)
                    img.ScalePercent(4)
                    document.Add(img)
            End Select

            ' For code "3" a full-page background is added at the origin before the bottom logo,
            ' and every other code gets only the bottom logo.
            Select Case valorEmpresaR
                Case "3"
                    img = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(0, 0)
                    img.ScalePercent(26)
                    document.Add(img)

                    img = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(28, 25)
                    img.ScalePercent(6)
                    document.Add(img)
                Case Else
                    img = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    img.SetAbsolutePosition(28, 25)
                    img.ScalePercent(6)
                    document.Add(img)
            End Select

        End Sub
    End Class

End Class
