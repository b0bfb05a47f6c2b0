' Draws a letterhead and footer on every page of a PDF built with iTextSharp, and adds two repaint
' tweaks for this form to cut flicker. The nested page-event helper picks a company name, tax id
' and logos from the shared code valoremprVFPDF. It writes contact and client text, then a footer
' with a document number, a date-based stamp and the page number. It reads shared values
' (PDFCliente, PDFSUbcliente, PDFPorra, IDEmpleado, letraE, VERSIONsgt) and clears PDFPorra after
' use, so that number appears only on the page drawn first after it was set.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1VFCI_Scroll(sender As Object, e As ScrollEventArgs) Handles DataGridView1VFCI.Scroll
        ' Forces the whole grid to repaint on each scroll rather than only the newly exposed
        ' strip.
        DataGridView1VFCI.Invalidate()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' Turns on double buffering once the window handle exists, so the form paints off-screen
        ' first and flickers less.
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' iTextSharp calls OnStartPage at the start of each new page, so everything drawn here repeats
    ''' on every page.
    ''' </summary>
    Public Class CClassPDFPage
        Inherits PdfPageEventHelper

        ' This method is called when a page starts
        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)
            ' An unmatched code leaves PDFEmpresa and PDFCIF as set by the previous call. Codes
            ' "6" and "9" print the same CIF.
            Select Case valoremprVFPDF
                Case "1"
                    PDFEmpresa = "EMPRESA UNO"
                    PDFCIF = "B00000001"
                Case "3"
                    PDFEmpresa = "EMPRESA DOS"
                    PDFCIF = "B00000002"
                Case "5"
                    PDFEmpresa = "EMPRESA TRES"
                    PDFCIF = "B00000003"
                Case "6"
                    PDFEmpresa = "EMPRESA CUATRO"
                    PDFCIF = "B00000004"
                Case "9"
                    PDFEmpresa = "EMPRESA CINCO"
                    PDFCIF = "B00000004"
            End Select

            Dim CifColor As BaseColor = New BaseColor(0, 74, 75)
            Dim SmallFont As Font
            SmallFont = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, CifColor)

            'escribir informaciòn sobre el grupo en el documento.
            Dim cb As PdfContentByte
            cb = writer.DirectContent

            With cb
                .BeginText()
                ' Only the BaseFont of the 12-point font is used; the size actually applied is 8.
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                ' Alignment 1 centres each line on x = 740, with the lines stepping down 10 points
                ' from y = 570.
                .ShowTextAligned(1, "Grupo Ejemplo", 800 - 60, 570, 0)
                .ShowTextAligned(1, "Tel 91 000 0000", 800 - 60, 560, 0)
                .ShowTextAligned(1, "www.grupoejemplo.example", 800 - 60, 550, 0)
                .ShowTextAligned(1, "verificacion@grupoejemplo.example", 800 - 60, 540, 0)
                ' Trim only strips the outer spaces, so an empty client and subclient still print
                ' "-".
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFCliente & " - " & PDFSUbcliente), 28.5, 510, 0)
                .EndText()
            End With

            ' Mid cuts the date's culture-formatted text and assumes dd/MM/yyyy. For example,
            ' "07/03/2024 10:15:00" gives dia "07", mes "03" and ano "2024".
            Dim mes = Mid(System.DateTime.Now, 4, 2)
            Dim dia = Mid(System.DateTime.Now, 1, 2)
            Dim ano = Mid(System.DateTime.Now, 7, 4)

            cb = writer.DirectContent

            cb.BeginText()
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, CifColor).BaseFont, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0)
            ' The stamp joins year, month and day with IDEmpleado and letraE, for example
            ' "20240307" followed by the employee id and letter.
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PDFPorra & " / Huella: " & ano & mes & dia & IDEmpleado & letraE, 65, 37, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresa & " / CIF: " & PDFCIF, 65, 29, 0)
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
            cb.SetColorFill(BaseColor.BLACK)
            ' The page number is centred on x = 800 near the bottom edge.
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber, 780 + 20, 18, 0)
            cb.EndText()

            ' Clearing here means later pages print an empty document number unless PDFPorra is
            ' set again.
            PDFPorra = ""

            Dim LogoAux As iTextSharp.text.Image
            'hoja, leyenda imagen
            Select Case valoremprVFPDF
                Case "1"
                    LogoAux = ImagenPDF.GetInstance(My.Resources.logoETT, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(28, 540)
                    LogoAux.ScalePercent(4.0F)
                    document.Add(LogoAux)
                Case "3"
                    LogoAux = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(28, 540)
                    LogoAux.ScalePercent(4.0F)
                    document.Add(LogoAux)
                Case "5"
                    LogoAux = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(28, 540)
                    LogoAux.ScalePercent(4.0F)
                    document.Add(LogoAux)
                Case "6"
                    LogoAux = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(25, 518)
                    LogoAux.ScalePercent(4.0F)
                    document.Add(LogoAux)
                Case "9"
                    LogoAux = ImagenPDF.GetInstance(My.Resources.LOGO_HORECA, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(25, 518)
                    LogoAux.ScalePercent(15.0F)
                    document.Add(LogoAux)
            End Select
            ' Code "3" also gets a background image anchored at the page origin. Every code,
            ' matched or not, gets the small bottom-left logo at (28, 25).
            Select Case valoremprVFPDF
                Case "3"
                    'base superior de partes.
                    LogoAux = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(0, 0)
                    LogoAux.ScalePercent(26.0F)
                    document.Add(LogoAux)
                    LogoAux = ImagenPDF.GetInstance(My.Resources.logosgm, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(28, 25)
                    LogoAux.ScalePercent(6.0F)
                    document.Add(LogoAux)
                Case Else
                    LogoAux = ImagenPDF.GetInstance(My.Resources.logosgm, Imaging.ImageFormat.Png)
                    LogoAux.SetAbsolutePosition(28, 25)
                    LogoAux.ScalePercent(6.0F)
                    document.Add(LogoAux)
            End Select

        End Sub

    End Class

End Class
