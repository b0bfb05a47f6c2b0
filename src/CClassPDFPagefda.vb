' Draws the same header and footer on every page of a PDF built with iTextSharp, hooking the
' page-start event that iText raises for each new page. Header and footer text is written to the
' writer's direct content, and logos are added to the document. All per-company choices come from
' shared AsignacionVariables state, which this code also rewrites on each page.
Option Explicit On
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Public Class CClassPDFPagefda
    Inherits PDFPageEventHelper

    ''' <summary>
    ''' Nothing carries over between calls, so each page gets identical content except the page
    ''' number.
    ''' </summary>
    Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As iTextSharp.text.Document)
        AsignacionVariables.PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
        AsignacionVariables.PDFCIF = "B00000000"
        Dim img As iTextSharp.text.Image


        Dim customcolor = New iTextSharp.text.BaseColor(0, 74, 75)
        Dim f = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, customcolor)
        Dim cb As PdfContentByte


        Dim cb2 As PdfContentByte
        cb2 = writer.DirectContent

        ' Only the BaseFont is kept, so the 12 passed here is ignored; SetFontAndSize below sets
        ' the size to 8.
        Dim bfbold As BaseFont = FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont

        ' Four centred header lines at x=520, stepping down 10 points from y=820 to y=790.
        With cb2
            .BeginText()
            .SetFontAndSize(bfbold, 8)

            .SetColorFill(BaseColor.BLACK)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 520, 820, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 555 0100", 520, 810, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.gruposherco.example", 520, 800, 0)
            .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@gruposherco.example", 520, 790, 0)

            .EndText()


        End With


        cb = writer.DirectContent
        ' Three 6-point italic footer lines at x=65, stepping down 8 points from y=45 to y=29,
        ' followed by a 10-point page number at x=550.
        cb.BeginText()
        cb.SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, customcolor).BaseFont, 6)

        cb.SetColorFill(BaseColor.BLACK)
        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PorraDoc, 65, 37, 0)
        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.PDFEmpresa & " / CIF: " & AsignacionVariables.PDFCIF, 65, 29, 0)
        cb.SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
        cb.SetColorFill(BaseColor.BLACK)
        ' writer.PageNumber is the page being started, so the first page shows "Página: 1".
        cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber, 550, 25, 0)


        cb.EndText()

        ' Cleared on every page start; nothing in this method reads it afterwards.
        AsignacionVariables.PDFPorra = ""
        ' Only "1", "3", "5" and "6" get a top-left logo at y=790, scaled to 4%; any other value,
        ' including an empty string, leaves the header without one.
        Select Case AsignacionVariables.valorEmpresa
            Case "1"
                img = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 790)
                img.ScalePercent(4)
                document.Add(img)
            Case "3"
                img = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 790)
                img.ScalePercent(4)
                document.Add(img)
            Case "5"
                img = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                img.SetAbsolutePosition(28, 790)
                img.ScalePercent(4)
                document.Add(img)
            Case "6"
                img = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                ' This case alone uses x=25 instead of 28.
                img.SetAbsolutePosition(25, 790)
                img.ScalePercent(4)
                document.Add(img)
        End Select


        ' Independent of the first Select: "3" first places a background image at the origin,
        ' scaled to 26%, then the bottom-left logo at (28,25), 6%; every other value gets only
        ' that logo.
        Select Case AsignacionVariables.valorEmpresa
            Case "3"

                'LOGOS CLIENTE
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
