' Builds and files completion certificates for course 348. A query loads the enrolments whose
' certificate is not yet flagged as sent and binds them to DataGridEnvDip. For each row it awaits
' Buscarcurso2B and writes a state into every grid row that matches the returned NIF and course. A
' second pass over the grid then handles each Finalizado row in turn: it draws a landscape PDF on
' a network share, stores it in DOCUMENTOS through OPENROWSET, adds a DETALLEDOCUMENTOS line,
' flags the enrolment as sent and logs the change. Form-level state (ConexionPrivavia, the grid,
' ProgressBarevsip, DplomasCrados and fields such as NomTrabCu and fechaLarga) ties the steps
' together, and DipRestauracion runs at the end.
Imports System.Net.Http
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class EnviadoDiplomas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both passes must run in this order, because the second pass reads the "estado" cells that
    ''' only the first pass fills in. Any failed step shows a message and leaves the method with
    ''' Exit Function. That stops the whole run, so rows not yet reached keep CFENVIADOCERTIFICADO =
    ''' 0 and are selected again next time.
    ''' </summary>
    Public Async Function DipPisos() As Task

        Dim i As Integer = 0
        Dim Estado As String = ""
        Dim cond As String = ""


        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        My.Application.DoEvents()

        cond = " and CFIDCURSO in (348)"


        ' Estado starts as 'Sin información' and stays that way unless an API record matches the
        ' row. CFFECHAENVIO is returned as an empty string, so the certificate date in the second
        ' pass falls back to the current date.
        Dim consulta3 As String = "SELECT distinct TREMPRESA,trcentro,trtrabajador,trcodigo,trnombrecompleto,cfcurso,'' as CFFECHAENVIO,
        trnif,cfidcurso,'Sin información' as Estado,CFPRESENCIAL,CFENVIADOCERTIFICADO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where CFFECHAENVIO >= '1/11/2024' and CFIDCURSO in (348) and CFENVIADOCERTIFICADO = 0 
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa)
		group by trempresa,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,trnif,cfidcurso,CFPRESENCIAL,trcentro,CFENVIADOCERTIFICADO
        order by trnombrecompleto"


        Dim cmd As New SqlClient.SqlCommand(consulta3, ConexionPrivavia)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            ' If loading fails, the cursor is reset and nothing else runs, so the grid keeps its
            ' previous contents.
            da.Fill(dt)
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("No se han podido cargar los cursos" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Function
        End Try

        ' The previous run's table is emptied before the new one is bound, so rows from an earlier
        ' load do not linger in dtLimpia.
        dtLimpia = DataGridEnvDip.DataSource
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()

        Dim rows As Integer = dt.Rows.Count
        ' Binding dt makes the grid rows mirror the query rows one to one, so grid index j and the
        ' later For Each refer to the same enrolments.
        DataGridEnvDip.DataSource = dt
        Dim ArrayNIFS = New Collections.ArrayList

        ' filasFinalizadas holds grid indexes already counted as Finalizado. The same row can
        ' match again in later outer iterations, and this set keeps DplomasCrados from counting it
        ' twice.
        ProgressBarevsip.Value = 0
        ProgressBarevsip.Visible = True
        Dim filasFinalizadas As New HashSet(Of Integer)

        ' Each outer iteration sends a single NIF and course id, wrapped in lists, as the JSON
        ' body. Every returned record is then checked against every grid row, so the cost grows
        ' with rows × rows × records.
        For i = 0 To dt.Rows.Count - 1
            Dim NifSQl As New List(Of String)
            Dim CursoSQL As New List(Of String)

            NifSQl.Add(Convert.ToString(dt.Rows(i).Item("TRNIF")))
            CursoSQL.Add(Convert.ToString(dt.Rows(i).Item("CFIDCURSO")))
            Dim jsondata As New Dictionary(Of String, Object) From {
                {"NIF", NifSQl},
                {"IDCurso", CursoSQL}
            }

            ' The await runs each call in sequence and lets the form repaint between calls, while
            ' the loop itself waits for each response.
            Dim RespuestaApi As String = Await Buscarcurso2B(jsondata)
            ' The bar takes one step per match in the first pass, capped at the row count, plus one per row in the second
            ' pass, so 5 rows give a maximum of 10.
            ProgressBarevsip.Maximum = rows * 2

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor



            Dim buscarCursos = Newtonsoft.Json.JsonConvert.DeserializeObject(Of BuscarCurso())(RespuestaApi)


            For j = 0 To DataGridEnvDip.Rows.Count - 1

                For CONTC = 0 To buscarCursos.Length - 1


                    ' ESTADO arrives as text with a dot decimal separator. Swapping the dot for a
                    ' comma lets CType parse it under a comma-decimal culture, so "1.5" becomes
                    ' "1,5" and then 1.5D.
                    Dim estadodecimal = CType(Replace(buscarCursos.ElementAt(CONTC).ESTADO, ".", ","), Decimal)

                    Dim nifCurso = buscarCursos.ElementAt(CONTC).NIF
                    ' FechaCurso is overwritten for every record, matched or not, so after the
                    ' loop it holds the FECHA of the last record read.
                    FechaCurso = buscarCursos.ElementAt(CONTC).FECHA


                    ' A record applies to a grid row only when both the NIF and the course id are
                    ' equal.
                    If DataGridEnvDip.Rows(j).Cells("TRNIF").Value = buscarCursos.ElementAt(CONTC).NIF And DataGridEnvDip.Rows(j).Cells("CFIDCURSO").Value = buscarCursos.ElementAt(CONTC).IDCURSO Then
                        ' Capping at rows keeps the first pass within the lower half of the bar.
                        ' The second pass then adds exactly rows steps, which reaches Maximum
                        ' without exceeding it.
                        ProgressBarevsip.Value = Math.Min(ProgressBarevsip.Value + 1, rows)

                        ' An ESTADO of exactly 0 marks the row as not started.
                        If estadodecimal = 0 Then
                            DataGridEnvDip.Rows(j).Cells("estado").Value = "Sin iniciar"
                        End If

                        ' And binds tighter than Or, so this reads as (0 < x < 2) Or x > 2. Values
                        ' 1.5 and 3 give "En progreso", while a negative value leaves the cell
                        ' unchanged.
                        If estadodecimal > 0 And estadodecimal < 2 Or estadodecimal > 2 Then
                            DataGridEnvDip.Rows(j).Cells("estado").Value = "En progreso"
                        End If

                        ' This check runs last, so it overrides the two states above. A value of
                        ' exactly 2, or CFPRESENCIAL = "S" on a matched row, always ends as
                        ' Finalizado. DplomasCrados counts distinct rows, not matches.
                        If estadodecimal = 2 Or Convert.ToString(DataGridEnvDip.Rows(j).Cells("CFPRESENCIAL").Value) = "S" Then
                            DataGridEnvDip.Rows(j).Cells("estado").Value = "Finalizado"
                            If filasFinalizadas.Add(j) Then DplomasCrados += 1
                        End If
                    End If

                Next


            Next

        Next

        ' Every grid row advances the bar once. Only rows whose trimmed estado is "Finalizado" and
        ' whose CFENVIADOCERTIFICADO reads "0" produce a certificate.
        For Each row As DataGridViewRow In DataGridEnvDip.Rows

            ProgressBarevsip.Value += 1

            If Trim(row.Cells("estado").Value) = "Finalizado" And Trim(row.Cells("CFENVIADOCERTIFICADO").Value) = "0" Then
                ' NomTrabCu and NifTrabCu are form-level fields, and the PDF cells below read
                ' them.
                NomTrabCu = Trim(row.Cells("trnombrecompleto").Value)
                NifTrabCu = Trim(row.Cells("trnif").Value)
                Dim fechaLar As Date
                ' A DBNull or empty send date falls back to now, and the query always returns
                ' CFFECHAENVIO as an empty string.
                If Not (row.Cells("CFFECHAENVIO").Value Is DBNull.Value) And row.Cells("CFFECHAENVIO").Value <> "" Then
                    fechaLar = row.Cells("CFFECHAENVIO").Value
                Else
                    fechaLar = Date.Now
                End If

                ' The "D" format gives the long date pattern of the current culture, and it is
                ' printed on the certificate's date line.
                fechaLarga = fechaLar.ToString("D")
                Dim IdCurso As String = Trim(row.Cells("cfidcurso").Value)

                ' IDTRABAJADOR is declared without a type, so it holds either the cell's value or
                ' the string "0" when the cell is DBNull. It is later passed through CStr.
                Dim IDTRABAJADOR
                If Not (row.Cells("trTRABAJADOR").Value Is DBNull.Value) Then
                    IDTRABAJADOR = row.Cells("trTRABAJADOR").Value
                Else
                    IDTRABAJADOR = "0"
                End If
                Dim IDCANDIDATO As String = Trim(row.Cells("trcodigo").Value)
                Dim EMPRESA As String = Trim(row.Cells("trEMPRESA").Value)

                Dim dia As String
                Dim mes As String
                Dim ano As String

                ' These slices read day, month and year only when Date.Now converts to a
                ' dd/MM/yyyy string. In that layout, positions 1, 4 and 7 start each part.
                dia = Mid(Date.Now, 1, 2)
                mes = Mid(Date.Now, 4, 2)
                ano = Mid(Date.Now, 7, 4)
                Dim numRandom As Integer


                Dim aleatorio As New Random

                ' Random.Next excludes its upper bound, so the suffix is a three-digit number from
                ' 101 to 998.
                numRandom = aleatorio.Next(101, 999)
                Dim NomDOc

                ' The file name joins NIF, a literal "1", IDEmpleado, the date parts, HorasCurso
                ' and the random suffix. Two certificates for the same NIF on the same day differ
                ' only in that suffix.
                NomDOc = Trim(NifTrabCu) & "1" & Trim(IDEmpleado) & Trim(dia) & Trim(mes) & Trim(ano) & HorasCurso & numRandom


                Dim PathCompleto As String
                Dim pathIP As String
                pathIP = My.Application.Info.DirectoryPath

                ' The same UNC path is later read by OPENROWSET on the SQL Server side, so the
                ' file must be reachable from that server as well as from this client.
                PathCompleto = "\\" & rutacapIP & "\datos\DiplomasPRL\" & NomDOc & ".pdf"


                Dim fuenteInfo As iTextSharp.text.BaseColor = New iTextSharp.text.BaseColor(218, 141, 27)
                Dim fuenteCERTIFICADO As iTextSharp.text.BaseColor = New iTextSharp.text.BaseColor(0, 74, 75)
                Dim fuenteFOOTER As iTextSharp.text.BaseColor = New iTextSharp.text.BaseColor(139, 18, 2)

                ' Creación del documento 
                Dim oDoc As iTextSharp.text.Document = New iTextSharp.text.Document(PageSize.A4.Rotate())

                Dim ItemEvenro = NomDOc & ".pdf"
                Dim oWrite As iTextSharp.text.pdf.PdfWriter
                Try
                    ' FileShare.None blocks other readers while the writer holds the stream. It is
                    ' released when oDoc.Close finishes the file, before OPENROWSET reads it.
                    oWrite = PdfWriter.GetInstance(oDoc, New System.IO.FileStream(PathCompleto, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))
                Catch ex As Exception

                End Try
                ' iTextSharp accepts document metadata only before Open, so these calls must stay
                ' above oDoc.Open.
                oDoc.AddTitle("Certificado")
                oDoc.AddAuthor("Formación Ejemplo")
                oDoc.AddCreationDate()
                oDoc.AddSubject("Certificado")
                ' Margins are in points (72 per inch), in the order left, right, top, bottom.
                oDoc.SetMargins(48.5F, 48.5F, 120.0F, 57.0F)

                Dim fuenteactualInfoSinSubrayar As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
                Dim fuenteactualFoot As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, fuenteFOOTER)
                Dim fuenteactualINFOCERTIFICADO As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, fuenteCERTIFICADO)
                Dim fuenteactualLetrapeque As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)

                Dim table As iTextSharp.text.pdf.PdfPTable = New iTextSharp.text.pdf.PdfPTable(1)


                Dim datosPDF(11) As Object

                Dim datoscuerpo As New CClassPDFPagepcursocesa
                Dim celda
                Try
                    ' The page event object must be attached before Open so that it also receives
                    ' the events for the first page.
                    oWrite.PageEvent = datoscuerpo
                Catch ex As Exception
                    MsgBox("No has puesto la VPN o no hay conexion a internet", MsgBoxStyle.Critical)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Function
                End Try

                oDoc.Open()

                'Rellenamos las tablas------------------------------------------------
                table.WidthPercentage = 75
                ' The table has one column taking its full width, and the table itself spans 75%
                ' of the usable page width.
                Dim widthstable() As Single = {100.0F}

                table.SetWidths(widthstable)
                '------------ AQUI COMIENZAN LAS FILAS -------------
                Dim contadorfilas As Integer = 0
                ' Each PdfPCell is one line of the certificate. Cells holding a single space at
                ' size 12 or 20 act as vertical spacers, and BorderWidth 0 hides the cell borders.
                celda = New PdfPCell(New Phrase("Considerando que", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                ' The worker's name and NIF come from the fields set at the top of this row's
                ' branch.
                celda = New PdfPCell(New Phrase("D./DÑA. " & NomTrabCu, FontFactory.GetFont("Helvetica", 16, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("CON DNI/NIE: " & NifTrabCu, FontFactory.GetFont("Helvetica", 16, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("Ha superado satisfactoriamente los pertinentes estudios y con carácter de título propio le expide el mismo (1 hora a distancia):", FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)



                celda = New PdfPCell(New Phrase("RIESGOS Y MEDIDAS PREVENTIVAS PARA  EL PERSONAL DE LIMPIEZAS", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 12, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                ' fechaLarga, set earlier for this row, supplies the date in the long culture
                ' format.
                celda = New PdfPCell(New Phrase("En Madrid a " & fechaLarga, FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("CONTENIDO DEL CURSO", FontFactory.GetFont("Helvetica", 9, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("1.- CONCEPTOS GENERALES DE PREVENCIÓN.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("2.- DERECHOS Y OBLIGACIONES EN MATERIA PREVENTIVA.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("3.- EMERGENCIAS Y PRIMEROS AUXILIOS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("4.-RIESGOS Y MEDIDAS PREVENTIVAS EN EL PERSONAL DE LIMPIEZAS: LIMPIEZA DE PISOS, LIMPIEZA DE ZONA COMUNES, SUPERVSIÓN DE LIMPIEZAS.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("5.- HIGIENE POSTURAL.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("6.-RIESGOS Y MEDIDAS PREVENTIVAS DE LOS EQUIPOS DE TRABAJO.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("7.-MUJER EMBARAZADA Y LACTANTE.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("8.- FACTORES PSICOSOCIALES, VOLENCIA Y ACOSO EN EL TRABAJO.", FontFactory.GetFont("Helvetica", 7, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_LEFT
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase(" ", FontFactory.GetFont("Helvetica", 20, iTextSharp.text.BaseColor.BLACK)))

                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("Ana Torres Ruiz", FontFactory.GetFont("Helvetica", 8, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                celda = New PdfPCell(New Phrase("Técnico en Prevención de Riesgos Laborales", FontFactory.GetFont("Helvetica", 8, iTextSharp.text.BaseColor.BLACK)))
                celda.HorizontalAlignment = Element.ALIGN_CENTER
                celda.VerticalAlignment = Element.ALIGN_TOP
                celda.BorderWidth = 0
                table.AddCell(celda)

                Dim ii As Integer = 1

                Dim textodireccion = ""
                Dim pr = 0


                ' The table is added in one call and Close writes out the finished PDF, so the
                ' file is complete before the database steps read it.
                oDoc.Add(table)
                oDoc.Close()
                Me.Cursor = System.Windows.Forms.Cursors.Default

                ' GUARDADO DEL DOCUMENTO________________________________________________
                Dim SqlPeso As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
                Dim dtfecha As New DataTable
                Dim daFecha As New SqlClient.SqlDataAdapter(SqlPeso)
                Try
                    daFecha.Fill(dtfecha)
                Catch ex As Exception
                    MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Function
                End Try

                ' The server's GETDATE is read once and used as text for DSFECHAINI, DSFECHAACC
                ' and DDPFECHAMOV, so these three values match for each certificate. The TOP 1 on
                ' RESTAURACION only serves to return a single row.
                Dim fecha As String = Convert.ToString(dtfecha.Rows(0).Item("FECHASERVER"))

                ' Document type '17' is fixed. Executing the insert through a DataAdapter Fill
                ' runs the statement, and the DataTable stays empty.
                Dim GuardarDocumento As New SqlClient.SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
                [DSNOMBREDOC],[DSEMPRESA],[DSFECHAACC])
                values(@fecha,'17',@idtrabajador,@idempleado,@nombredoc,
                @empresa,@fecha)", ConexionPrivavia)
                GuardarDocumento.Parameters.AddWithValue("@fecha", fecha)
                ' If(x, "") replaces a Nothing value with an empty string, so the parameter is
                ' never null on the client side.
                GuardarDocumento.Parameters.AddWithValue("@idtrabajador", If(CStr(IDTRABAJADOR), ""))
                GuardarDocumento.Parameters.AddWithValue("@idempleado", If(IDEmpleado, ""))
                GuardarDocumento.Parameters.AddWithValue("@nombredoc", CStr(ItemEvenro))
                GuardarDocumento.Parameters.AddWithValue("@empresa", EMPRESA)
                Dim daIngresarDoc As New SqlClient.SqlDataAdapter(GuardarDocumento)
                Dim dtIngresarDoc As New DataTable
                Try
                    daIngresarDoc.Fill(dtIngresarDoc)
                Catch ex As Exception
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                    Exit Function
                End Try

                ' The insert returns no key, so the new DSID is found again by document name,
                ' worker and company. If several match, the newest row (highest DSID) is taken.
                Dim ConsultaID As New SqlClient.SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc and DSIDTRABAJADOR = @idtrabajador and DSEMPRESA = @empresa ORDER BY DSID DESC", ConexionPrivavia)
                ConsultaID.Parameters.AddWithValue("@nombredoc", CStr(ItemEvenro))
                ConsultaID.Parameters.AddWithValue("@idtrabajador", If(CStr(IDTRABAJADOR), ""))
                ConsultaID.Parameters.AddWithValue("@empresa", EMPRESA)
                Dim daCon As New SqlClient.SqlDataAdapter(ConsultaID)
                Dim dtCon As New DataTable
                Try
                    daCon.Fill(dtCon)
                Catch ex As Exception
                    MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Function
                End Try

                ' This DSID links the PDF content update and the detail row to the document just
                ' inserted.
                Dim ID As String = Convert.ToString(dtCon.Rows(0).Item("DSID"))

                ' OPENROWSET BULK takes its file name only as a literal, so the path is
                ' concatenated with each single quote doubled. SINGLE_BLOB returns the whole file
                ' as one BulkColumn value, which is copied into DSDOCUMENTO.
                Dim AddPdf As New SqlClient.SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT BulkColumn FROM OPENROWSET(BULK '" & Replace(PathCompleto, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @id", ConexionPrivavia)
                AddPdf.Parameters.AddWithValue("@id", ID)
                Dim dAddPdf As New SqlClient.SqlDataAdapter(AddPdf)
                Dim dtAddPdf As New DataTable
                Try
                    dAddPdf.Fill(dtAddPdf)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir el DOCUMENTO. la ruta no es correcta" & vbLf & ex.Message)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Function
                End Try

                ' The detail row records state '1' for the new document, with the same worker,
                ' employee and server date.
                Dim detalle As New SqlClient.SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@id,@idtrabajador,'1',@fecha,@idempleado)", ConexionPrivavia)
                detalle.Parameters.AddWithValue("@id", ID)
                detalle.Parameters.AddWithValue("@idtrabajador", If(CStr(IDTRABAJADOR), ""))
                detalle.Parameters.AddWithValue("@fecha", fecha)
                detalle.Parameters.AddWithValue("@idempleado", If(IDEmpleado, ""))

                Dim daIngreCertSobraDetalle As New SqlClient.SqlDataAdapter(detalle)
                Dim dtIngreCertSobraDetalle As New DataTable
                Try
                    daIngreCertSobraDetalle.Fill(dtIngreCertSobraDetalle)
                Catch ex As Exception
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MsgBox("Error al insertr detalle del documento", MsgBoxStyle.OkOnly)
                    Exit Function
                End Try

                ' Setting CFENVIADOCERTIFICADO to 1 removes this enrolment from the query's
                ' CFENVIADOCERTIFICADO = 0 filter, so no second certificate is produced for it.
                Dim UpdateCur As New SqlClient.SqlCommand("UPDATE [PRIVAVIA].[dbo].[CURSOSPRL] SET CFENVIADOCERTIFICADO = '1' 
                WHERE CFCANDIDATO = @candidato and CFEMPRESA = @empresa and CFIDCURSO = @idcurso", ConexionPrivavia)
                UpdateCur.Parameters.AddWithValue("@candidato", IDCANDIDATO)
                UpdateCur.Parameters.AddWithValue("@empresa", EMPRESA)
                UpdateCur.Parameters.AddWithValue("@idcurso", IdCurso)

                Dim daUpdateCur As New SqlClient.SqlDataAdapter(UpdateCur)
                Dim dtUpdateCur As New DataTable
                Try
                    daUpdateCur.Fill(dtUpdateCur)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el envio del curso" & vbLf & ex.Message)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Function
                End Try

                ' The insert takes the next IDMODIFICACION as MAX plus one under a range lock. On an empty
                ' table ISNULL turns the NULL from MAX into 0, so the first id is 1.
                Dim SQlIngMov As New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@usuario,@fecha,'Añadido diploma curso oficinas' FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
                ' The log uses the client clock (Date.Now) as text, while the document rows use
                ' the server date.
                SQlIngMov.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                SQlIngMov.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                Dim daIngMov As New SqlClient.SqlDataAdapter(SQlIngMov)
                Dim dtIngMov As New DataTable
                ' This Fill has no Try, so an error here propagates out of the async method
                ' instead of showing a message.
                daIngMov.Fill(dtIngMov)
            End If
        Next
        ' DipRestauracion runs only when the loop finishes without any Exit Function.
        DipRestauracion()
        My.Application.DoEvents()

    End Function

End Class
