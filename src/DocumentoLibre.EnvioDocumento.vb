' Builds a PDF document for one worker or a batch of workers from the title and body typed on the
' form, then records it in the database. It first checks the form. It then loads worker rows from
' one of four sources: EmpleadosDataDes, a typed list of worker ids, or a date and centre query in
' bulk mode, or a single worker lookup otherwise. For each row it fills placeholders such as
' #Nombre and #DNI into RichTextBoxcuerpo2, renders that text with iTextSharp to a file on the
' share named by rutacapIP, and stores the file as a DOCUMENTOS row plus a DETALLEDOCUMENTOS row.
' A single SqlConnection, opened before the Try, serves every query and is closed in the Finally.
Imports System.IO
Imports System.Text.RegularExpressions
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class DocumentoLibre
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns no value. Every early exit restores the cursor after or before showing a message
    ''' box. There is no transaction, so when a later row of a batch fails, the files and rows
    ''' written by earlier passes remain.
    ''' </summary>
    Private Function envioDocumento()
        contapag = 0
        ' The checks run before the connection is opened, so these exits need no cleanup beyond
        ' restoring the cursor. Or evaluates both sides, which is harmless because both are plain
        ' reads.
        If ComboBoxTipoDoc.Text.Trim = "" Or TipoDocSelec = 0 Then
            MsgBox("No se ha puesto el tipo de documento")
            Me.Cursor = Cursors.Default
            Exit Function
        End If

        If RichTextBoxtitulo.Text.Trim = "" Then
            MsgBox("No se ha puesto el titulo del documento")
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        If RichTextBoxcuerpo.Text.Trim = "" Then
            MsgBox("No se ha puesto el cuerpo del documento")
            Me.Cursor = Cursors.Default
            Exit Function
        End If

        ' quelogousar takes the company code unless CheckBoxsinlogo forces "0" just below. It is a
        ' form field and is not read again in this method.
        quelogousar = empandt
        Me.Cursor = Cursors.WaitCursor
        Dim nombreempresa As String

        ' Maps the company code in empandt to the text that replaces #Empresa. A code outside the
        ' six listed leaves nombreempresa as Nothing, and String.Replace with a Nothing
        ' replacement removes the placeholder. In bulk mode #Empresa is still filled from empandt,
        ' not from the company chosen in ComboBox1VFCI.
        Select Case empandt
            Case "1"
                nombreempresa = "PRIVAVIA STAFF HOTEL E.T.T."
            Case "3"
                nombreempresa = "PRIVAVIA OUTSOURCING"
            Case "5"
                nombreempresa = "PRIVAVIA AL DETALLE"
            Case "6"
                nombreempresa = "GALVONOR DREAMS"
            Case "4"
                nombreempresa = "IMPULSA FORMACION"
            Case "9"
                nombreempresa = "GESTION HOSTELERA INTEGRAL"
        End Select
        If CheckBoxsinlogo.Checked = True Then quelogousar = "0"

        ' condicioncentro is spliced only into the single-worker query. With CheckBoxestruc
        ' checked it pins the centre to 99 instead of the @centro parameter, which is then still
        ' added but not referenced.
        Dim condicioncentro As Object = " and trcentro = @centro"
        If CheckBoxestruc.Checked = True Then
            condicioncentro = "and trcentro = 99 "
        End If
        ' Open runs before the Try, so a failure to open leaves the method as an exception with no
        ' message box. Every later Exit Function passes through the Finally, which closes the
        ' connection.
        Dim myconn As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        myconn.Open()
        Try

        Dim dt As New DataTable
        Dim dtTra As New DataTable

        ' empresaregistro is the company code written to DOCUMENTOS.DSEMPRESA and embedded in the
        ' file name. Bulk mode replaces it with idsql.
        Dim empresaregistro As String = Convert.ToString(empandt)
        ' With esmasivo = 1 many workers are loaded; with any other value, only the worker whose
        ' id is typed in TextBoxdocttitra.
        If esmasivo = 1 Then
            Dim empresedoc As Object
            Dim idsql As Object
            ' Maps the ComboBox1VFCI text to a company code. An unlisted text leaves idsql as
            ' Nothing, so Convert.ToString gives an empty string for both empresaregistro and
            ' @empresa.
            Select Case ComboBox1VFCI.Text
                Case "ETT"
                    empresedoc = "PRIVAVIA STAFF HOTEL E.T.T."
                    idsql = 1
                Case "OUTSOURCING"
                    empresedoc = "PRIVAVIA OUTSOURCING"
                    idsql = 3
                Case "ALDETALLE"
                    empresedoc = "PRIVAVIA AL DETALLE"
                    idsql = 5
                Case "GALVONOR"
                    empresedoc = "GALVONOR DREAMS"
                    idsql = 6
                Case "EDUCA"
                    empresedoc = "IMPULSA FORMACION"
                    idsql = 4
                Case "HORECA"
                    empresedoc = "GESTION HOSTELERA INTEGRAL"
                    idsql = 9
            End Select
            empresaregistro = Convert.ToString(idsql)
            Dim nombreempresa2 As String
            Select Case idsql
                Case "1"
                    nombreempresa2 = "PRIVAVIA STAFF HOTEL E.T.T."
                Case "3"
                    nombreempresa2 = "PRIVAVIA OUTSOURCING"
                Case "5"
                    nombreempresa2 = "PRIVAVIA AL DETALLE"
                Case "6"
                    nombreempresa2 = "GALVONOR DREAMS"
                Case "4"
                    nombreempresa2 = "IMPULSA FORMACION"
                Case "9"
                    nombreempresa2 = "GESTION HOSTELERA INTEGRAL"
            End Select
            ' These filters feed only EmpleadosDataDes. Mid(..., 1, 10) on a picker Value converts
            ' the date to text in the current culture and keeps the first ten characters, which is
            ' the date part when the short date has the dd/MM/yyyy shape.
            Dim cde As String = TextBoxcontdes.Text.Trim
            Dim cha = TextBoxconthas.Text.Trim
            Dim hde = TextBoxhordes.Text.Trim
            Dim fde = Mid(DateTimePickerpredes.Value, 1, 10)
            Dim fas = Mid(DateTimePickerpreshasta.Value, 1, 10)
            ' With CheckBoxDesInc checked, the rows land in dt, which replaces dtTra after the
            ' branches. The other two bulk queries fill dtTra directly.
            If CheckBoxDesInc.Checked = True Then
                Dim connection As EmpleadosDataDes = New EmpleadosDataDes()
                dt = connection.ObtenerEmpleadoPorNombredes(idsql, valorCentroDL, fde, fas, cde, cha, hde)
                If dt.Rows.Count = 0 Then
                    MsgBox("No hay trabajadores con esos criterios", Microsoft.VisualBasic.MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If
            Else
                ' Reads a comma-separated list of worker ids and drops blanks after trimming, so
                ' "12, ,40," yields the two ids 12 and 40.
                If CheckBoxtrabs.Checked Then
                    Dim idsTrabajadores As New List(Of String)
                    For Each idTrab As String In TextBoxtrabComas.Text.Split(","c)
                        If idTrab.Trim <> "" Then idsTrabajadores.Add(idTrab.Trim)
                    Next
                    ' Each id gets its own parameter name, so the IN list holds names, not the
                    ' typed text. For two ids the clause becomes in (@trab0,@trab1). With no ids
                    ' left the clause is in (), which the server rejects, and the Catch below
                    ' reports it.
                    Dim nombresParametros As New List(Of String)
                    For p As Integer = 0 To idsTrabajadores.Count - 1
                        nombresParametros.Add("@trab" & p)
                    Next
                    ' The WHERE clause filters on RESTAURACION columns, so only workers with a
                    ' matching RESTAURACION row for this company and centre are returned, ordered
                    ' by full name.
                    Dim instruccion As Object = "   SELECT distinct trnif,trtrabajador,trnombre,trnombrecompleto
            FROM no3001.dbo.trabajador
            left join privavia.dbo.RESTAURACION on IDTRABAJADOR = trtrabajador and trempresa = empresa
            and trcentro = centro
            WHERE empresa = @empresa and centro = @centro and idtrabajador in (" & String.Join(",", nombresParametros) & ")
            order by trnombrecompleto"
                    Dim cmd As New SqlClient.SqlCommand(instruccion, myconn)
                    cmd.Parameters.AddWithValue("@empresa", Convert.ToString(idsql))
                    cmd.Parameters.AddWithValue("@centro", valorCentroDL)
                    For p As Integer = 0 To idsTrabajadores.Count - 1
                        cmd.Parameters.AddWithValue(nombresParametros(p), idsTrabajadores(p))
                    Next
                    Dim da As New SqlClient.SqlDataAdapter(cmd)
                    Try
                        da.Fill(dtTra)
                    Catch ex As Exception
                        MsgBox("No se ha podido obtener los datos del trabajador. Operación cancelada", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Function
                    End Try
                Else
                    Dim cdca As String = ""
                    ' The category filter applies only when the text compares above "0" as a
                    ' string and is not empty. "12" and "5" both filter.
                    ' @idcategoria is added either way and is unused when cdca is empty.
                    If TexIDCategoria.Text.Trim > "0" And Len(TexIDCategoria.Text.Trim) > 0 Then cdca = " and idcategoria = @idcategoria"
                    ' Returns distinct workers whose RESTAURACION start date falls within the
                    ' picker range and whose ESTADO is neither 'F' nor 'C' or is null. Only this
                    ' query returns the cliente column, which the loop reads for #ClienteDes.
                    Dim instruccion As Object = "   SELECT distinct trnif,trtrabajador,trnombre,trnombrecompleto,cliente
            FROM no3001.dbo.trabajador
            left join privavia.dbo.RESTAURACION on IDTRABAJADOR = trtrabajador and trempresa = empresa
            and trcentro = centro
            WHERE (FECHAINICIO >= @fechades and FECHAINICIO <= @fechahas)
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and empresa = @empresa and centro = @centro " & cdca & "
            order by trnombrecompleto"
                    Dim cmd As New SqlClient.SqlCommand(instruccion, myconn)
                    ' The dates go to the server as text, so the server converts them when
                    ' comparing them with FECHAINICIO.
                    cmd.Parameters.AddWithValue("@fechades", Mid(DateTimePickerpredes.Value, 1, 10))
                    cmd.Parameters.AddWithValue("@fechahas", Mid(DateTimePickerpreshasta.Value, 1, 10))
                    cmd.Parameters.AddWithValue("@empresa", Convert.ToString(idsql))
                    cmd.Parameters.AddWithValue("@centro", valorCentroDL)
                    cmd.Parameters.AddWithValue("@idcategoria", TexIDCategoria.Text.Trim)
                    Dim da As New SqlClient.SqlDataAdapter(cmd)
                    Try
                        da.Fill(dtTra)
                    Catch ex As Exception
                        MsgBox("No se ha podido obtener los datos del trabajador. Operación cancelada", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Function
                    End Try
                End If
            End If
            ' The progress bar and counter are made visible only in bulk mode, although
            ' ProgressBar1 is still advanced for a single worker.
            ProgressBar1.Visible = True
            Label4.Visible = True
        Else
            ' Single mode reads the worker by id and by the empandt company, with the centre
            ' condition chosen earlier.
            Dim cmdenv As New SqlClient.SqlCommand("SELECT * FROM no3001.dbo.trabajador
                WHERE trtrabajador = @trabajador and trempresa = @empresa " & condicioncentro & "", myconn)
            cmdenv.Parameters.AddWithValue("@trabajador", TextBoxdocttitra.Text.Trim)
            cmdenv.Parameters.AddWithValue("@empresa", Convert.ToString(empandt))
            cmdenv.Parameters.AddWithValue("@centro", valorCentroDL)
            Dim daenv As New SqlClient.SqlDataAdapter(cmdenv)
            Try
                daenv.Fill(dtTra)
            Catch ex As Exception
                MsgBox("No se ha podido obtener los datos del trabajador. Operación cancelada", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try
        End If

        ' dt is filled only in bulk mode. In single mode with CheckBoxDesInc checked, dtTra is
        ' replaced by the empty dt and the send stops at the row-count check just below.
        If CheckBoxDesInc.Checked = True Then dtTra = dt
        ' Maximum equals the row count, so the increment at the start of each pass reaches it
        ' exactly on the last row.
        ProgressBar1.Maximum = (dtTra.Rows.Count)
        ProgressBar1.Value = 0
        If dtTra.Rows.Count = 0 Then
            MsgBox("Trabajador no valido. Operación cancelada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        ' Each pass turns row i into one PDF file, one DOCUMENTOS row and one DETALLEDOCUMENTOS
        ' row. An Exit Function inside the loop skips the remaining rows.
        For i = 0 To dtTra.Rows.Count - 1
            ProgressBar1.Value = ProgressBar1.Value + 1
            Label4.Text = ProgressBar1.Value
            Dim dni As Object
            Dim nombre As Object
            Dim ncompleto As Object
            Dim idtraba As Object
            Dim idemple As Object
            Dim fechsdesc As String = ""
            Dim clientedesc As String = ""


            If dtTra.Rows.Count = 0 Then
                MsgBox("Trabajador no valido. Operación cancelada", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End If

            ' The date is cut from the picker text by position, characters 1-2, 4-5 and 7-10,
            ' which matches a dd/MM/yyyy culture format. fechad rejoins the parts with slashes and
            ' is also stored in FECHADL.
            Dim dia As String = Mid(DateTimePickerdocfech.Value, 1, 2)
            Dim mes As String = Mid(DateTimePickerdocfech.Value, 4, 2)
            Dim ano As String = Mid(DateTimePickerdocfech.Value, 7, 4)
            ' A new Random per row gives a number from 0 to 999. D3 pads it to three digits, so 7
            ' becomes "007". This suffix keeps apart file names that share worker, company,
            ' employee and date.
            Dim rand As New Random
            Dim k = rand.Next(0, 1000)
            Dim contaddoc As String = k.ToString("D3")
            Dim fechad As String = dia & "/" + mes & "/" + ano
            FECHADL = fechad

            ' With individual1 = 0 the five common placeholders are filled from the trabajador
            ' columns. This needs rows from one of the three queries on that table.
            If individual1 = 0 Then

                dni = Convert.ToString(dtTra.Rows(i).Item("trnif"))
                nombre = Convert.ToString(dtTra.Rows(i).Item("trnombre"))
                ncompleto = Convert.ToString(dtTra.Rows(i).Item("trnombrecompleto"))
                idemple = Convert.ToString(dtTra.Rows(i).Item("trnif"))
                idtraba = Convert.ToString(dtTra.Rows(i).Item("trtrabajador"))
                ' The first Replace always starts from the RichTextBoxcuerpo template, so the
                ' template stays untouched and RichTextBoxcuerpo2 holds only this worker's text.
                ' Replace is case-sensitive and changes every occurrence.
                RichTextBoxcuerpo2.Text = RichTextBoxcuerpo.Text.Replace("#Nombre", nombre)
                RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Fecha", fechad)
                RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#DNI", dni)

                RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Empresa", nombreempresa)
                RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Completo", ncompleto)

            Else
                If CheckBoxDesInc.Checked = False Then
                    If CheckBoxtrabs.Checked Then
                        dni = ""
                        nombre = Convert.ToString(dtTra.Rows(i).Item("trnombre"))
                        ncompleto = Convert.ToString(dtTra.Rows(i).Item("trnombrecompleto"))
                        idemple = Convert.ToString(dtTra.Rows(i).Item("trnif"))
                        idtraba = Convert.ToString(dtTra.Rows(i).Item("trtrabajador"))
                        ' In the typed-id mode dni is blank, but #DNI is filled from idemple,
                        ' which holds trnif, so the NIF still appears in the text.
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo.Text.Replace("#Nombre", nombre)
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Fecha", fechad)
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#DNI", idemple)

                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Empresa", nombreempresa)
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Completo", ncompleto)
                    Else
                        dni = Convert.ToString(dtTra.Rows(i).Item("trnif"))
                        nombre = Convert.ToString(dtTra.Rows(i).Item("trnombre"))
                        ncompleto = Convert.ToString(dtTra.Rows(i).Item("trnombrecompleto"))
                        idemple = Convert.ToString(dtTra.Rows(i).Item("trnif"))
                        idtraba = Convert.ToString(dtTra.Rows(i).Item("trtrabajador"))
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo.Text.Replace("#Nombre", nombre)
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Fecha", fechad)
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#DNI", dni)

                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Empresa", nombreempresa)
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Completo", ncompleto)
                        ' cliente exists only in the date and centre query, which is the only one
                        ' that reaches this branch.
                        clientedesc = Convert.ToString(dtTra.Rows(i).Item("cliente"))
                        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#ClienteDes", clientedesc)


                    End If
                Else
                    ' Rows from EmpleadosDataDes have different columns (trabajador, SYDANIA,
                    ' Fechas_descanso_faltante, cliente). No NIF is available, so #DNI is removed.
                    dni = ""
                    nombre = Convert.ToString(dtTra.Rows(i).Item("trabajador"))
                    ncompleto = Convert.ToString(dtTra.Rows(i).Item("trabajador"))
                    idemple = ""
                    idtraba = Convert.ToString(dtTra.Rows(i).Item("SYDANIA"))
                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo.Text.Replace("#Nombre", nombre)
                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Fecha", fechad)
                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#DNI", dni)

                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Empresa", nombreempresa)
                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Completo", ncompleto)
                    fechsdesc = Convert.ToString(dtTra.Rows(i).Item("Fechas_descanso_faltante"))
                    clientedesc = Convert.ToString(dtTra.Rows(i).Item("cliente"))
                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#FeDes", fechsdesc)
                    RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#ClienteDes", clientedesc)

                End If
            End If

            ' File name is idtraba-empresaDocIDEmpleado + ddMMyyyy + three random digits. For
            ' example "125-1Doc40" + date + "007". In bulk mode the company is the one chosen
            ' in ComboBox1VFCI (idsql), otherwise empandt.
            PorraDoc = Trim(idtraba) + "-" & empresaregistro & "Doc" & Trim(IDEmpleado) & Trim(dia) & Trim(mes) & Trim(ano) & contaddoc
            ' tituloDL and PorraDoc are form fields, reset for each row before its PDF is written.
            tituloDL = RichTextBoxtitulo.Text
            ' DoEvents lets the progress bar and counter repaint between rows. It also processes
            ' any other pending input on the form while the send runs.
            Application.DoEvents()
            Dim empresa As Integer = Convert.ToInt32(empandt)
            Dim centro As Integer = Convert.ToInt32(valorCentroDL)
            Dim vF As String
            vF = My.Application.Info.DirectoryPath
            ' The PDF is written to the datos\fotos folder of the host in rutacapIP. The server
            ' later reads this same path in OPENROWSET, so the path must be reachable from the SQL
            ' Server machine as well as from this client.
            vF = "\\" + rutacapIP + "\datos\fotos\" & PorraDoc & ".pdf"
            Dim myWriter As PdfWriter

            Dim naranja As New BaseColor(218, 141, 27)
            Dim rgbcolor1 As New BaseColor(0, 74, 75)
            Dim rgbcolor2 As New BaseColor(139, 18, 2)
            Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
            ' A failure here is shown with its cause and ends the send.
            Try
                ' FileMode.Create overwrites a file with the same name. FileShare.None makes the
                ' open fail while another process holds the file.
                myWriter = PdfWriter.GetInstance(doc, New FileStream(vF, FileMode.Create, FileAccess.Write, FileShare.None))
            Catch ex As Exception
                MsgBox("No se ha podido crear el documento" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try


            doc.AddTitle("DOCUMENTO")
            doc.AddAuthor("")
            doc.AddCreationDate()
            doc.AddSubject("")
            ' Arguments are left, right, top and bottom margins in points: 45, 28.5, 120 and 100.
            doc.SetMargins(45.0F, 28.5F, 120.0F, 100.0F)
            Dim _standardFont As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            Dim _standardFont1 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, rgbcolor2)
            Dim _standardFont2 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, rgbcolor1)
            Dim _standardFont3 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)

            Dim table As New iTextSharp.text.pdf.PdfPTable(10)
            Dim hArray(10) As Object
            ' The page event is attached before doc.Open, so it receives the events of every page,
            ' including the first.
            Dim iMargen As New CClassPDFPageuf2

            Try
                myWriter.PageEvent = iMargen
            Catch ex As Exception
                MsgBox("Tienes abierto el documento de visualización, cierralo antes de darle visualizar", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try

            ' Content can be added only after Open, which must come after GetInstance and the page
            ' event.
            doc.Open()

            Dim naranja10 As New BaseColor(218, 141, 27)
            table.WidthPercentage = 100 'Establimos el ancho de la tabla en 100%
            Dim widths As Single() = New Single() {20.0F, 12.0F, 80.0F, 50.0F, 16.0F, 30.0F, 15.0F, 30.0F, 15.0F, 60.0F}
            table.SetWidths(widths)
            Dim contate As Integer = 0
            Dim link As New iTextSharp.text.Chunk("Android")
            link.SetAnchor("https://play.google.com/store/apps/details?id=ANDROID_APP_ID")

            Dim link0 As New iTextSharp.text.Chunk("Iphone")
            link0.SetAnchor("https://apps.apple.com/es/app/IOS_APP_NAME/idIOS_APP_ID")

            link.Font.IsItalic()
            link0.Font.IsItalic()
            link.Font.Size = 8
            link0.Font.Size = 8
            link0.Font.Color = iTextSharp.text.BaseColor.BLUE
            link.Font.Color = iTextSharp.text.BaseColor.BLUE
            Dim partepdf As Integer = 1
            Dim QueColumna As String = ""
            Dim paginacontador As Integer = 0
            Dim textoleerdoc As String = ""
            Dim cb As PdfContentByte
            cb = myWriter.DirectContent
            Dim coltexto As New ColumnText(cb)
            Dim colletras As New ColumnText(cb)

            textoleerdoc = RichTextBoxcuerpo2.Text
            Dim documentotexto() As String = textoleerdoc.Split(New String() {Environment.NewLine}, StringSplitOptions.None)

            Dim body As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 10, iTextSharp.text.Font.NORMAL)
            Dim _standardFont4 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.WHITE)
            Dim fnt1 As New iTextSharp.text.Font(iTextSharp.text.Font.HELVETICA, 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLUE)
            Dim input As String = RichTextBoxcuerpo2.Text
            Dim pattern As String = "(http|https)://[^\s]+"

            Dim pPara As New iTextSharp.text.Paragraph()


            Dim lastPos As Integer = 0
            For Each coincidencia As Match In Regex.Matches(input, pattern)

                If coincidencia.Index > lastPos Then
                    pPara.Add(New Chunk(input.Substring(lastPos, coincidencia.Index - lastPos), body))
                End If

                pPara.Add(New Chunk(coincidencia.Value, fnt1))
                lastPos = coincidencia.Index + coincidencia.Length

            Next

            ' Adds the text after the last URL, or the whole text when nothing matched and lastPos
            ' is still 0.
            If lastPos < input.Length Then
                pPara.Add(New Chunk(input.Substring(lastPos), body))
            End If

            doc.Add(pPara)
            ' The same one-line paragraph is added four times to leave blank lines before the
            ' marker text.
            Dim pPara2 As New iTextSharp.text.Paragraph()
            pPara2.Add(Chunk.NEWLINE)
            doc.Add(pPara2)
            doc.Add(pPara2)
            doc.Add(pPara2)
            doc.Add(pPara2)

            ' The marker is printed in white 8-point type, so it does not show on a white page but
            ' is still present in the PDF text. ##trabajador is used when CheckBoxfirtra is
            ' checked, ##sellos otherwise, and the leading spaces set their horizontal position.
            If CheckBoxfirtra.Checked Then
                doc.Add(New iTextSharp.text.Paragraph("                             ##trabajador", _standardFont4))
            Else
                doc.Add(New iTextSharp.text.Paragraph("                   ##sellos", _standardFont4))
            End If


            Dim stmDades(1) As stColumna

            stmDades(0).MargenIzquierdo = 35
            stmDades(0).MargenDerecho = 570

            ' The column spans x from 35 to 570 and y from 80 to the page height, with 20-point
            ' leading and justified text. It is filled only through coltexto, which has no text
            ' added here.
            coltexto.SetSimpleColumn(stmDades(0).MargenDerecho, 80, stmDades(0).MargenIzquierdo, doc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)

            Dim mimaximo As Integer = 0
            Dim mintValor As Integer = 0
            mimaximo = coltexto.Go()
            ' Close flushes the PDF and closes the file stream, so the file is complete before the
            ' server reads it below.
            doc.Close()

            ' Takes the clock from the database server through RESTAURACION. TOP 1 returns a row
            ' only if that table has at least one, and Rows(0) below relies on it.
            Dim cmd0 As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", myconn)
            Dim dt0 As New DataTable
            Dim da0 As New SqlClient.SqlDataAdapter(cmd0)
            Try
                da0.Fill(dt0)
            Catch ex As Exception
                MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try
            Try

                ' DSDOCUMENTO is null for every row between its insert and the blob update below.
                ' Only an earlier row with the same file name is cleared here; rows of other runs
                ' still waiting for their blob update are left in place.
                Dim cmd11 As New SqlClient.SqlCommand("DELETE FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc", myconn)
                cmd11.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                Dim da11 As New SqlClient.SqlDataAdapter(cmd11)
                Dim dt11 As New DataTable

                da11.Fill(dt11)
            Catch ex As Exception
                MsgBox("ERROR AL ELIMINAR EL DOCUMENTO EN BLANCO REPETIDO" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try
            ' fechaserver is the server time converted to text in the client's culture. It is
            ' stored as DSFECHAACC and DDPFECHAMOV.
            Dim fechaserver As String = Convert.ToString(dt0.Rows(0).Item("FECHASERVER"))


            ' The DELETE above has just removed rows with this name, so this lookup normally finds
            ' none and the insert branch runs. The update branch covers a row that exists anyway.
            Dim cmd3 As New SqlClient.SqlCommand("select * from  documentos  where DSNOMBREDOC = @nombredoc", myconn)
            cmd3.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            Dim da3 As New SqlClient.SqlDataAdapter(cmd3)
            Dim dt3 As New DataTable
            Try
                da3.Fill(dt3)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message, MsgBoxStyle.Critical)

                Exit Function
            End Try


            ' From here on valorCentroDL comes from ComboBox2, both for this insert and for every
            ' later row. The worker queries above used the value it had at the start.
            valorCentroDL = ComboBox2.SelectedValue
            Dim tip As String = "10"
            ' tip is concatenated into the insert text rather than passed as a parameter, and it
            ' can only be one of these two fixed strings.
            If CheckBoxVinculante.Checked = True Then tip = "11"
            If dt3.Rows.Count > 0 Then
                Dim cmd31 As New SqlClient.SqlCommand("UPDATE documentos SET DSCONTADOR = '1' where DSNOMBREDOC = @nombredoc", myconn)
                cmd31.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                Dim da31 As New SqlClient.SqlDataAdapter(cmd31)
                Dim dt31 As New DataTable
                Try
                    da31.Fill(dt31)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message, MsgBoxStyle.Critical)

                    Exit Function
                End Try
            Else
                ' Inserts the record without DSDOCUMENTO. Start and end dates are both the
                ' document date, the access date is the server time, and DSEMPRESA is
                ' empresaregistro, which in bulk mode is the company chosen for the batch.
                Dim cmd311 As New SqlClient.SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSCENTRO],[DSFECHAFIN],[DSFECHAACC])
            values(@fechaini," & tip & ",@trabajador,@empleado,@nombredoc,@empresa,@centro
            ,@fechafin,@fechaacc)", myconn)
                cmd311.Parameters.AddWithValue("@fechaini", fechad)
                cmd311.Parameters.AddWithValue("@trabajador", Convert.ToString(idtraba))
                cmd311.Parameters.AddWithValue("@empleado", IDEmpleado)
                cmd311.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
                cmd311.Parameters.AddWithValue("@empresa", empresaregistro)
                cmd311.Parameters.AddWithValue("@centro", valorCentroDL)
                cmd311.Parameters.AddWithValue("@fechafin", fechad)
                cmd311.Parameters.AddWithValue("@fechaacc", fechaserver)
                Dim da311 As New SqlClient.SqlDataAdapter(cmd311)
                Dim dt311 As New DataTable
                Try
                    da311.Fill(dt311)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message, MsgBoxStyle.Critical)

                    Exit Function
                End Try
            End If

            ' DSID is found by file name. If several rows had this name, Rows(0) takes the first
            ' one the server returns.
            Dim cmd1 As New SqlClient.SqlCommand("SELECT DSID FROM DOCUMENTOS
                WHERE DSNOMBREDOC = @nombredoc ", myconn)
            cmd1.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            Dim da1 As New SqlClient.SqlDataAdapter(cmd1)
            Dim dt1 As New DataTable

            Try
                da1.Fill(dt1)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID DE DOCUMENTO", Microsoft.VisualBasic.MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try
            Dim iddocu As String
            iddocu = Convert.ToString(dt1.Rows(0).Item("DSID"))
            Dim sss As Object = lasfechaspc(cuentalasfechas)

            ' OPENROWSET with BULK and SINGLE_BLOB runs on the SQL Server and reads the file at vF
            ' as one binary value. The path cannot be a parameter, so single quotes in it are
            ' doubled to keep the literal valid. The server account needs read access to the
            ' share.
            Dim cmd2 As New SqlClient.SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & vF.Replace("'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @iddocu", myconn)
            cmd2.Parameters.AddWithValue("@iddocu", iddocu)
            Dim da2 As New SqlClient.SqlDataAdapter(cmd2)
            Dim dt2 As New DataTable


            Try
                da2.Fill(dt2)
            Catch ex As Exception
                MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Function
            End Try
            ' Adds the first movement row for the document, with fixed '0' and '1' values and the
            ' server time. A failure here is only reported and the loop continues, leaving the
            ' document stored without this detail row.
            Dim cmd13 As New SqlClient.SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDPETICIONSG],[DDPIDTRABAJADOR],[DDPTIPOESTADO],[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddocu,'0',@trabajador,'1',@fechamov,@empleado)", myconn)
            cmd13.Parameters.AddWithValue("@iddocu", iddocu)
            cmd13.Parameters.AddWithValue("@trabajador", Convert.ToString(idtraba))
            cmd13.Parameters.AddWithValue("@fechamov", fechaserver)
            cmd13.Parameters.AddWithValue("@empleado", IDEmpleado)
            Dim da13 As New SqlClient.SqlDataAdapter(cmd13)

            Dim dt13 As New DataTable

            Try
                da13.Fill(dt13)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al insertr detalle del documento", MsgBoxStyle.OkOnly)
            End Try
        Next
        ' Reached only after every row has finished. The message does not report how many
        ' documents were produced.
        MsgBox("Documento enviado con exito")
        Me.Cursor = Cursors.Default
        ' The connection is closed here, and the Finally below also closes it on every other exit.
        myconn.Close()
        ' After a full send, Buttonmesant is hidden and BtnMasivo is shown. An early exit leaves
        ' both buttons as they were.
        Buttonmesant.Visible = False
        BtnMasivo.Visible = True
        Finally
            myconn.Close()
        End Try

    End Function

End Class
