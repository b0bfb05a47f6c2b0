' Exports the visible columns of DataGridView2ncul to a new Excel worksheet, adding a shaded
' header row, date formatting on two columns, a logo and a title, and then leaves the workbook
' open for the user. The separate page-event class draws fixed text and images on each PDF page as
' it begins. It reads shared values from AsignacionVariables, which must be set before the page
' starts, and it clears PDFPorra on every page.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO.File

Partial Public Class ListadoCursos
    Inherits System.Windows.Forms.Form

    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

    ''' <summary>
    ''' Builds the sheet in a fixed order: headers, then data, formats, AutoFit, picture and title.
    ''' Headers and data are each written through Value2 in a single range assignment rather than
    ''' cell by cell.
    ''' </summary>
    Private Sub PictureBox2CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPIS.Click

        Cursor = Cursors.WaitCursor

        Dim Xlapp As Microsoft.Office.Interop.Excel.Application
        Dim XWb As Microsoft.Office.Interop.Excel.Workbook
        Dim Xhoja As Microsoft.Office.Interop.Excel.Worksheet

        Dim TotalColumnas As Integer
        Dim TotalFilas As Integer

        'Añadimos la aplicación
        Xlapp = New Microsoft.Office.Interop.Excel.Application
        'Añadimos el libro o woorkbook
        XWb = Xlapp.Workbooks.Add
        'Añadimos la hoja de Excel (la hoja es la que se visualiza en la parte inferior izquierda del libro, Hoja1,Hoja2...)
        Xhoja = XWb.Worksheets.Add()
        'Vamos con una variable a contar las columnas visibles del datagrid. para poner cabeceras
        TotalColumnas = DataGridView2ncul.ColumnCount
        TotalFilas = DataGridView2ncul.RowCount

        Dim Cabeceras As List(Of String) = New List(Of String)

        ' Only visible columns give a header, taken in Columns index order. For example, 8 columns
        ' with 2 hidden give 6 headers.
        For i As Integer = 0 To TotalColumnas - 1
            If DataGridView2ncul.Columns(i).Visible = True Then
                Cabeceras.Add(DataGridView2ncul.Columns(i).HeaderText)
            End If
        Next

        'Creamos un array para las cabeceras
        Dim ArrayCabeceras(0, Cabeceras.Count - 1) As Object
        For i As Integer = 0 To Cabeceras.Count - 1
            ArrayCabeceras(0, i) = Cabeceras(i)
        Next

        'Ponemos el rango de celdas a partir de (7, 1) en el que queremos pegar los datos
        Xhoja.Range(Xhoja.Cells(7, 1), Xhoja.Cells(7, Cabeceras.Count)).Value2 = ArrayCabeceras

        ' ToOle converts the .NET color into the OLE integer that Excel's Interior.Color expects.
        Xhoja.Range(Xhoja.Cells(7, 1), Xhoja.Cells(7, Cabeceras.Count)).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)

        'Ponemos la fuente de las cabeceras en negrita.
        Xhoja.Rows(7).Font.Bold = True

        'Ahora recorremos la matriz para los datos
        Dim Array(TotalFilas - 1, Cabeceras.Count - 1) As Object

        For i As Integer = 0 To TotalFilas - 1 'Filas

            ' ColArray skips hidden columns, so the sheet has no gaps. For example, with visible
            ' grid columns 0, 1 and 3, their values land in array columns 0, 1 and 2.
            Dim ColArray As Integer = 0

            For j As Integer = 0 To TotalColumnas - 1 ' las columnas del dataGrid

                If DataGridView2ncul.Columns(j).Visible Then
                    Array(i, ColArray) = DataGridView2ncul.Rows(i).Cells(j).Value
                    ColArray += 1
                End If

            Next
        Next


        'Ponemos aqui los datos volcándolos en el rango de celdas en el que queremos pegarlos
        Xhoja.Range(Xhoja.Cells(8, 1), Xhoja.Cells(TotalFilas + 7, Cabeceras.Count)).Value2 = Array

        'Formateamos las columnass de la matriz con formato dd/MM/yyyy   EN ESTE CASO COLUMNAS  5 y 6
        Dim filastart As Integer = 8
        Dim filasEnd As Integer = TotalFilas + 7
        ' 5 and 6 are sheet columns after hidden columns are dropped. They therefore mean the
        ' fifth and sixth visible grid columns, not grid indexes 5 and 6.
        For Each inte As Integer In {5, 6}
            Dim rango1 As Microsoft.Office.Interop.Excel.Range = Xhoja.Range(Xhoja.Cells(filastart, inte), Xhoja.Cells(filasEnd, inte))

            ' The backslashes make Excel show a literal slash instead of the locale's date
            ' separator.
            rango1.NumberFormat = "dd\/MM\/yyyy"
        Next
        'Ajustamos el contenido de las celdas, más bien el ancho/alto de las columnas/filas

        Xhoja.Columns.AutoFit()

        'AÑADIR PNG DESDE RESOURCES RUTINA AÑADIDA 20/11/2023

        Dim Ruta = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture needs a file path, so the resource is written to the temporary folder first and
        ' overwritten on each export.
        My.Resources.logopegatina2.Save(Ruta)

        ' The picture is both linked to the temp file and saved with the workbook. It sits 5
        ' points from the top-left corner and is sized 100 by 50 points.
        Xhoja.Shapes.AddPicture(Ruta, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        'El título en la celda (3,4)
        Xhoja.Cells(3, 4).Font.Bold = True
        Xhoja.Cells(3, 4).Font.Size = 24
        Xhoja.Cells(3, 4).Value = "CUADRANTE CURSOS"

        ' Hands Excel to the user instead of saving or closing it. Setting the variables to
        ' Nothing only drops the .NET references.
        Xlapp.Visible = True

        Xhoja = Nothing
        XWb = Nothing
        Xlapp = Nothing

        Cursor = Cursors.Default

    End Sub

End Class

''' <summary>
''' When registered as a writer's page event, iTextSharp calls OnStartPage as each page begins.
''' Every page then gets the same text block plus images chosen from AsignacionVariables.
''' </summary>
Public Class CClassPDFPagepcurso
    Inherits PdfPageEventHelper

    ''' <summary>
    ''' Text goes straight onto DirectContent at absolute coordinates, in points from the page's
    ''' bottom-left corner. Images are then added with absolute positions, so they are placed at
    ''' fixed points rather than flowing with the document's content.
    ''' </summary>
    Public Overrides Sub OnStartPage(writer As iTextSharp.text.pdf.PdfWriter, document As iTextSharp.text.Document)

        'AÑADIR IMAGEN CABECERA

        Dim colorlinea As New BaseColor(0, 74, 75)

        Dim verySmallBold As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, colorlinea)

        Dim cb As PdfContentByte
        cb = writer.DirectContent

        With cb
            .BeginText()
            ' Only the BaseFont is taken from GetFont. The size actually used is SetFontAndSize's
            ' second argument, so the lines are drawn at 12, 8, 11, 9 and 8 points.
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 12)
            .SetColorFill(BaseColor.BLACK)
            ' Alignment 0 is left-aligned and the last argument is 0 degrees of rotation. The y
            ' values fall from 620 to 570, placing the lines top to bottom.
            .ShowTextAligned(0, "A: " & AsignacionVariables.NomTrabCu & " con el NIF " & AsignacionVariables.NifTrabCu, 40, 620, 0)
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
            .ShowTextAligned(0, AsignacionVariables.TEXTO1 & " " & AsignacionVariables.HorasCurso & " " & AsignacionVariables.TEXTO2, 40, 590, 0)
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 11)
            .ShowTextAligned(0, AsignacionVariables.TEXTO3, 40, 570, 0)
            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 9)
            .ShowTextAligned(0, "Y para que conste se expide el presente certificado en Madrid, " & AsignacionVariables.fechaLarga, 25, 155, 0)

            'aqui ponemos el nombre de la profe que corresponda en PORRA.PDF


            .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
            .ShowTextAligned(0, " Luis Ortega", 260, 130, 0)
            .ShowTextAligned(0, "Director del centro", 260, 120, 0)
            .ShowTextAligned(0, "Tutor de formación", 460, 130, 0)
            ' The fill changes to white just before this text, so it is drawn in white.
            .SetColorFill(BaseColor.WHITE)
            .ShowTextAligned(0, "##trabajador", 50, 60, 0)
            .EndText()
        End With

        Dim cb1 As PdfContentByte
        cb1 = writer.DirectContent

        cb1.BeginText()

        cb1.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.ITALIC, colorlinea).BaseFont, 6)
        cb1.SetColorFill(BaseColor.BLACK)
        cb1.SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
        cb1.SetColorFill(BaseColor.BLACK)
        cb1.EndText()

        ' Reset on every page start, regardless of its previous value.
        AsignacionVariables.PDFPorra = ""

        Dim jpeg As iTextSharp.text.Image = ImagenPDF.GetInstance(My.Resources.Cabecera2, System.Drawing.Imaging.ImageFormat.Png)

        ' SetAbsolutePosition sets the image's lower-left corner, and ScalePercent resizes it
        ' relative to its natural size.
        jpeg.SetAbsolutePosition(42, 680)
        jpeg.ScalePercent(95.0F)

        document.Add(jpeg)

        jpeg = ImagenPDF.GetInstance(My.Resources.bajo, System.Drawing.Imaging.ImageFormat.Png)

        jpeg.SetAbsolutePosition(180, 5)
        jpeg.ScalePercent(60.0F)

        document.Add(jpeg)

        jpeg = ImagenPDF.GetInstance(My.Resources.fignacio, System.Drawing.Imaging.ImageFormat.Png)
        jpeg.SetAbsolutePosition(200, 40)
        jpeg.ScalePercent(95.0F)

        document.Add(jpeg)

        ' idprof is compared as a string. Cases 1, 2 and 4 add the same resource at (430, 40),
        ' while 3 and 5 use other resources at x = 385. Any other value adds no image here.
        Select Case AsignacionVariables.idprof
            Case "1"
                jpeg = ImagenPDF.GetInstance(My.Resources.fester, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(430, 40)
                jpeg.ScalePercent(95.0F)

                document.Add(jpeg)
            Case "2"
                jpeg = ImagenPDF.GetInstance(My.Resources.fester, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(430, 40)
                jpeg.ScalePercent(95.0F)

                document.Add(jpeg)
            Case "3"
                jpeg = ImagenPDF.GetInstance(My.Resources.Fdani, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(385, 50)
                jpeg.ScalePercent(95.0F)
                document.Add(jpeg)
            Case "4"
                jpeg = ImagenPDF.GetInstance(My.Resources.fester, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(430, 40)
                jpeg.ScalePercent(95.0F)

                document.Add(jpeg)
            Case "5"
                jpeg = ImagenPDF.GetInstance(My.Resources.FIsabel, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(385, 40)
                jpeg.ScalePercent(95.0F)

                document.Add(jpeg)
        End Select

        'INCLUIR IMAGEN CURSO

        Select Case AsignacionVariables.IDCurso
            Case "1"
                jpeg = ImagenPDF.GetInstance(My.Resources.CursocamareroBien600, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(0, 185)
                jpeg.ScalePercent(95.0F)

                document.Add(jpeg)
            Case "2"
                jpeg = ImagenPDF.GetInstance(My.Resources.PisosCorto, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(10, 250)
                jpeg.ScalePercent(98.0F)

                document.Add(jpeg)
            Case "4"
                jpeg = ImagenPDF.GetInstance(My.Resources.CursocamareroBien600, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(0, 185)
                jpeg.ScalePercent(95.0F)

                document.Add(jpeg)
            Case "5"
                jpeg = ImagenPDF.GetInstance(My.Resources.CursoGober, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(0, 170)
                jpeg.ScalePercent(100.0F)

                document.Add(jpeg)
            Case "6"
                jpeg = ImagenPDF.GetInstance(My.Resources.EMPLEADA_DOMESTICA, System.Drawing.Imaging.ImageFormat.Png)
                jpeg.SetAbsolutePosition(0, 170)
                jpeg.ScalePercent(100.0F)

                document.Add(jpeg)
        End Select

    End Sub

End Class
