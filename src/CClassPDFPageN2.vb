' Stamps every page of an iTextSharp document with a footer, side artwork and logos, and fills in
' a "page n of total" count once the document is finished. A 30×16 template is created when the
' document opens, placed after the "Página: n/" label on each page, and written by
' CClassPDFPageN.EscribirTotalPaginas when the document closes, so each page shows the final
' total. Company name, tax ID, document number and employee ID come from fields in
' AsignacionVariables, which this handler also writes.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlClient
Imports System.Data.DataTable
Imports System.Drawing.Printing


Public Class CClassPDFPageN2
    Inherits PdfPageEventHelper

    ''' <summary>
    ''' Holds the total page count, which is unknown until the document closes, so every page
    ''' references this one template.
    ''' </summary>
    Private plantillaTotal As PdfTemplate

    Public Overrides Sub OnOpenDocument(ByVal writer As PdfWriter, ByVal document As Document)
        ' Must run before any page starts, because OnStartPage places this template on every page.
        plantillaTotal = writer.DirectContent.CreateTemplate(30, 16)
    End Sub

    Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)

        ' Sets the company name and CIF used in the footer. For any other code, both keep whatever
        ' values they already had.
        Select Case AsignacionVariables.valorEmpresa
            Case "1"
                AsignacionVariables.PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
                AsignacionVariables.PDFCIF = "B00000001"
            Case "3"
                AsignacionVariables.PDFEmpresa = "PRIVAVIA OUTSOURCING"
                AsignacionVariables.PDFCIF = "B00000002"
            Case "5"
                AsignacionVariables.PDFEmpresa = "PRIVAVIA AL DETALLE"
                AsignacionVariables.PDFCIF = "B00000003"
            Case "6"
                AsignacionVariables.PDFEmpresa = "GALVONOR DREAMS"
                AsignacionVariables.PDFCIF = "B00000004"
        End Select

        Dim Color As New BaseColor(0, 74, 75)
        Dim fuente As Font = FontFactory.GetFont("Helvetica", 8, Font.NORMAL, Color)
        Dim img As iTextSharp.text.Image

        Dim Cabecera As PdfContentByte

        Cabecera = writer.DirectContent

        With Cabecera
            .BeginText()
            .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, Font.NORMAL).BaseFont, 8)
            .SetColorFill(BaseColor.BLACK)
            .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, Font.NORMAL).BaseFont, 10)
            .SetColorFill(BaseColor.BLACK)
            .EndText()
        End With

        'Month
        Dim mes = Mid(DateTime.Now, 4, 2)
        'Day
        Dim dia = Mid(DateTime.Now, 1, 2)
        'Year
        Dim año = Mid(DateTime.Now, 7, 4)

        'Get CurrentDateTime
        Dim CurrentDateTime As String = DateTime.Now.ToString("yyyyMMddHH:mm:ss")

        'Hour
        Dim CDTHour As String = Mid(CurrentDateTime, 9, 2)
        'Minutes
        Dim CDTMinutes As String = Mid(CurrentDateTime, 12, 2)
        'Seconds
        Dim CDTSeconds As String = Mid(CurrentDateTime, 15, 2)


        Dim Contentbites As PdfContentByte

        Contentbites = writer.DirectContent

        Contentbites.BeginText()

        Contentbites.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, Font.ITALIC, Color).BaseFont, 10)
        Dim FechaImpresion As String = Format(AsignacionVariables.USUARIOTXT, "Long Date")
        Contentbites.ShowTextAligned(PdfContentByte.ALIGN_LEFT, FechaImpresion, 410.0F, 710, 0)

        Contentbites.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, Font.ITALIC, Color).BaseFont, 5)

        Contentbites.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión (" & AsignacionVariables.VERSIONsgt & ")", 170.0F, 37, 0)
        ' The fingerprint joins year, month, day, hour, minutes, seconds and employee ID into one
        ' digit string.
        Contentbites.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PDFPorra & " / Huella: " & año & mes & dia & CDTHour & CDTMinutes & CDTSeconds & AsignacionVariables.IDEmpleado, 170.0F, 30, 0)
        Contentbites.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.PDFEmpresa & " / CIF: " & AsignacionVariables.PDFCIF, 170.0F, 23, 0)

        Contentbites.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont, 8)
        Contentbites.SetColorFill(BaseColor.BLACK)
        Contentbites.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Página: " & writer.PageNumber & "/", 550, 25, 0)
        Contentbites.EndText()
        Contentbites.AddTemplate(plantillaTotal, 550, 25)
        ' Cleared after being stamped, so later pages show an empty document number unless it is
        ' set again before they start.
        AsignacionVariables.PDFPorra = ""


        img = ImagenPDF.GetInstance(My.Resources.lateralconciliacion2, Imaging.ImageFormat.Png)
        ' Absolute positioning pins the side image to the page's lower-left corner, independent of
        ' the text flow.
        img.SetAbsolutePosition(0, 0)
        img.ScalePercent(24)

        document.Add(img)


        ' Chooses the header logo by company. Code "6" sits 20 points lower than the others, and
        ' any other code adds no logo.
        Select Case AsignacionVariables.valorEmpresa
            Case "1"
                img = ImagenPDF.GetInstance(My.Resources.logoETT, Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(480, 795)
                img.ScalePercent(4)
                document.Add(img)
            Case "3"
                img = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(480, 795)
                img.ScalePercent(4)
                document.Add(img)
            Case "5"
                img = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(480, 795)
                img.ScalePercent(4)
                document.Add(img)
            Case "6"
                img = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(480, 775)
                img.ScalePercent(4)
                document.Add(img)
        End Select

        img = ImagenPDF.GetInstance(My.Resources.logosgm, Imaging.ImageFormat.Png)
        img.SetAbsolutePosition(135, 20)
        img.ScalePercent(6)
        document.Add(img)

    End Sub

    Public Overrides Sub OnCloseDocument(ByVal writer As PdfWriter, ByVal document As Document)
        ' Writes the final page count into the shared template at font size 8, updating every page
        ' that references it.
        CClassPDFPageN.EscribirTotalPaginas(plantillaTotal, writer, 8)
    End Sub

End Class
