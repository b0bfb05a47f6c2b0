' Builds and files completion certificates for one course (id 93). It reads enrolments whose
' certificate has not been sent and asks Buscarcurso2B for each learner's course state. The JSON
' reply becomes a text state on each row of an in-memory table. Every row that ends as
' "Finalizado" gets a landscape A4 PDF, written with iTextSharp to a network share. It then goes
' through a fixed chain of SQL steps on ConexionPrivavia: a DOCUMENTOS row, its id read back, the
' PDF loaded into it by the server, a DETALLEDOCUMENTOS row, the enrolment flagged as sent, and a
' MODIFPETICIONES log entry. Most failed steps show a message and end the whole run, so rows
' handled before the failure keep their database changes.
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms

Partial Public Class EnviadoDiplomas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as two passes over one table. The first loop fills the Estado column from the remote
    ''' lookups. The second loop produces and files a certificate for each finished row. Both passes
    ''' share the table tabla and the progress bar, whose maximum of twice the row count is meant to
    ''' cover both.
    ''' </summary>
    Public Async Function DipRestauracion() As Task
        Dim p As Integer = 0
        Dim web As String = ""
        Dim condi As String = ""
        Cursor = Cursors.WaitCursor
        condi = " and CFIDCURSO in (93)"
        ' Picks enrolments in course 93 from a cut-off onward whose certificate flag is still 0,
        ' joined to the worker table of the other database by company and worker code.
        ' CFFECHAENVIO is returned blank and Estado starts as 'Sin información'. The first loop
        ' overwrites them only for rows the lookup reports on, so a row with no match keeps the
        ' default and gets no certificate.
        Dim cadenaE As String = "SELECT distinct TREMPRESA,trcentro,trtrabajador,trcodigo,trnombrecompleto,cfcurso,'' as CFFECHAENVIO,
        trnif,cfidcurso,'Sin información' as Estado,CFPRESENCIAL,CFENVIADOCERTIFICADO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where CFFECHAENVIO >= '1/11/2024' and CFIDCURSO in (93) and CFENVIADOCERTIFICADO = 0 
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa)
		group by trempresa,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,trnif,cfidcurso,CFPRESENCIAL,trcentro,CFENVIADOCERTIFICADO
        order by trnombrecompleto"

        ' Every command in this method runs on ConexionPrivavia; a data adapter opens and closes
        ' the connection itself when it finds it closed.
        Dim comando As New SqlClient.SqlCommand(cadenaE, ConexionPrivavia)
        Dim adaptador As New SqlClient.SqlDataAdapter(comando)
        Dim tabla As New DataTable

        Try
            ' A failure here ends the method before anything is cleared, written or filed.
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("No se han podido obtener los cursos" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Function
        End Try

        ' Empties whatever table the grid is bound to, if any. tabla is not bound to the grid in
        ' this method, so the rows handled in this run are not shown there.
        dtLimpia = DataGridEnvDip.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        Dim lenC As Integer = tabla.Rows.Count
        Dim list = New Collections.ArrayList
        Dim MisListr As New List(Of String)()
        Dim MisListrCurso As New List(Of String)()
        ProgressBar1.Value = 0
        ' Both lists are created once, before the loop, and are only appended to. Each pass
        ' therefore sends every NIF and course id gathered so far: the call for row i carries i +
        ' 1 pairs, and its reply is matched against the whole table again.
        For i = 0 To tabla.Rows.Count - 1 'nos recorremos las renovaciones que sse han editado a traves de api
            MisListr.Add(Convert.ToString(tabla.Rows(i).Item("TRNIF")))
            MisListrCurso.Add(Convert.ToString(tabla.Rows(i).Item("CFIDCURSO")))

            ' The dictionary holds the two growing lists themselves, under the keys NIF and
            ' IDCurso, and is passed whole to Buscarcurso2B.
            Dim Datoss As New Dictionary(Of String, Object)
            Datoss.Add("NIF", MisListr)
            Datoss.Add("IDCurso", MisListrCurso)

            ' Awaiting here lets the UI thread run between lookups. The reply is read as a JSON
            ' array of BuscarCurso objects.
            Dim jsonStri As String = Await Buscarcurso2B(Datoss)

            ProgressBar1.Visible = True
            ' Maximum is set again to twice the row count on each pass. Both loops add to Value
            ' only while it is below Maximum, so the bar stops at full instead of throwing.
            ProgressBar1.Maximum = lenC * 2
            Cursor = Cursors.WaitCursor
            ' An exception from this deserialization, or from iterating a Nothing result below,
            ' leaves the method uncaught and faults its Task.
            Dim items As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(jsonStri)

            Dim totales As Integer = DataGridEnvDip.Rows.Count - 1
            For Each objeto As BuscarCurso In items
                ' ESTADO is compared as a decimal against 0, 3 and 2. Any other value leaves the
                ' row's state as it was, unless the presencial rule below applies.
                Dim estadodecimal As Decimal = objeto.ESTADO
                Dim NIF As String = objeto.NIF
                Dim IDCURSO As String = objeto.IDCURSO
                Dim FECHA As String = objeto.FECHA
                For x = 0 To tabla.Rows.Count - 1
                    If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1
                    ' A row matches only when both its course id and its NIF agree. Only the table
                    ' side is trimmed; the reply's values are compared as they arrive, so padding
                    ' in them prevents a match.
                    If Convert.ToString(tabla.Rows(x).Item("CFIDCURSO")).Trim = IDCURSO And Convert.ToString(tabla.Rows(x).Item("TRNIF")).Trim = NIF Then
                        If estadodecimal = 0 Then
                            tabla.Rows(x)("estado") = "Sin iniciar"
                        End If
                        If estadodecimal = 3 Then
                            tabla.Rows(x)("estado") = "En progreso"
                        End If
                        ' This test runs last, so it wins. For example, a row reported as 3 (En
                        ' progreso) but with CFPRESENCIAL 'S' ends as Finalizado. Its completion
                        ' date is then the reply's trimmed FECHA, so a missing FECHA throws here.
                        If estadodecimal = 2 Or (tabla.Rows(x)("CFPRESENCIAL") = "S") Then
                            tabla.Rows(x)("estado") = "Finalizado"
                            tabla.Rows(x)("CFFECHAENVIO") = FECHA.Trim
                        End If
                    End If
                Next
            Next
        Next
        Dim CONTROLTRAB As String = "1"

        ' Second pass. Only rows marked Finalizado are handled, and each one goes through PDF
        ' creation and then the database steps in a fixed order.
        For p = 0 To tabla.Rows.Count - 1

            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1

            If Trim(tabla.Rows(p)("estado")) = "Finalizado" Then

                ' DplomasCrados is not reset in this method, so the closing message shows it with
                ' whatever value it held before this run added to it.
                DplomasCrados = DplomasCrados + 1

                CONTROLTRAB = Trim(tabla.Rows(p)("trnombrecompleto"))
                NomTrabCu = Trim(tabla.Rows(p)("trnombrecompleto"))
                NifTrabCu = Trim(tabla.Rows(p)("trnif"))
                ' CFFECHAENVIO now holds the reply's FECHA text. It is converted to Date with the
                ' current culture and printed with the long date pattern "D" for the certificate.
                ' Text that does not parse as a date throws here.
                Dim FECHAOK As Date = Trim(tabla.Rows(p)("CFFECHAENVIO"))
                fechaLarga = FECHAOK.ToString("D")
                Dim Idcurso As String = Trim(tabla.Rows(p)("cfidcurso"))
                Dim IDTRABAJADOR As String = "0"
                ' trTRABAJADOR can be NULL. In that case '0' is written as the worker id in both
                ' DOCUMENTOS and DETALLEDOCUMENTOS.
                If Not tabla.Rows(p).IsNull("trTRABAJADOR") Then
                    IDTRABAJADOR = tabla.Rows(p)("trTRABAJADOR").ToString().Trim()
                Else
                    IDTRABAJADOR = "0"
                End If
                Dim IDTRABAJADORNO3 As String = Trim(tabla.Rows(p)("trcodigo"))
                Dim IDEMPRESA As String = Trim(tabla.Rows(p)("TREMPRESA"))
                ' These take characters 1-2, 4-5 and 7-10 of the current date-time's string form,
                ' so what they hold depends on the machine's date format.
                Dim Mes As String = Mid((Date.Now), 1, 2)
                Dim Ano As String = Mid((Date.Now), 4, 2)
                Dim Dia As String = Mid((Date.Now), 7, 4)
                Dim r As Random = New Random()
                ' Random.Next excludes its upper bound, so numalazar runs from 101 to 998. It
                ' varies the file name between runs for the same worker.
                Dim numalazar As Integer = r.Next(101, 999)
                ' The name joins the trimmed NIF, the literal 1, IDEmpleado, the three date
                ' slices, HorasCurso and the random number. For NIF '12345678Z' and IDEmpleado '7'
                ' it begins '12345678Z17'. The same name is stored in DSNOMBREDOC and used to find
                ' the new DOCUMENTOS row again.
                Dim nombreImgma = Trim(NifTrabCu) + "1" + Trim(IDEmpleado) + Trim(Mes) + Trim(Ano) + Trim(Dia) & HorasCurso & numalazar
                Dim RUTAPPRL As String = My.Application.Info.DirectoryPath
                ' The PDF is written to a UNC share on the host in rutacapIP. The database server
                ' later reads the same path, so the path must be reachable both from this machine
                ' and from the server.
                Dim rutaimagenK As String = ("\\" & rutacapIP & "\datos\DiplomasPRL\") & nombreImgma & ".pdf"
                Dim colorgris As New BaseColor(218, 141, 27)
                Dim colorazul As New BaseColor(0, 74, 75)
                Dim colorrojo As New BaseColor(139, 18, 2)
                ' Rotating A4 gives a landscape page.
                Dim document As New Document(PageSize.A4.Rotate)
                Dim nombrepdf = nombreImgma & ".pdf"
                Dim writer As PdfWriter
                ' If opening the file on the share fails, the exception is swallowed and writer
                ' stays Nothing. The PageEvent assignment below then throws, and its Catch shows
                ' the connection message and ends the method.
                Try
                    writer = PdfWriter.GetInstance(document, New FileStream(rutaimagenK, FileMode.Create, FileAccess.Write, FileShare.None))
                Catch ex As Exception

                End Try

                document.AddTitle("Certificado")
                document.AddAuthor("Centro Formativo Norte")
                document.AddCreationDate()
                document.AddSubject("Certificado")

                ' Margins are in points: 48.5 left and right, 120 top and 57 bottom. They are set
                ' before Open, so they already apply to the first page.
                document.SetMargins(48.5F, 48.5F, 120.0F, 57.0F)
                Dim littlefont As Font = FontFactory.GetFont(FontFactory.HELVETICA, 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                Dim littlefontROJO As Font = FontFactory.GetFont(FontFactory.HELVETICA, 8, iTextSharp.text.Font.NORMAL, colorrojo)
                Dim littlefontazul As Font = FontFactory.GetFont(FontFactory.HELVETICA, 8, iTextSharp.text.Font.NORMAL, colorazul)
                Dim littlefont8 As Font = FontFactory.GetFont(FontFactory.HELVETICA, 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                ' All certificate text goes into one single-column table at 75% of the page width,
                ' one borderless cell per line. Cells holding a single space act as vertical
                ' spacing, sized by their font.
                Dim TABLACONTEN As New PdfPTable(1)
                Dim arraylength(11) As Object
                Dim ClassPDF As New CClassPDFPagepcursocesa
                ' The page-event handler must be attached before document.Open so that it receives
                ' the events for the first page.
                Try
                    writer.PageEvent = ClassPDF
                Catch ex As Exception
                    MsgBox("No has puesto la VPN o no hay conexion a internet", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Function
                End Try

                document.Open()
                TABLACONTEN.WidthPercentage = 75
                Dim tamanoscolum4 As Single() = {100.0F}
                TABLACONTEN.SetWidths(tamanoscolum4)
                Dim parrafocontat As Integer = 0
                ' Celda is declared Object, so its property sets are resolved at run time. Each
                ' cell is added right after it is set up, and reassigning Celda starts the next
                ' line.
                Dim Celda As Object = New PdfPCell(New Phrase("Considerando que", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones = TABLACONTEN.AddCell(Celda)


                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones2 = TABLACONTEN.AddCell(Celda)

                ' The name and NIF printed here are the values taken from the current row just
                ' above.
                Celda = New PdfPCell(New Phrase("D./DÑA. " & NomTrabCu, FontFactory.GetFont("Helvetica", 16, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones3 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("CON DNI/NIE: " & NifTrabCu, FontFactory.GetFont("Helvetica", 16, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones4 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones5 = TABLACONTEN.AddCell(Celda)

                ' This line and the course title below are fixed text. The only per-row values in
                ' the PDF are the name, the NIF and the date.
                Celda = New PdfPCell(New Phrase("Ha superado satisfactoriamente los pertinentes estudios y con carácter de título propio le expide el mismo (1 hora a distancia):", FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones51 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones6 = TABLACONTEN.AddCell(Celda)



                Celda = New PdfPCell(New Phrase("RIESGOS Y MEDIDAS PREVENTIVAS PARA EL PERSONAL DE RESTAURACIÓN", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.Font.BOLD, BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones7 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones8 = TABLACONTEN.AddCell(Celda)

                ' fechaLarga carries the completion date taken from the reply, not today's date.
                Celda = New PdfPCell(New Phrase("En Madrid a " & fechaLarga, FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones61 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones9 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("CONTENIDO DEL CURSO", FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones10 = TABLACONTEN.AddCell(Celda)

                ' The seven content lines use 7-point text aligned left, unlike the centred cells
                ' around them.
                Celda = New PdfPCell(New Phrase("1.- CONCEPTOS GENERALES DE PREVENCIÓN.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones11 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("2.- DERECHOS Y OBLIGACIONES EN MATERIA PREVENTIVA.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones12 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("3.- EMERGENCIAS Y PRIMEROS AUXILIOS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones13 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("4.-RIESGOS Y MEDIDAS PREVENTIVAS EN EL PERSONAL DE RESTAURACIÓN : COCINERO, PINCHE DE COCINA, CAMARERO, OFFICE, LIMPIEZA DE MARMITAS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones14 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("5.-RIESGOS Y MEDIDAS PREVENTIVAS DE LOS EQUIPOS DE TRABAJO.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones15 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("6.-MUJER EMBARAZADA Y LACTANTE.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones16 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("7.- FACTORES PSICOSOCIALES, VOLENCIA Y ACOSO EN EL TRABAJO.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_LEFT
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones17 = TABLACONTEN.AddCell(Celda)

                ' Three 20-point blank cells leave room above the signer's name and title.
                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones18 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones19 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones20 = TABLACONTEN.AddCell(Celda)
                Celda = New PdfPCell(New Phrase("Laura Pérez Soto", FontFactory.GetFont("Helvetica", 8, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones21 = TABLACONTEN.AddCell(Celda)

                Celda = New PdfPCell(New Phrase("Técnico en Prevención de Riesgos Laborales", FontFactory.GetFont("Helvetica", 8, iTextSharp.text.BaseColor.BLACK)))
                Celda.HorizontalAlignment = Element.ALIGN_CENTER
                Celda.VerticalAlignment = Element.ALIGN_TOP
                Celda.BorderWidth = 0
                Dim tableAObservaciones22 = TABLACONTEN.AddCell(Celda)

                Dim contenidociudadano As Integer = 1
                Dim InicioContador As String = ""
                Dim finobservacionc As Integer = 0
                ' The table is added only after every cell exists. Close then finishes the
                ' document and closes the FileStream, which must happen before the server reads
                ' the file with OPENROWSET below.
                document.Add(TABLACONTEN)
                document.Close()
                Cursor = Cursors.Default
                ' The server's clock, not the local one, is read once and used for DSFECHAINI,
                ' DSFECHAACC and DDPFECHAMOV. RESTAURACION must hold at least one row: TOP 1 over
                ' an empty table returns nothing, and Rows(0) below then throws.
                Dim comandoCa As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
                Dim tablaCa As New DataTable
                Dim adaptadorCa As New SqlClient.SqlDataAdapter(comandoCa)
                Try
                    adaptadorCa.Fill(tablaCa)
                Catch ex As Exception
                    MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Function
                End Try

                ' The date is passed as text produced with the local culture, and the server
                ' converts it back to each column's type.
                Dim FECd As String = Convert.ToString(tablaCa.Rows(0).Item("FECHASERVER"))
                ' Inserts the document record with type '15'. Fill is used here only to run the
                ' statement; its table stays empty because an INSERT returns no rows.
                Dim cadenaCa As New SqlClient.SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
                [DSNOMBREDOC],[DSEMPRESA],[DSFECHAACC])
                values(@fecha,'15',@trabajador,@empleado,@nombredoc,@empresa,
                @fecha)", ConexionPrivavia)
                cadenaCa.Parameters.AddWithValue("@fecha", FECd)
                cadenaCa.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                cadenaCa.Parameters.AddWithValue("@empleado", IDEmpleado)
                cadenaCa.Parameters.AddWithValue("@nombredoc", CStr(nombrepdf))
                cadenaCa.Parameters.AddWithValue("@empresa", IDEMPRESA)

                Dim adaptadorCaa As New SqlClient.SqlDataAdapter(cadenaCa)

                Dim tablaCaa As New DataTable
                Try
                    adaptadorCaa.Fill(tablaCaa)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                    Exit Function
                End Try

                ' DSID is found again by file name, worker and company. IDTRABAJADOR is "0" for
                ' every worker with a NULL trTRABAJADOR, so the match rests on the file name. With
                ' several matches, the newest row (highest DSID) is taken.
                Dim comandoCb As New SqlClient.SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc and DSIDTRABAJADOR = @trabajador and DSEMPRESA = @empresa ORDER BY DSID DESC", ConexionPrivavia)
                comandoCb.Parameters.AddWithValue("@nombredoc", CStr(nombrepdf))
                comandoCb.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                comandoCb.Parameters.AddWithValue("@empresa", IDEMPRESA)

                Dim adaptadorCab As New SqlClient.SqlDataAdapter(comandoCb)
                Dim tablaCab As New DataTable
                Try
                    adaptadorCab.Fill(tablaCab)
                Catch ex As Exception
                    MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Function
                End Try
                ' Rows(0) relies on the insert above having produced a row that this lookup finds.
                Dim IDDOCUMENTO As String = Convert.ToString(tablaCab.Rows(0).Item("DSID"))

                ' The server itself reads the PDF as one blob into DSDOCUMENTO. BULK takes a
                ' literal path, so the path is written into the SQL with any single quote doubled
                ' to keep the literal intact. The id still goes in as a parameter.
                Dim comandoAr As New SqlClient.SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT BulkColumn FROM OPENROWSET(BULK '" & rutaimagenK.Replace("'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
                WHERE DSID = @id", ConexionPrivavia)
                comandoAr.Parameters.AddWithValue("@id", IDDOCUMENTO)

                Dim adaptadorAr As New SqlClient.SqlDataAdapter(comandoAr)
                Dim tablaAr As New DataTable
                Try
                    adaptadorAr.Fill(tablaAr)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir el DOCUMENTO. la ruta no es correcta" & vbNewLine & ex.Message)
                    Cursor = Cursors.Default
                    Exit Function
                End Try

                ' Records the document's first movement, with state '1', using the id read back
                ' above and the server date.
                Dim COMANDODETAA As New SqlClient.SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
                ,[DDPFECHAMOV],[DDPIDEMPLEADO])
                values (@documento,@trabajador,'1',@fecha,@empleado)", ConexionPrivavia)
                COMANDODETAA.Parameters.AddWithValue("@documento", IDDOCUMENTO)
                COMANDODETAA.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                COMANDODETAA.Parameters.AddWithValue("@fecha", FECd)
                COMANDODETAA.Parameters.AddWithValue("@empleado", IDEmpleado)
                Dim ADAPDETAA As New SqlClient.SqlDataAdapter(COMANDODETAA)
                Dim TABDETAA As New DataTable
                Try
                    ADAPDETAA.Fill(TABDETAA)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    MsgBox("Error al insertr detalle del documento")
                    Exit Function

                End Try

                ' Setting CFENVIADOCERTIFICADO to 1 drops this enrolment from the first query, so
                ' a later run does not issue it again. The flag is set only after the document
                ' rows are written, so a failure earlier leaves it at 0 and the row is picked up
                ' on the next run.
                Dim ComandoBOO As New SqlClient.SqlCommand("UPDATE [PRIVAVIA].[dbo].[CURSOSPRL] SET CFENVIADOCERTIFICADO = '1' 
                WHERE CFCANDIDATO = @candidato and CFEMPRESA = @empresa and CFIDCURSO = @curso", ConexionPrivavia)
                ComandoBOO.Parameters.AddWithValue("@candidato", IDTRABAJADORNO3)
                ComandoBOO.Parameters.AddWithValue("@empresa", IDEMPRESA)
                ComandoBOO.Parameters.AddWithValue("@curso", Idcurso)
                Dim adaptadorOB As New SqlClient.SqlDataAdapter(ComandoBOO)
                Dim tablaOB As New DataTable
                Try
                    adaptadorOB.Fill(tablaOB)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el envio del curso" & vbNewLine & ex.Message)
                    Cursor = Cursors.Default
                    Exit Function
                End Try

                ' The insert takes the next id, MAX + 1, under lock. If MODIFPETICIONES is empty, ISNULL
                ' turns the NULL from MAX into 0, so the first id is 1.

                Dim cadenaMO As New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1, @usuario, @fecha, 'Añadido diploma curso restauracón' FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
                ' The log row takes the user name from NOMBREACCESO and the local time as text,
                ' unlike the server date used for the document rows.
                cadenaMO.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                cadenaMO.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                Dim adaptadorNA As New SqlClient.SqlDataAdapter(cadenaMO)
                Dim tablaNa As New DataTable
                ' This Fill has no Try. A failure here leaves the method with an exception instead
                ' of a message, after the certificate has already been filed and flagged.
                adaptadorNA.Fill(tablaNa)

            End If

        Next
        ' The count shown is DplomasCrados, which goes up as each Finalizado row starts, before
        ' its PDF and database steps finish.
        If DplomasCrados > 0 Then
            MsgBox(DplomasCrados & " Diplomas creados")
        Else
            MsgBox("Ningun diploma creado")
        End If
        Cursor = Cursors.Default

    End Function
End Class
