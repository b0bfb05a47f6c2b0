' Handles one button click that writes signed time-control tables to PDF files in a folder the
' user picks. It first checks that a client or worker is given and that a recipient box is ticked.
' It then sets several form fields, calls RellenaGridConImagenes and reads the rows of the form's
' dt4b2q2 table. With CheckBoxUnoPorDia unticked, every row goes into one landscape A4 file. With
' it ticked, rows are grouped by the day of fechainicio and one file is written per day, jumping
' back to a label until every row has been written. Each file holds one ten-column iTextSharp
' table whose header repeats on every page, with entry and exit signature images taken from the
' firma and firmasal byte columns.
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports System.Data.OleDb
Imports Newtonsoft.Json


Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Both branches read dt4b2q2 only after RellenaGridConImagenes has run. The cursor is reset
    ''' only on the early exits and at the very end, so an exception from any step leaves the wait
    ''' cursor showing.
    ''' </summary>
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5VFCI.Click



        ' And (not AndAlso) always reads both texts. The click stops only when both boxes are
        ' empty, so either one filled is enough.
        If TextBox11VFCI.Text = "" And TextBox1VFCI.Text = "" Then
            MsgBox("Falta el cliente o el trabajador", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Checked is a Boolean, so comparing it with 0 is true when the box is unticked. At least
        ' one of the two boxes must be ticked to go on.
        If CheckBox8VFCI.Checked = 0 And CheckBox7VFCI.Checked = 0 Then
            MsgBox("No hay nadie a quien enviar", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' CheckBox7VFCI wins when both are ticked: letraE is "C" whenever it is ticked, and "I"
        ' only when CheckBox8VFCI alone is.
        If CheckBox7VFCI.Checked Then
            letraE = "C"
        Else
            letraE = "I"
        End If

        ' The wait cursor stays on through the folder dialog and file writing, and is reset after
        ' the last file or when no folder is chosen.
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Seleccionar carpeta
        Dim carpeta As String
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer

        FolderBrowserDialog1.ShowNewFolderButton = True
        ' Any result other than OK, such as Cancel or closing the dialog, restores the cursor and
        ' ends the click before any form field is set or any file is written.
        If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' Every file of this click goes straight into this folder. A file with the same built name
        ' is replaced, because FileMode.Create truncates it.
        carpeta = FolderBrowserDialog1.SelectedPath

        ' ENVIADOS, PDFControlenvio and letraE are form fields that are assigned here and not read
        ' again in this handler.
        ENVIADOS = 1


        ' Runs before any row is read, so the rows written below are the ones dt4b2q2 holds after
        ' this call.
        RellenaGridConImagenes()



        PDFControlenvio = "C"

        ' Copies the company code into valoremprVFPDF, the field the Select below tests to fill
        ' NombreEM for the file name and PDFCIF.
        valoremprVFPDF = valoremprVF

        ' Only the codes "1", "3", "5", "6" and "9" are matched, and "6" and "9" share one PDFCIF.
        ' Any other code leaves NombreEM empty, so the file name starts with a space, and PDFCIF
        ' keeps whatever value it had before.
        Dim NombreEM As String = ""

        '----------------------------------------------''''''''''''''''' SACADO EL PROPIO PDF en este boton

        '         PDF POR DIA AKI control-de-horas

        Select Case valoremprVFPDF

            Case "1"
                NombreEM = "PRIVAVIA STAFF HOTEL ETT"
                PDFCIF = "B00000001"
            Case "3"
                NombreEM = "PRIVAVIA OUTSOURCING"
                PDFCIF = "B00000002"
            Case "5"
                NombreEM = "PRIVAVIA AL DETALLE"
                PDFCIF = "B00000003"
            Case "6"
                NombreEM = "GALVONOR DREAMS"
                PDFCIF = "B00000004"
            Case "9"
                NombreEM = "GRUPO FICTICIO RESTAURACION"
                PDFCIF = "B00000004"
        End Select

        ' Unticked means one file for all rows. Ticked goes to the per-day branch, which writes
        ' one file for each distinct day.
        If CheckBoxUnoPorDia.Checked = 0 Then

            Dim valoremva As Integer

            Dim valorcentrova As Integer
            valoremva = Convert.ToInt32(valoremprVF)
            valorcentrova = Convert.ToInt32(valorCentVF)

            Dim fechasuav As String
            ' Takes characters 1-2, 4-5 and 7-10 of FechaSalida2, so a text laid out as dd/MM/yyyy
            ' gives ddMMyyyy for the file name, with the separators dropped.
            fechasuav = Mid(FechaSalida2, 1, 2)
            fechasuav &= Mid(FechaSalida2, 4, 2)
            fechasuav &= Mid(FechaSalida2, 7, 4)

            Dim cliente As String
            Dim subcliente As String
            ' Row 0 supplies client and subclient for the whole file. An empty dt4b2q2 stops here
            ' before any file is created.
            If dt4b2q2.Rows.Count = 0 Then
                Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("No hay datos", MsgBoxStyle.Information, "Crear PDF")
                Exit Sub
            End If
            ' Only row 0 supplies cliente, so rows for another client still go into this file
            ' under row 0's name. DataRow column lookup ignores case, so "SUBCLIENTE" reads the
            ' same column as "subcliente".
            cliente = Convert.ToString(dt4b2q2.Rows.Item(0)("cliente"))
            subcliente = Convert.ToString(dt4b2q2.Rows.Item(0)("subcliente"))
            PDFSUbcliente = Convert.ToString(dt4b2q2.Rows.Item(0)("SUBCLIENTE"))

            ' PDFnumenvioF rises by one for each file written in this click: once here, and once
            ' per day in the other branch.
            PDFnumenvioF = PDFnumenvioF + 1
            ' The name joins NombreEM, " Control de horas de ", cliente, " del dia ", the eight
            ' date digits and then TextBox1VFCI.Text with no separator. Characters that are not
            ' allowed in file names, coming from cliente or the text box, make the FileStream
            ' constructor throw.
            Dim ruta As String = carpeta & "\" & NombreEM & " Control de horas de " & cliente & " del dia " & fechasuav & TextBox1VFCI.Text & ".pdf"
            Dim naranja As New iTextSharp.text.BaseColor(218, 141, 27)
            Dim verde As New iTextSharp.text.BaseColor(0, 74, 75) '0,74,75
            Dim rojo As New iTextSharp.text.BaseColor(139, 18, 2)

            ' Rotate gives landscape A4, so the ten columns run along the long edge.
            Dim doc As New Document(PageSize.A4.Rotate())
            ' FileShare.None with FileMode.Create means that a same-named file held open elsewhere
            ' makes this throw IOException. From here on the writer owns the stream, which
            ' doc.Close flushes and closes.
            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New System.IO.FileStream(ruta, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))

            doc.AddTitle("XXXXX")
            doc.AddAuthor("XXXXX")
            doc.AddCreationDate()
            doc.AddSubject("XXXXXX")
            ' Margins are left, right, top and bottom in points, so the table starts 90 points
            ' below the top edge and stops 90 points above the bottom.
            doc.SetMargins(28.5, 28.5, 90, 90)
            Dim font_Titulo_negro As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim font_Titulo As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, rojo)
            Dim font_Titulo_verde As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, verde)
            Dim font_tabla As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim defaultRow = New PdfPTable(10)
            Dim rows = New Object(10) {}
            Dim pagina As New CClassPDFPage
            ' The page event is attached before doc.Open so that it also receives the events of
            ' the first page.
            writer.PageEvent = pagina
            doc.Open()

            defaultRow.WidthPercentage = 100
            ' Widths are relative and sum to 222. The TRABAJADOR column gets 60/222, about 27
            ' percent of the usable width, and SYDANIA gets 12/222, about 5 percent.
            Dim widths As Single() = {20, 12, 60, 30, 13, 15, 13, 15, 22, 22}
            defaultRow.SetWidths(widths)

            Dim filaFECHA = New PdfPCell(New Phrase("FECHA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaSYDANIA = New PdfPCell(New Phrase("SYDANIA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaTRABAJADOR = New PdfPCell(New Phrase("TRABAJADOR", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaCATEGORIA = New PdfPCell(New Phrase("CATEGORIA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaENTRADA = New PdfPCell(New Phrase("ENTRADA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaFIRMAENTRADA = New PdfPCell(New Phrase("FIRMA ENTRADA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaSALIDA = New PdfPCell(New Phrase("SALIDA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaFIRMASALIDA = New PdfPCell(New Phrase("FIRMA SALIDA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaVERIFICAENT = New PdfPCell(New Phrase("VERIFICA ENT", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaVERIFICASAL = New PdfPCell(New Phrase("VERIFICA SAL", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))

            ' Alignment codes are iTextSharp Element values: horizontal 1 centres and 0 aligns
            ' left, while vertical 5 is middle and 4, used only for the VERIFICA SAL header, is
            ' top.
            filaFECHA.HorizontalAlignment = 1
            filaFECHA.VerticalAlignment = 5
            filaFECHA.BackgroundColor = BaseColor.LightGray

            filaSYDANIA.HorizontalAlignment = 1
            filaSYDANIA.VerticalAlignment = 5
            filaSYDANIA.BackgroundColor = BaseColor.LightGray

            filaTRABAJADOR.HorizontalAlignment = 0
            filaTRABAJADOR.VerticalAlignment = 5
            filaTRABAJADOR.BackgroundColor = BaseColor.LightGray

            filaCATEGORIA.HorizontalAlignment = 1
            filaCATEGORIA.VerticalAlignment = 5
            filaCATEGORIA.BackgroundColor = BaseColor.LightGray

            filaENTRADA.HorizontalAlignment = 1
            filaENTRADA.VerticalAlignment = 5
            filaENTRADA.BackgroundColor = BaseColor.LightGray

            filaFIRMAENTRADA.HorizontalAlignment = 1
            filaFIRMAENTRADA.VerticalAlignment = 5
            filaFIRMAENTRADA.BackgroundColor = BaseColor.LightGray

            filaSALIDA.HorizontalAlignment = 1
            filaSALIDA.VerticalAlignment = 5
            filaSALIDA.BackgroundColor = BaseColor.LightGray

            filaFIRMASALIDA.HorizontalAlignment = 1
            filaFIRMASALIDA.VerticalAlignment = 5
            filaFIRMASALIDA.BackgroundColor = BaseColor.LightGray

            filaVERIFICAENT.HorizontalAlignment = 1
            filaVERIFICAENT.VerticalAlignment = 5
            filaVERIFICAENT.BackgroundColor = BaseColor.LightGray

            filaVERIFICASAL.HorizontalAlignment = 1
            filaVERIFICASAL.VerticalAlignment = 4
            filaVERIFICASAL.BackgroundColor = BaseColor.LightGray

            ' Header cells must follow the same order as the ten data cells of each row below,
            ' because PdfPTable fills cells left to right and wraps after every ten.
            defaultRow.AddCell(filaFECHA)
            defaultRow.AddCell(filaSYDANIA)
            defaultRow.AddCell(filaTRABAJADOR)
            defaultRow.AddCell(filaCATEGORIA)
            defaultRow.AddCell(filaENTRADA)
            defaultRow.AddCell(filaFIRMAENTRADA)
            defaultRow.AddCell(filaSALIDA)
            defaultRow.AddCell(filaFIRMASALIDA)
            defaultRow.AddCell(filaVERIFICAENT)
            defaultRow.AddCell(filaVERIFICASAL)

            ' Marking the first row as a header makes iTextSharp repeat it at the top of each page
            ' when the table runs over several pages.
            defaultRow.HeaderRows = 1

            Dim contadortabla As Integer = 1
            Dim sv As String = ""
            Dim ident As Integer = 0
            Dim imagenfirma As iTextSharp.text.Image
            Dim imagenfirmas As iTextSharp.text.Image


            ' Each row must add exactly ten cells. One extra or missing cell would shift every
            ' following row by a column.
            For indicefila As Integer = 0 To dt4b2q2.Rows.Count - 1
                Dim trabajador As String
                Dim categoria As String
                Dim horareal As String
                Dim horano As String
                Dim horas2 As String
                Dim verpdfs As String
                Dim verpdfE As String
                Dim pdfhora As String
                Dim pdfheure As String

                trabajador = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("TRABAJADOR"))
                categoria = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("CATEGORIA"))
                horareal = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("HORAREAL"))
                horano = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("HORAREALS"))
                horas2 = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("horas2"))
                verpdfs = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("VerificadoSAL"))
                verpdfE = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("VerificadoENT"))
                ' Keeps the first ten characters of fechainicio's text form, which is the date
                ' part when that text begins with a dd/MM/yyyy date.
                pdfhora = Mid(Convert.ToString(dt4b2q2.Rows.Item(indicefila)("fechainicio")), 1, 10)
                ' The SYDANIA column shows idTRABAJADOR.
                pdfheure = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("idTRABAJADOR"))


                sv = pdfhora

                Dim fila1a = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila1a.VerticalAlignment = 5
                fila1a.HorizontalAlignment = ident
                defaultRow.AddCell(fila1a)


                sv = pdfheure

                Dim fila21a = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila21a.VerticalAlignment = 5
                fila21a.HorizontalAlignment = ident
                defaultRow.AddCell(fila21a)

                sv = trabajador

                Dim fila5b = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 0
                fila5b.VerticalAlignment = 5
                fila5b.HorizontalAlignment = ident
                defaultRow.AddCell(fila5b)


                sv = categoria

                Dim fila31 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 0
                fila31.VerticalAlignment = 5
                fila31.HorizontalAlignment = ident
                defaultRow.AddCell(fila31)

                sv = horareal

                Dim fila4 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila4.VerticalAlignment = 5
                fila4.HorizontalAlignment = ident
                defaultRow.AddCell(fila4)

                ' DBNull and a zero-length array both give Nothing. The field is assigned straight
                ' to Byte() through late binding, which throws InvalidCastException if the column
                ' holds another type.
                If Not (dt4b2q2.Rows.Item(indicefila)("firma") Is DBNull.Value) Then

                    Dim bytesfirma As Byte()

                    bytesfirma = dt4b2q2.Rows.Item(indicefila)("firma")

                    If bytesfirma.Length = 0 Then
                        imagenfirma = Nothing

                    Else
                        ' GetInstance decodes the bytes as an image format iTextSharp recognises.
                        ' Bytes it cannot read raise an exception that ends the whole click.
                        imagenfirma = iTextSharp.text.Image.GetInstance(bytesfirma)

                        ' ScaleToFit keeps the aspect ratio inside 159 by 159 points, so a 318 by
                        ' 100 image becomes 159 by 50.
                        imagenfirma.ScaleToFit(159, 159)
                    End If
                Else
                    imagenfirma = Nothing
                End If

                ' The entry signature fills the FIRMA ENTRADA column, between the entry time and
                ' the exit time.
                defaultRow.AddCell(imagenfirma)

                sv = horano

                Dim fila5 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila5.VerticalAlignment = 5
                fila5.HorizontalAlignment = ident
                defaultRow.AddCell(fila5)

                If Not (dt4b2q2.Rows.Item(indicefila)("firmasal") Is DBNull.Value) Then
                    Dim bytesfirma As Byte()

                    bytesfirma = dt4b2q2.Rows.Item(indicefila)("firmasal")

                    If bytesfirma.Length = 0 Then
                        imagenfirmas = Nothing

                    Else
                        imagenfirmas = iTextSharp.text.Image.GetInstance(bytesfirma)

                        imagenfirmas.ScaleToFit(159, 159)
                    End If
                Else
                    imagenfirmas = Nothing
                End If

                defaultRow.AddCell(imagenfirmas)

                ' Trim drops surrounding spaces, such as the padding of fixed-width text columns,
                ' so the verification text is centred by its real length.
                sv = verpdfE.Trim

                Dim filaVERIFICAENT1 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                filaVERIFICAENT1.VerticalAlignment = 5
                filaVERIFICAENT1.HorizontalAlignment = ident
                defaultRow.AddCell(filaVERIFICAENT1)

                sv = verpdfs.Trim

                Dim filaVERIFICASAL1 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                filaVERIFICASAL1.VerticalAlignment = 5
                filaVERIFICASAL1.HorizontalAlignment = ident
                defaultRow.AddCell(filaVERIFICASAL1)

                imagenfirmas = Nothing
                ' VarFirmasS and VarFirmasE are added into VarFirmasT and zeroed after every row.
                ' Nothing in this loop sets them again, so only the values they held before the
                ' loop are added.
                VarFirmasT = VarFirmasT + VarFirmasS + VarFirmasE
                VarFirmasS = 0
                VarFirmasE = 0
            Next

            ' The whole table is added in one call after the loop, and iTextSharp splits it across
            ' pages as needed.
            doc.Add(defaultRow)

            ' Closing the document writes the PDF trailer and closes the file stream the writer
            ' owns. The file is not a complete PDF until this runs.
            doc.Close()

            defaultRow.Rows.Clear()
            doc.NewPage()

        Else
            Dim valoremva As Integer
            Dim valorcentrova As Integer


            valoremva = Convert.ToInt32(valoremprVF)
            valorcentrova = Convert.ToInt32(valorCentVF)

            ' fechainicioini starts at 1/1/2000 as a marker. While its text is "01/01/2000", the
            ' loop treats the current day as having no rows taken yet.
            Dim fechainicioini As Date = CDate("1/1/2000")
            Dim fechabase As String = "1/1/2000"
            ' Counts the rows written across all passes. Starting at -1, it reaches Rows.Count - 1
            ' once every row has been written exactly once.
            Dim contadorfechas As Integer = -1
            Dim aviso As Integer = 0
            Dim sv As String
            Dim cliente As String
            Dim subcliente As String
            Dim fechasuav As String
            Dim fechasuav2 As String
            Dim fechasuav3 As String
            Dim trabajador As String
            Dim categoria As String
            Dim horareal As String
            Dim horano As String
            Dim horas2 As String
            Dim verpdfs As String
            Dim verpdfE As String
            Dim pdfhora As String
            Dim pdfheure As String
            Dim contadortabla As Integer

            Dim fechaDia As String

            Dim fechaantes As String
            ' Rows.Item(0) needs at least one row. This branch has no count check, so an empty
            ' dt4b2q2 throws here before any file is created.
            fechaDia = Mid(Convert.ToString(dt4b2q2.Rows.Item((0))("fechainicio")), 1, 10)

            cliente = Convert.ToString(dt4b2q2.Rows.Item((0))("cliente"))
            subcliente = Convert.ToString(dt4b2q2.Rows.Item((0))("subcliente"))
            PDFSUbcliente = Convert.ToString(dt4b2q2.Rows.Item((0))("SUBCLIENTE"))

' Each pass from here writes one file holding the rows of the day in fechaDia.
WhileInicioPDF:


            PDFnumenvioF = PDFnumenvioF + 1
            fechasuav = Mid(fechaDia, 1, 2)
            fechasuav2 = Mid(fechaDia, 4, 2)
            fechasuav3 = Mid(fechaDia, 7, 4)

            ' Unlike the single-file name, TextBox1VFCI.Text is not appended, so the files of one
            ' click differ only by the day digits taken from fechaDia.
            Dim ruta As String = carpeta & "\" & NombreEM & " Control de horas de " & cliente & " del dia " & fechasuav & fechasuav2 & fechasuav3 & ".pdf"
            Dim naranja As New iTextSharp.text.BaseColor(218, 141, 27)
            Dim verde As New iTextSharp.text.BaseColor(0, 74, 75) '0,74,75
            Dim rojo As New iTextSharp.text.BaseColor(139, 18, 2)
            Dim doc As New Document(PageSize.A4.Rotate())
            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New System.IO.FileStream(ruta, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))

            doc.AddTitle("XXXXX")
            doc.AddAuthor("XXXXX")
            doc.AddCreationDate()
            doc.AddSubject("XXXXXX")
            doc.SetMargins(28.5, 28.5, 90, 90)
            Dim font_Titulo_negro As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim font_Titulo As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, rojo)
            Dim font_Titulo_verde As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, verde)
            Dim font_tabla As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim defaultRow = New PdfPTable(10)
            Dim rows = New Object(10) {}
            Dim pagina As New CClassPDFPage
            writer.PageEvent = pagina
            doc.Open()

            defaultRow.WidthPercentage = 100
            ' These widths sum to 223. They give CATEGORIA 40 and ENTRADA 16, while the last four
            ' columns are 15 each.
            Dim widths As Single() = {20, 12, 60, 40, 16, 15, 15, 15, 15, 15}
            defaultRow.SetWidths(widths)

            Dim filaFECHA = New PdfPCell(New Phrase("FECHA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaSYDANIA = New PdfPCell(New Phrase("SYDANIA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaTRABAJADOR = New PdfPCell(New Phrase("TRABAJADOR", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaCATEGORIA = New PdfPCell(New Phrase("CATEGORIA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaENTRADA = New PdfPCell(New Phrase("ENTRADA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaFIRMAENTRADA = New PdfPCell(New Phrase("FIRMA ENTRADA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaSALIDA = New PdfPCell(New Phrase("SALIDA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaFIRMASALIDA = New PdfPCell(New Phrase("FIRMA SALIDA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaVERIFICAENT = New PdfPCell(New Phrase("VERIFICA ENT", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
            Dim filaVERIFICASAL = New PdfPCell(New Phrase("VERIFICA SAL", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))

            filaFECHA.HorizontalAlignment = 1
            filaFECHA.VerticalAlignment = 5
            filaFECHA.BackgroundColor = BaseColor.LightGray

            filaSYDANIA.HorizontalAlignment = 1
            filaSYDANIA.VerticalAlignment = 5
            filaSYDANIA.BackgroundColor = BaseColor.LightGray

            filaTRABAJADOR.HorizontalAlignment = 0
            filaTRABAJADOR.VerticalAlignment = 5
            filaTRABAJADOR.BackgroundColor = BaseColor.LightGray

            filaCATEGORIA.HorizontalAlignment = 1
            filaCATEGORIA.VerticalAlignment = 5
            filaCATEGORIA.BackgroundColor = BaseColor.LightGray

            filaENTRADA.HorizontalAlignment = 1
            filaENTRADA.VerticalAlignment = 5
            filaENTRADA.BackgroundColor = BaseColor.LightGray

            filaFIRMAENTRADA.HorizontalAlignment = 1
            filaFIRMAENTRADA.VerticalAlignment = 5
            filaFIRMAENTRADA.BackgroundColor = BaseColor.LightGray

            filaSALIDA.HorizontalAlignment = 1
            filaSALIDA.VerticalAlignment = 5
            filaSALIDA.BackgroundColor = BaseColor.LightGray

            filaFIRMASALIDA.HorizontalAlignment = 1
            filaFIRMASALIDA.VerticalAlignment = 5
            filaFIRMASALIDA.BackgroundColor = BaseColor.LightGray

            filaVERIFICAENT.HorizontalAlignment = 1
            filaVERIFICAENT.VerticalAlignment = 5
            filaVERIFICAENT.BackgroundColor = BaseColor.LightGray

            filaVERIFICASAL.HorizontalAlignment = 1
            filaVERIFICASAL.VerticalAlignment = 4
            filaVERIFICASAL.BackgroundColor = BaseColor.LightGray

            defaultRow.AddCell(filaFECHA)
            defaultRow.AddCell(filaSYDANIA)
            defaultRow.AddCell(filaTRABAJADOR)
            defaultRow.AddCell(filaCATEGORIA)
            defaultRow.AddCell(filaENTRADA)
            defaultRow.AddCell(filaFIRMAENTRADA)
            defaultRow.AddCell(filaSALIDA)
            defaultRow.AddCell(filaFIRMASALIDA)
            defaultRow.AddCell(filaVERIFICAENT)
            defaultRow.AddCell(filaVERIFICASAL)

            defaultRow.HeaderRows = 1
            contadortabla = 1
            sv = ""
            Dim ident As Integer = 0
            Dim fechasuav4
            ' CDate parses fechaDia with the current culture, so which part is read as the day and
            ' which as the month depends on the machine's date settings.
            Dim diaFichero As Date = CDate(fechaDia)

            ' Each pass scans from row 0: rows before the current day are skipped, rows of that
            ' day are written, and the first row of a later day ends the pass. Rows must be in
            ' fechainicio order; otherwise some rows can be left out or written twice.
            For indicefila As Integer = 0 To dt4b2q2.Rows.Count - 1

                fechasuav4 = Mid(Convert.ToString(dt4b2q2.Rows.Item(indicefila)("fechainicio")), 1, 10)

                ' The ten-character texts are compared as dates. Rows whose day
                ' comes before fechaDia are skipped.
                If CDate(fechasuav4) < diaFichero Then
                    Continue For
                End If

                ' fechaantes is the text of the last day taken. The marker test below compares it
                ' with "01/01/2000", which matches CStr only under a culture whose short date is
                ' dd/MM/yyyy.
                fechaantes = Mid(CStr(fechainicioini), 1, 10)
                ' Example with row days A, A, B: the first pass writes rows 0 and 1, then stops at
                ' row 2 with aviso = 2. The second pass starts from day B, skips rows 0 and 1 as
                ' earlier, and writes row 2.
                If fechasuav4 <> fechaantes And fechaantes <> "01/01/2000" Then
                    aviso = indicefila
                    Exit For
                End If

                ' One count per written row across all passes. In the A, A, B example it is 1
                ' after the first pass and 2 after the second.
                contadorfechas = contadorfechas + 1

                trabajador = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("TRABAJADOR"))
                categoria = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("CATEGORIA"))
                horareal = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("HORAREAL"))
                horano = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("HORAREALS"))
                horas2 = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("horas2"))
                verpdfs = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("VerificadoSAL"))
                verpdfE = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("VerificadoENT"))
                pdfhora = Mid(Convert.ToString(dt4b2q2.Rows.Item(indicefila)("fechainicio")), 1, 10)
                pdfheure = Convert.ToString(dt4b2q2.Rows.Item(indicefila)("idTRABAJADOR"))


                sv = pdfhora

                Dim fila1i = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila1i.VerticalAlignment = 5
                fila1i.HorizontalAlignment = ident
                defaultRow.AddCell(fila1i)


                sv = pdfheure

                Dim fila2i = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila2i.VerticalAlignment = 5
                fila2i.HorizontalAlignment = ident
                defaultRow.AddCell(fila2i)

                sv = trabajador

                Dim fila2ou = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 0
                fila2ou.VerticalAlignment = 5
                fila2ou.HorizontalAlignment = ident
                defaultRow.AddCell(fila2ou)


                sv = categoria

                Dim fila3 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 0
                fila3.VerticalAlignment = 5
                fila3.HorizontalAlignment = ident
                defaultRow.AddCell(fila3)

                sv = horareal

                Dim fila4 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila4.VerticalAlignment = 5
                fila4.HorizontalAlignment = ident
                defaultRow.AddCell(fila4)

                Dim imagenfirma As iTextSharp.text.Image
                Dim imagenfirmas As iTextSharp.text.Image

                If Not (dt4b2q2.Rows.Item(indicefila)("firma") Is DBNull.Value) Then

                    Dim bytesfirma As Byte()

                    bytesfirma = dt4b2q2.Rows.Item(indicefila)("firma")

                    Dim percentage As Single = 0.0F

                    If bytesfirma.Length = 0 Then
                        imagenfirma = Nothing

                    Else
                        imagenfirma = iTextSharp.text.Image.GetInstance(bytesfirma)

                        ' If desired scale your image with these methods
                        percentage = 140 / imagenfirma.Width
                        ' Scaling by 140 divided by the width makes every entry signature 140
                        ' points wide, with its height scaled by the same factor, so a 280 by 90
                        ' image becomes 140 by 45.
                        imagenfirma.ScalePercent(percentage * 100)
                    End If
                Else
                    imagenfirma = Nothing
                End If

                defaultRow.AddCell(imagenfirma)

                sv = horano

                Dim fila5 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                fila5.VerticalAlignment = 5
                fila5.HorizontalAlignment = ident
                defaultRow.AddCell(fila5)

                If Not (dt4b2q2.Rows.Item(indicefila)("firmasal") Is DBNull.Value) Then
                    Dim bytesfirma As Byte()

                    bytesfirma = dt4b2q2.Rows.Item(indicefila)("firmasal")

                    Dim percentages As Single = 0.0F

                    If bytesfirma.Length = 0 Then
                        imagenfirmas = Nothing

                    Else
                        imagenfirmas = iTextSharp.text.Image.GetInstance(bytesfirma)

                        ' If desired scale your image with these methods
                        percentages = 140 / imagenfirmas.Width
                        ' The exit signature follows the same 140-point width rule as the entry
                        ' signature.
                        imagenfirmas.ScalePercent(percentages * 100)

                    End If
                Else
                    imagenfirmas = Nothing
                End If

                defaultRow.AddCell(imagenfirmas)

                sv = verpdfE.Trim

                Dim filaVERIFICAENT1 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                filaVERIFICAENT1.VerticalAlignment = 5
                filaVERIFICAENT1.HorizontalAlignment = ident
                defaultRow.AddCell(filaVERIFICAENT1)

                sv = verpdfs.Trim

                Dim filaVERIFICASAL1 = New PdfPCell(New Phrase(sv, font_Titulo_negro))
                ident = 1
                filaVERIFICASAL1.VerticalAlignment = 5
                filaVERIFICASAL1.HorizontalAlignment = ident
                defaultRow.AddCell(filaVERIFICASAL1)


                imagenfirmas = Nothing
                VarFirmasT = VarFirmasT + VarFirmasS + VarFirmasE
                VarFirmasS = 0
                VarFirmasE = 0
                ' Records the day just written. The next row's text is compared with it, so a row
                ' of a different day ends the pass.
                fechainicioini = CDate(fechasuav4)


            Next


            doc.Add(defaultRow)

            doc.Close()

            ' The next pass takes the day of row aviso, the first later-day row found. When the
            ' rows are in order and a pass ends without finding one, contadorfechas has already
            ' reached the last index, so the stale aviso starts no new pass.
            fechaDia = Mid(Convert.ToString(dt4b2q2.Rows.Item((aviso))("fechainicio")), 1, 10)
            ' Seeds fechainicioini with the new day, so the next pass compares its rows with that
            ' day instead of the marker.
            fechainicioini = CDate(fechaDia)


            defaultRow.Rows.Clear()
            doc.NewPage()


            ' Loops until as many rows have been written as dt4b2q2 holds. In the A, A, B example
            ' the count is 1 after the first pass, which is below 2, so exactly one more pass
            ' runs.
            If contadorfechas < dt4b2q2.Rows.Count - 1 Then
                GoTo WhileInicioPDF
            End If

            doc.Close()


        End If
        ' Resetting VarFirmasT lets the next click start its total from zero.
        VarFirmasT = 0

        Cursor = System.Windows.Forms.Cursors.Default


        ' The message appears only after every file has been written and closed, and it does not
        ' say how many files were made.
        MsgBox("PDF creado con éxito", MsgBoxStyle.Information, "Crear PDF")


    End Sub


End Class
