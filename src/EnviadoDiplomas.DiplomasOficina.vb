' Builds PDF course certificates for course ID 38 and files each one in the database. DipOficina
' loads pending enrolments from SQL Server into DataGridEnvDip, passes their NIF, course and
' centre lists to Buscarcurso2B, and sets each grid row's estado from the progress values that
' come back. For each row that ends as Finalizado, it writes a landscape A4 PDF to a network
' share. It then runs, in order: an insert into documentos, a read-back of the new DSID, an
' OPENROWSET load of the file into that row, a DETALLEDOCUMENTOS insert, a DETALLECURSOS flag
' update and a MODIFPETICIONES log row. ConexionPrivavia, IDEmpleado, HorasCurso, rutacapIP,
' NOMBREACCESO and the DplomasCrados counter are form-level state shared with the rest of the
' class.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Deployment.Application
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports iTextSharp.text.html
Imports System.Data.OleDb


Partial Public Class EnviadoDiplomas
    Inherits Form

    ''' <summary>
    ''' Runs on the UI thread, and its only Await is the call to Buscarcurso2B; after that the grid,
    ''' progress bar and cursor are used directly. Any failure after the first query jumps to
    ''' salir12, which skips the remaining rows and the summary message. Records already written for
    ''' earlier rows, and by earlier steps of the current row, stay in place, because each command
    ''' runs on its own with no transaction around them.
    ''' </summary>
    Async Function DipOficina() As Task
        Dim ii As Integer
        ii = 0
        Dim QUE As String

        Dim UE As String = ""
        QUE = ""
        QUE = " and CFIDCURSO in (38)"

        ' Selects each worker's enrolment in course 38 whose certificate is not yet sent, joining
        ' enrolments to worker and RESTAURACION records by company and worker code. ESTADO must be
        ' NULL or something other than F, C and P. The Estado column starts as a constant text and
        ' is overwritten later from the progress data. DISTINCT together with GROUP BY over the
        ' selected columns collapses duplicates produced by the joins.
        Dim str As String = "SELECT distinct EMPRESA,CENTRO,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,
        trnif,cfidcurso,'Sin información' as Estado,CFPRESENCIAL,CFENVIADOCERTIFICADO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		inner join RESTAURACION on EMPRESA  = trempresa and IDTRABAJADOR = trtrabajador
        where  (TIPOCONTRATO IN ('diario de contrato')) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        and CFENVIADOCERTIFICADO = 0 
        AND CFFECHAENVIO >= '1/11/2024' and CFIDCURSO in (38)
        --AND IDTRABAJADOR = 28037
		--and CFIDCURSO in (38)
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa)
		group by EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,trnif,cfidcurso,CFPRESENCIAL,CENTRO,CFENVIADOCERTIFICADO
        order by TRABAJADOR"

        Dim sqlcom As New SqlCommand(str, ConexionPrivavia)
        Dim sqldat As New SqlDataAdapter(sqlcom)
        Dim DT As New DataTable

        Try
            sqldat.Fill(DT)
        Catch ex As Exception
            MsgBox("No se han podido cargar los cursos" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Function
        End Try

        ' Empties the table bound to the grid by a previous run before the new table is bound, so
        ' rows from that run do not stay in it.
        dtLimpia = DataGridEnvDip.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        ' Datos1 keeps the loaded row count, which later sizes the progress bar.
        Dim Datos1 As Integer = DT.Rows.Count
        DataGridEnvDip.DataSource = DT

        Dim Datos = New Collections.ArrayList

        Dim NIF As New List(Of String)
        Dim IDCurso As New List(Of String)
        Dim Centro As New List(Of String)
        ' Fills three parallel lists with one entry per loaded row at the same index, so item x of
        ' NIF, IDCurso and Centro all describe the same enrolment.
        For x As Integer = 0 To DT.Rows.Count - 1
            NIF.Add(Convert.ToString(DT.Rows(x).Item("TRNIF")))
            IDCurso.Add(Convert.ToString(DT.Rows(x).Item("CFIDCURSO")))
            Centro.Add(Convert.ToString(DT.Rows(x).Item("CENTRO")))


        Next

        Dim NIFCent As New Dictionary(Of String, Object)
        NIFCent.Add("NIF", NIF)
        NIFCent.Add("IDCurso", IDCurso)
        NIFCent.Add("Centro", Centro)

        ' Buscarcurso2B receives the dictionary keyed NIF, IDCurso and Centro and returns a
        ' string. That string is read below as a JSON array of BuscarCurso, each item carrying
        ' NIF, IDCURSO, ESTADO and FECHA.
        Dim BUSCUrso As String
        BUSCUrso = Await Buscarcurso2B(NIFCent)

        ProgressBar2.Value = 0
        ' Maximum is set only when rows were loaded; with zero rows the bar stays hidden and the
        ' loops below have nothing to step through.
        If Datos1 > 0 Then
            ProgressBar2.Visible = True

            ProgressBar2.Maximum = Datos1
        End If

        Cursor = Cursors.WaitCursor

        Dim Deserialized_Data_Curso() As BuscarCurso
        Deserialized_Data_Curso = JsonConvert.DeserializeObject(Of BuscarCurso())(BUSCUrso)
        Dim TotalCursos As Integer
        TotalCursos = Me.DataGridEnvDip.Rows.Count - 1
        ' Every result is compared with every grid row, so the work grows as results times rows. A
        ' row matches when its TRNIF and CFIDCURSO both equal the result's NIF and IDCURSO, and a
        ' later matching result can overwrite the state an earlier one set.
        For i2 As Integer = 0 To Deserialized_Data_Curso.Length - 1
            For i1 As Integer = 0 To TotalCursos
                ' Val reads ESTADO with a dot as the decimal separator whatever the current culture,
                ' so "1.5" reads as 1.5 and "2.0" as 2. An empty or non-numeric ESTADO reads as 0.
                Dim estadodecimal As Decimal = CDec(Val(Deserialized_Data_Curso.ElementAt(i2).ESTADO))
                Dim nifCurso As String = Deserialized_Data_Curso.ElementAt(i2).NIF
                Dim i21 As Integer
                FechaCurso = Deserialized_Data_Curso.ElementAt(i2).FECHA

                If DataGridEnvDip.Rows(i1).Cells("TRNIF").Value = Deserialized_Data_Curso.ElementAt(i2).NIF And DataGridEnvDip.Rows(i1).Cells("CFIDCURSO").Value = Deserialized_Data_Curso.ElementAt(i2).IDCURSO Then
                    If nifCurso = "51" Then
                        i21 = 0
                    End If

                    ' The state comes from three checks in a row, and the last one that applies
                    ' wins. ESTADO 0 gives Sin iniciar, any positive value other than 2 gives En
                    ' progreso, and exactly 2 or a presencial row (CFPRESENCIAL = S) gives
                    ' Finalizado. For example, 1.5 or 3 shows En progreso, while a presencial row
                    ' with ESTADO 0 is set to Sin iniciar and then overridden to Finalizado. A
                    ' negative ESTADO on a non-presencial row leaves the cell as it was.
                    If estadodecimal = 0 Then
                        DataGridEnvDip.Rows(i1).Cells("estado").Value = "Sin iniciar"
                        DataGridEnvDip.Rows(i1).Cells("estado").Style.BackColor = Color.Red
                        DataGridEnvDip.Rows(i1).Cells("estado").Style.ForeColor = Color.Black

                    End If



                If (estadodecimal > 0 And estadodecimal < 2) Or estadodecimal > 2 Then

                    DataGridEnvDip.Rows(i1).Cells("estado").Value = "En progreso"
                    DataGridEnvDip.Rows(i1).Cells("estado").Style.BackColor = Color.Orange
                    DataGridEnvDip.Rows(i1).Cells("estado").Style.ForeColor = Color.Black

                End If


                If estadodecimal = 2 Or Convert.ToString(DataGridEnvDip.Rows(i1).Cells("CFPRESENCIAL").Value) = "S" Then
                    DataGridEnvDip.Rows(i1).Cells("estado").Value = "Finalizado"
                    DataGridEnvDip.Rows(i1).Cells("estado").Style.BackColor = Color.Green
                    DataGridEnvDip.Rows(i1).Cells("estado").Style.ForeColor = Color.White
                    ' A finished row takes the FECHA returned for it as its date, and this is the
                    ' value read later for the certificate's date line.
                    DataGridEnvDip.Rows(i1).Cells("CFFECHAENVIO").Value = FechaCurso.Trim()

                End If
                End If


            Next

        Next

        ' Only rows marked Finalizado get a certificate, but the progress bar steps once for every
        ' grid row either way.
        For Each dd As DataGridViewRow In DataGridEnvDip.Rows
            ProgressBar2.Value = ProgressBar2.Value + 1
            If Trim(dd.Cells("estado").Value) = "Finalizado" Then


                ' DplomasCrados is not reset in this method, so the final count adds to whatever
                ' the field already held before the call.
                DplomasCrados = DplomasCrados + 1
                NomTrabCu = Trim(dd.Cells("TRABAJADOR").Value)
                NifTrabCu = Trim(dd.Cells("trnif").Value)


                ' The cell value is converted to Date implicitly, then formatted with the current
                ' culture's long date pattern for the place-and-date line of the certificate.
                Dim fecha As Date = dd.Cells("CFFECHAENVIO").Value
                fechaLarga = fecha.ToString("D")
                Dim Ncurso As String = Trim(dd.Cells("cfidcurso").Value)

                Dim IDTRA As String = Trim(dd.Cells("IDTRABAJADOR").Value)
                Dim CODTRA As String = Trim(dd.Cells("trcodigo").Value)

                Dim EMPRESA As String = Trim(dd.Cells("EMPRESA").Value)
                Dim diaActual As String
                Dim mesActual As String
                Dim anoActual As String
                ' Mid works on the string form of Date.Now in the current culture. With a
                ' dd/MM/yyyy HH:mm:ss layout, characters 1-2, 4-5 and 7-10 are day, month and
                ' year; another culture's layout would yield other pieces.
                diaActual = Mid(Date.Now, 1, 2)
                mesActual = Mid(Date.Now, 4, 2)
                anoActual = Mid(Date.Now, 7, 4)
                Dim Rand1 As New Random
                Dim Aleatorio2 As Integer

                ' Random.Next excludes its upper bound, so the suffix runs from 101 to 998 and
                ' always has three digits.
                Aleatorio2 = Rand1.Next(101, 999)

                ' The name joins NIF, a literal 1, IDEmpleado, day, month, year, HorasCurso and
                ' the random suffix with no separators. For example, NIF A1, employee 7, hours 1
                ' and suffix 456 give A1, then 1, then 7, then ddMMyyyy, then 1, then 456. Two
                ' certificates for the same worker on the same day differ only by the suffix.
                Dim nombdoc As Object = Trim(NifTrabCu) & "1" & Trim(IDEmpleado) & Trim(diaActual) & Trim(mesActual) & Trim(anoActual) & HorasCurso & Aleatorio2

                Dim rutaDPRL As String = My.Application.Info.DirectoryPath
                ' The PDF is written straight to the share under the rutacapIP host. SQL Server
                ' later reads the same path itself through OPENROWSET, so the path must be
                ' reachable from the database server as well as from this machine.
                Dim archivoDJ As String = "\\" & rutacapIP & "\datos\DiplomasPRL\" & nombdoc & ".pdf"

                Dim Pdffinal As Object

                Dim negro As New BaseColor(218, 141, 27)
                Dim cyan As New BaseColor(0, 74, 75)
                Dim rojo As New BaseColor(139, 18, 2)


                ' Rotating A4 gives a landscape page.
                Dim pdfDoc As New Document(iTextSharp.text.PageSize.A4.Rotate())
                Pdffinal = nombdoc & ".pdf"
                Dim writer As PdfWriter

                Try
                    ' FileMode.Create overwrites a file of the same name, and FileShare.None keeps
                    ' other readers out until the document is closed. If GetInstance throws,
                    ' writer stays Nothing, the PageEvent assignment below fails, and its Catch
                    ' leaves the method.
                    writer = PdfWriter.GetInstance(pdfDoc, New System.IO.FileStream(archivoDJ, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))
                Catch ex3 As Exception

                End Try
                pdfDoc.AddTitle("Certificado")
                pdfDoc.AddAuthor("Formaciones Norte")
                pdfDoc.AddCreationDate()
                pdfDoc.AddSubject("Certificado")
                ' Margins are in points: 48.5 left and right, 120 top and 57 bottom. They are set
                ' before Open so that they apply to the first page.
                pdfDoc.SetMargins(48.5, 48.5, 120, 57)

                Dim font8 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                Dim nfont8r As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, rojo)
                Dim font88ci As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, cyan)
                Dim font122 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)


                Dim tb1 As iTextSharp.text.pdf.PdfPTable = New iTextSharp.text.pdf.PdfPTable(1)
                Dim CELDF(11) As Object

                Dim NumPg As New CClassPDFPagepcursocesa

                Try
                    ' The page-event handler is attached before pdfDoc.Open so that it also
                    ' receives the events of the first page.
                    writer.PageEvent = NumPg
                Catch ex1 As Exception
                    MsgBox("No has puesto la VPN o no hay conexion a internet", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    GoTo salir12
                End Try

                pdfDoc.Open()

                ' The table is a single column at 75% of the usable width; the one relative width
                ' of 100 gives that column the whole table.
                tb1.WidthPercentage = 75

                Dim widths = New Single() {100}
                tb1.SetWidths(widths) ' total 100% ara taulak '

                Dim NRC = 0


                ' Every cell is borderless and top-aligned. Cells holding a single space act as
                ' vertical spacers whose height follows their font size: 12 for small gaps, 20 for
                ' larger ones.
                Dim MyCelltt1 As Object = New iTextSharp.text.pdf.PdfPCell(New Phrase("Considerando que", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)


                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("D./DÑA. " & NomTrabCu, FontFactory.GetFont("Helvetica", 16, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("CON DNI/NIE: " & NifTrabCu, FontFactory.GetFont("Helvetica", 16, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("Ha superado satisfactoriamente los pertinentes estudios y con carácter de título propio le expide el mismo (1 hora a distancia):", FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("RIESGOS Y MEDIDAS PREVENTIVAS PARA EL PERSONAL DE OFICINAS Y DESPACHOS", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)


                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("En Madrid a " & fechaLarga, FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)


                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("CONTENIDO DEL CURSO", FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                ' The course content items are left-aligned at size 7, unlike the centred lines
                ' around them.
                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("1.- CONCEPTOS GENERALES DE PREVENCIÓN.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("2.- DERECHOS Y OBLIGACIONES EN MATERIA PREVENTIVA.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("3.- EMERGENCIAS Y PRIMEROS AUXILIOS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("4.-RIESGOS Y MEDIDAS PREVENTIVAS EN EL PERSONAL DE OFICINAS Y DESPACHOS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("5.-RIESGOS ASOCIADOS AL USO DE PANTALLAS DE VISUALIZACIÓN DE DATOS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("6.-MUJER EMBARAZADA Y LACTANTE.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("7.- FACTORES PSICOSOCIALES, VOLENCIA Y ACOSO EN EL TRABAJO.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_LEFT
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)


                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("Laura Sánchez Romero", FontFactory.GetFont("Helvetica", 8, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                MyCelltt1 = New iTextSharp.text.pdf.PdfPCell(New Phrase("Técnico en Prevención de Riesgos Laborales", FontFactory.GetFont("Helvetica", 8, iTextSharp.text.BaseColor.BLACK)))
                MyCelltt1.HorizontalAlignment = Element.ALIGN_CENTER
                MyCelltt1.VerticalAlignment = Element.ALIGN_TOP
                MyCelltt1.BorderWidth = 0
                tb1.AddCell(MyCelltt1)

                Dim dfdf As Integer = 1
                Dim strn As String = ""
                Dim intnum As Integer = 0

                ' Close finishes the PDF and releases the file stream, which must happen before
                ' SQL Server reads the file below.
                pdfDoc.Add(tb1)
                pdfDoc.Close()

                '''''''''''''''''''''''''''''''''''''''''''
                ' update date documento   '
                '''''''''''''''''''''''''''''''''''''''''''

                Dim Coman11 As New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
                Dim das11 As New DataTable
                Dim Sda11 As New SqlDataAdapter(Coman11)
                Try
                    Sda11.Fill(das11)
                Catch ex9 As Exception
                    MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    GoTo salir12
                End Try

                Dim fechadoc As String = Convert.ToString(das11.Rows(0).Item("FECHASERVER"))

                ' SqlDataAdapter.Fill runs the INSERT, and because there is no result set the
                ' DataTable simply stays empty; every write below uses the same pattern.
                Dim Coman2 As New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAACC])
            values(@FECHADOC,'17',@IDTRA,@IDEMPLEADO,@NOMBDOC,@EMPRESA,
            @FECHADOC)", ConexionPrivavia)
                Coman2.Parameters.AddWithValue("@FECHADOC", fechadoc)
                Coman2.Parameters.AddWithValue("@IDTRA", IDTRA)
                Coman2.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
                Coman2.Parameters.AddWithValue("@NOMBDOC", CStr(Pdffinal))
                Coman2.Parameters.AddWithValue("@EMPRESA", EMPRESA)
                Dim SDA2 As New SqlDataAdapter(Coman2)
                Dim dt2 As New DataTable
                Try
                    SDA2.Fill(dt2)
                Catch ex2 As Exception
                    Cursor = Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex2.Message)
                    GoTo salir12
                End Try


                '''''''''''''''''''''''''''''''''''''''''''''''''''

                ' TRAER ID documento   '

                '''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim idocus As String
                ' The ID is read back by file name, worker and company, and the newest row
                ' (highest DSID) is taken. Rows(0) throws if nothing comes back.
                Dim Coman3 As New SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @NOMBDOC and DSIDTRABAJADOR = @IDTRA and DSEMPRESA = @EMPRESA ORDER BY DSID DESC", ConexionPrivavia)
                Coman3.Parameters.AddWithValue("@NOMBDOC", CStr(Pdffinal))
                Coman3.Parameters.AddWithValue("@IDTRA", IDTRA)
                Coman3.Parameters.AddWithValue("@EMPRESA", EMPRESA)
                Dim SDA3 As New SqlDataAdapter(Coman3)
                Dim dt3 As New DataTable
                Try

                    SDA3.Fill(dt3)
                Catch ex4 As Exception
                    MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    GoTo salir12
                End Try

                idocus = Convert.ToString(dt3.Rows(0).Item("DSID"))
                '''''''''''''''''''''''''''''''''''''''''''''''

                ' update DOCUMENTO   '

                '''''''''''''''''''''''''''''''''''''''''''''''

                Dim Coman4 As New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT BulkColumn FROM OPENROWSET(BULK '" & Replace(archivoDJ, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @DSID", ConexionPrivavia)
                ' OPENROWSET BULK takes the file name only as a literal, so the path is spliced
                ' into the SQL text with each single quote doubled, while the DSID goes in as a
                ' parameter. SINGLE_BLOB returns the whole file as one BulkColumn value, which is
                ' stored in the row just read back.
                Coman4.Parameters.AddWithValue("@DSID", idocus)
                Dim SDA4 As New SqlDataAdapter(Coman4)
                Dim dt4 As New DataTable
                Try
                    SDA4.Fill(dt4)
                Catch ex5 As Exception
                    MsgBox("No se ha podido añadir el DOCUMENTO. la ruta no es correcta" & vbLf & ex5.Message)
                    Cursor = Cursors.Default
                    GoTo salir12
                End Try

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''

                ' update DETALLEDOCUMENTOS   '

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''

                Dim Coman6 As New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@DSID,@IDTRA,'1',@FECHADOC,@IDEMPLEADO)", ConexionPrivavia)
                ' The detail row points at the DSID read back above, so this step must follow that
                ' read. It reuses fechadoc, so the document and its detail carry the same time.
                Coman6.Parameters.AddWithValue("@DSID", idocus)
                Coman6.Parameters.AddWithValue("@IDTRA", IDTRA)
                Coman6.Parameters.AddWithValue("@FECHADOC", fechadoc)
                Coman6.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
                Dim SDA6 As New SqlDataAdapter(Coman6)
                Dim dt6 As New DataTable
                Try
                    SDA6.Fill(dt6)
                Catch ex6 As Exception
                    Cursor = Cursors.Default

                    MsgBox("Error al insertr detalle del documento", MsgBoxStyle.OkOnly)
                    GoTo salir12
                End Try


                ''''''''''''''''''''''''''''''''''''''''''''''

                ' envio diploma en la tabla   '

                '''''''''''''''''''''''''''''''''''''''''''''''

                Dim Coman8 As New SqlCommand("UPDATE [PRIVAVIA].[dbo].[DETALLECURSOS] SET DCENVIADODIPLOMA = 'S' 
                WHERE DCCODTRA = @CODTRA and DCEMPRESA = @EMPRESA and DCIDCURSO = @NCURSO", ConexionPrivavia)
                ' Sets DCENVIADODIPLOMA to S on every DETALLECURSOS row that matches this worker
                ' code, company and course.
                Coman8.Parameters.AddWithValue("@CODTRA", CODTRA)
                Coman8.Parameters.AddWithValue("@EMPRESA", EMPRESA)
                Coman8.Parameters.AddWithValue("@NCURSO", Ncurso)
                Dim SDA8 As New SqlDataAdapter(Coman8)
                Dim dt8 As New DataTable
                Try
                    SDA8.Fill(dt8)
                Catch ex81 As Exception
                    MsgBox("No se ha podido actualizar el envio del curso" & vbLf & ex81.Message)
                    Cursor = Cursors.Default

                    GoTo salir12

                End Try

                ' Modificacion en base de datos
                ' modificar id de modificar peticiones.
                ' The insert takes MAX plus one under a range lock, outside any Try. On an empty
                ' MODIFPETICIONES, ISNULL turns the NULL from MAX into 0.

                Dim Coma6 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@USUARIO,@FECHAMOD,'Añadido diploma curso oficinas' FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
                Coma6.Parameters.AddWithValue("@USUARIO", Trim(NOMBREACCESO))
                ' FECHAMOD is the client clock as a culture-formatted string, unlike the server
                ' time used for the document rows.
                Coma6.Parameters.AddWithValue("@FECHAMOD", CStr(Date.Now))

                Dim SdaMod As New SqlDataAdapter(Coma6)
                Dim dt6w As New DataTable
                SdaMod.Fill(dt6w)


            End If
        Next


        ' The summary reports the counter; it is never reached when any step above jumped to
        ' salir12.
        If DplomasCrados > 0 Then
            MsgBox(DplomasCrados & " Diplomas creados", MsgBoxStyle.OkOnly)
        Else
            MsgBox("Ningun diploma creado", MsgBoxStyle.OkOnly)
        End If
        Cursor = Cursors.Default

' salir12 is the common exit for the error paths, and each of them resets the cursor before
' jumping here. The load failure at the start leaves by Exit Function instead, before the wait
' cursor is set.
salir12:

    End Function


End Class
