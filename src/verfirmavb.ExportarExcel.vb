' Exports the visible columns of DataGridView1VERF to a new Excel worksheet, keeps a few filter
' check boxes consistent, and holds a PDF page-event helper that draws a header, footer, logos and
' page counter on each page. The PDF helper reads and writes shared fields of AsignacionVariables:
' the company code selects the company name, tax ID and logos, and the document number is cleared
' after the first page. The total page count is drawn through one template that is placed on each
' page and filled only when the document closes.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json


Partial Public Class verfirmavb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking CheckBox7VERF locks CheckBox8VERF. Unchecking it unlocks CheckBox8VERF but leaves
    ''' that box's checked state unchanged.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7VERF.CheckedChanged
        If CheckBox7VERF.Checked = True Then
            CheckBox8VERF.Enabled = False
        Else
            CheckBox8VERF.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the sheet with the grid's visible column headers in row 7 and the data from row 8
    ''' down. Hidden columns are skipped, so the Excel columns stay contiguous. For example, if grid
    ''' columns 0, 2 and 3 are visible, they land in Excel columns 1, 2 and 3.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cursor = Cursors.WaitCursor
        Dim Columnas As Integer
        Dim filas As Integer
        Dim contador As Integer
        Dim OCelda As Object
        Dim izq, arriba As Single
        Dim ancho, alto As Double


        'Start Excel and get Application object.
        Dim objCuaderno As New Microsoft.Office.Interop.Excel.Application
        Dim libroTrabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        libroTrabajo = objCuaderno.Workbooks.Add
        hoja = libroTrabajo.Worksheets.Add()

        ' Hacemos referencia a las últimas columnas y filas utilizadas en el Datagridview.
        Columnas = DataGridView1VERF.ColumnCount
        filas = DataGridView1VERF.RowCount

        ' contador is the next free Excel column for headers. It advances only when a visible
        ' column is written.
        contador = 1

        For x = 1 To Columnas
            If DataGridView1VERF.Columns(x - 1).Visible = True Then
                hoja.Cells(7, contador) = DataGridView1VERF.Columns(x - 1).HeaderText.ToString
                hoja.Cells(7, contador).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSeaGreen)
                hoja.Cells(7, contador).Font.Bold = True
                contador = contador + 1
            End If
        Next

        'cells(fila,columna)
        Dim y As Integer
        y = 1

        ' Grid row f goes to sheet row f + 8, right under the header row. y restarts at 1 for each
        ' row so it matches the header layout.
        For f = 0 To filas - 1
            For xx = 0 To Columnas - 1
                If DataGridView1VERF.Columns(xx).Visible = True Then
                    ' Grid columns 14 and 15 (zero-based) are written only when they hold a
                    ' TimeSpan, as "hh:mm" text. For example, 8 h 5 min becomes "08:05". y still
                    ' advances, so a non-TimeSpan value leaves that cell blank without shifting
                    ' later columns.
                    If xx = 14 Or xx = 15 Then
                        Dim valorCelda = DataGridView1VERF.Rows(f).Cells(xx).Value
                        If TypeOf valorCelda Is System.TimeSpan Then
                            Dim valor As System.TimeSpan = valorCelda
                            Dim s As String = valor.ToString("hh\:mm")
                            hoja.Cells(f + 8, y) = s
                        End If
                    Else
                        hoja.Cells(f + 8, y) = DataGridView1VERF.Rows(f).Cells(xx).Value
                    End If
                    y = y + 1
                End If
            Next
            y = 1
        Next

        hoja.Rows(7).Font.Bold = 1
        ' HorizontalAlignment 3 is Excel's centre alignment for the header row.
        hoja.Rows(7).HorizontalAlignment = 3

        'Autofit columns
        hoja.Columns.AutoFit()

        'PONER ENCABEZADO TABLAS
        OCelda = hoja.Cells(1, 1)
        ancho = OCelda.Offset(0, 1).Left - OCelda.Left
        izq = OCelda.Left + (ancho / 2) - 120.0
        If izq < 1 Then izq = 1
        alto = OCelda.Offset(1, 0).Top - OCelda.Top
        arriba = OCelda.Top + (alto / 2) - 77.5
        If arriba < 1 Then arriba = 1
        ' The title goes in cell D3, with wrapping off so the large text spills across the
        ' neighbouring cells instead of growing the row.
        With hoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        hoja.Cells(3, 4).value = "Listado firmas"

        'Se visualiza el libro de Excel
        objCuaderno.Application.Visible = True
        hoja = Nothing
        libroTrabajo = Nothing
        objCuaderno = Nothing
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' This handler and the next one make the two boxes mutually exclusive while still allowing
    ''' both to be unchecked. Unchecking the other box fires its handler, but that handler acts only
    ''' on a check, so the two do not loop.
    ''' </summary>
    Private Sub CheckBoxreal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxreal.CheckedChanged
        If CheckBoxreal.Checked = True Then
            CheckBoxcontra.Checked = False
        End If
    End Sub

    Private Sub CheckBoxcontra_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxcontra.CheckedChanged
        If CheckBoxcontra.Checked = True Then
            CheckBoxreal.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Page-event helper for iTextSharp: OnStartPage draws fixed content on each new page, and
    ''' OnCloseDocument completes the page total.
    ''' </summary>
    Public Class CClassPDFPage
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' Created on the first page, then reused on every page so that all pages show the same
        ''' total once it is written at close.
        ''' </summary>
        Private totalPaginas As PdfTemplate

        Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)
            ' Maps the company code to a name and tax ID stored in AsignacionVariables for the
            ' footer. Any other code leaves the values from the previous run in place.
            Select Case AsignacionVariables.valoremprVFPDF
                Case "1"
                    AsignacionVariables.PDFEmpresa = "EMPRESA ALFA (TRABAJO TEMPORAL)"
                    AsignacionVariables.PDFCIF = "B00000001"
                Case "3"
                    AsignacionVariables.PDFEmpresa = "EMPRESA BETA"
                    AsignacionVariables.PDFCIF = "B00000003"
                Case "5"
                    AsignacionVariables.PDFEmpresa = "EMPRESA GAMMA"
                    AsignacionVariables.PDFCIF = "B00000005"
                Case "6"
                    AsignacionVariables.PDFEmpresa = "EMPRESA DELTA"
                    AsignacionVariables.PDFCIF = "B00000006"
            End Select

            'VARIABLE CON COLOR PARA TEXTOS DE PDFs
            Dim boxFillColor As BaseColor
            boxFillColor = New BaseColor(0, 74, 75)

            Dim boxFont1 As Font
            boxFont1 = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, boxFillColor)
            Dim cbCabecera As PdfContentByte
            cbCabecera = writer.DirectContent

            'CABECERA RECIBO TEXTO DERECHA
            With cbCabecera
                .BeginText()
                ' Only the BaseFont of the 12-point font is used, so the header text is drawn at
                ' size 8.
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Grupo Ejemplo", 740, 570, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 000 0000", 740, 560, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupoejemplo.example", 740, 550, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@grupoejemplo.example", 740, 540, 0)

                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.PDFCliente), 28.5, 510, 0)

                .EndText()
            End With

            'PIE PAGINA DERECHA
            Dim mes, dia, anio As Object
            ' Date.Now is converted to a string using the current culture, and the day, month and
            ' year are cut out by position. These positions assume a dd/MM/yyyy layout.
            mes = Mid(Date.Now, 4, 2)
            dia = Mid(Date.Now, 1, 2)
            anio = Mid(Date.Now, 7, 4)

            Dim cb As PdfContentByte = writer.DirectContent
            cb.BeginText()
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, boxFillColor).BaseFont, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 65, 45, 0)
            ' The fingerprint joins year, month and day (yyyyMMdd) with the employee ID and
            ' letraE.
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PDFPorra & " / Huella: " & anio & mes & dia & AsignacionVariables.IDEmpleado & AsignacionVariables.letraE, 65, 37, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.PDFEmpresa & " / CIF: " & AsignacionVariables.PDFCIF, 65, 29, 0)

            'numero pagina
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
            cb.SetColorFill(BaseColor.BLACK)
            ' The text ends with "/" so that the total template placed after it completes the page
            ' counter.
            Dim textoPagina As String = "Página: " & writer.PageNumber & "/"
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, textoPagina, 800, 18, 0)
            cb.EndText()
            If totalPaginas Is Nothing Then totalPaginas = writer.DirectContent.CreateTemplate(30, 16)
            ' The text is centred on x = 800, so it ends at 800 plus half its width, and the
            ' template starts there. For example, text 40 points wide puts the template at x =
            ' 820.
            cb.AddTemplate(totalPaginas, 800 + FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont.GetWidthPoint(textoPagina, 10) / 2, 18)

            ' The document number is cleared after the first page's footer is drawn, so later
            ' pages print it empty unless the caller sets it again.
            AsignacionVariables.PDFPorra = ""


            ' Adds the company logo near the top left of the page; code 6 uses its own position.
            ' An unmatched code adds no logo.
            Select Case AsignacionVariables.valoremprVFPDF
                Case "1"
                    Dim imagenETT As iTextSharp.text.Image
                    imagenETT = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    imagenETT.SetAbsolutePosition(28, 540)
                    imagenETT.ScalePercent(4)
                    document.Add(imagenETT)
                Case "3"
                    Dim imagenCONOUTSOURCING As iTextSharp.text.Image
                    imagenCONOUTSOURCING = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    imagenCONOUTSOURCING.SetAbsolutePosition(28, 540)
                    imagenCONOUTSOURCING.ScalePercent(4)
                    document.Add(imagenCONOUTSOURCING)
                Case "5"
                    Dim imagenALDETALLE As iTextSharp.text.Image
                    imagenALDETALLE = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    imagenALDETALLE.SetAbsolutePosition(28, 540)
                    imagenALDETALLE.ScalePercent(4)
                    document.Add(imagenALDETALLE)
                Case "6"
                    Dim imagenGALVONOR As iTextSharp.text.Image
                    imagenGALVONOR = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    imagenGALVONOR.SetAbsolutePosition(25, 518)
                    imagenGALVONOR.ScalePercent(4)
                    document.Add(imagenGALVONOR)
            End Select

            'DIFERENTE LOGO
            Select Case AsignacionVariables.valoremprVFPDF
                Case "3"
                    Dim imagenCONOUTSOURCINGbase As iTextSharp.text.Image
                    imagenCONOUTSOURCINGbase = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                    imagenCONOUTSOURCINGbase.SetAbsolutePosition(0, 0)
                    imagenCONOUTSOURCINGbase.ScalePercent(26)
                    document.Add(imagenCONOUTSOURCINGbase)

                    Dim imagenosgm1 As iTextSharp.text.Image
                    imagenosgm1 = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    imagenosgm1.SetAbsolutePosition(28, 25)
                    imagenosgm1.ScalePercent(6)
                    document.Add(imagenosgm1)
                Case Else
                    Dim imagenosgm2 As iTextSharp.text.Image
                    imagenosgm2 = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    imagenosgm2.SetAbsolutePosition(28, 25)
                    imagenosgm2.ScalePercent(6)
                    document.Add(imagenosgm2)
            End Select
        End Sub

        Public Overrides Sub OnCloseDocument(ByVal writer As PdfWriter, ByVal document As Document)
            ' If no page was ever started, the template does not exist and there is nothing to
            ' fill. Setting it to Nothing afterwards means a repeated close writes nothing.
            If totalPaginas Is Nothing Then Return
            CClassPDFPageN.EscribirTotalPaginas(totalPaginas, writer, 10)
            totalPaginas = Nothing
        End Sub

    End Class


End Class
