' Builds a PDF certificate for each selected worker and stores it in the database, then reloads
' the course grid. PictureBox3_Click first checks the whole selection and asks for confirmation.
' For each selected row it loads form-level fields from the row and writes an A4 file to a network
' share. It then inserts a documentos row, finds its DSID again, loads the file bytes into it and
' adds a DETALLEDOCUMENTOS row. It also marks the course detail as sent and logs the action in
' MODIFPETICIONES. After the loop it rebuilds the filtered listing from the filter controls and
' rebinds DataGridView2ncul, recolouring it so sent diplomas show green.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing

Partial Public Class ListadoCursos
    Inherits Form

    ''' <summary>
    ''' Has three phases in a fixed order: validate every selected row, run the per-row
    ''' create-and-store loop, then refresh the grid. Any Exit Sub inside the loop skips the rest of
    ''' the rows and the refresh.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        ' cont counts the selected rows. registrosnorepetidos counts the rows with no
        ' trtrabajador, and comerepetido collects their names, one per line.
        Dim cont As Integer = 0
        Dim registrosnorepetidos As Integer = 0
        Dim comerepetido As String = ""

        ' This first pass only checks the rows; nothing is written until every selected row has
        ' passed.
        For Each row As DataGridViewRow In DataGridView2ncul.SelectedRows
                cont = cont + 1
                ' A DBNull trtrabajador is treated as a candidate who is not yet a worker. With
                ' two such rows the message lists both names and the method ends before any PDF or
                ' database row is created.
                If row.Cells("trtrabajador").Value Is DBNull.Value Then
                registrosnorepetidos = registrosnorepetidos + 1
                comerepetido = comerepetido & Trim(row.Cells("trnombrecompleto").Value) & vbLf
                End If
            Next
            ' One such row is enough to cancel the whole batch, including the rows that passed.
            If registrosnorepetidos > 0 Then
                comerepetido = "Estos trabajadores son candidatos todavía, hay que pasarlos a trabajador antes de enviales el curso, habla con administración para que los pase" & vbLf & comerepetido
                MsgBox(comerepetido, MsgBoxStyle.Critical)
                Exit Sub

        End If
        ' With nothing selected only the message is shown, so the grid refresh after the loop does
        ' not run either.
        If cont = 0 Then
            MsgBox("No se ha seleccionado ningun trabajador", MsgBoxStyle.Critical)
        Else
            If cont > 0 Then
                ' Answering No ends the method with nothing done. The count in the question is the
                ' cont from the first pass.
                If MsgBox("¿Quieres enviar el diploma a " & cont & " trabajadores?" & vbCrLf & "(Acuerdate que tienes que tener la VPN puesta si no estas en la oficina)", MsgBoxStyle.YesNo, "¿Diploma?") = MsgBoxResult.No Then
                    MsgBox("Operación cancelada", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If

            ' Maximum equals the number of selected rows, and the loop adds one per row, so with
            ' three rows the bar goes 1, 2, 3.
            ProgressBarevcur.Value = 0
            ProgressBarevcur.Visible = True
            ProgressBarevcur.Maximum = cont

            ' The wait cursor is reset before each Exit Sub that ends in a message box. Only the
            ' PageEvent failure also hides the progress bar.
            Me.Cursor = Cursors.WaitCursor
            For Each row As DataGridViewRow In DataGridView2ncul.SelectedRows
                ProgressBarevcur.Value = ProgressBarevcur.Value + 1
                ' These assignments go to form-level fields rather than locals. They are set
                ' before the page event object is attached and the document opened, so they hold
                ' this row's values while the PDF is built.
                NomTrabCu = Trim(row.Cells("trnombrecompleto").Value)
                NifTrabCu = Trim(row.Cells("trnif").Value)
                'Fecha con formato de fecha larga
                fechaLarga = CDate(row.Cells("CUFECHAFIN").Value).ToString("D")
                NombreCurso = Trim(row.Cells("TCNOMBRE").Value)
                HorasCurso = Trim(row.Cells("CUHORASCURSO").Value)
                TEXTO1 = Trim(row.Cells("cuTEXTO1").Value)
                TEXTO2 = Trim(row.Cells("cuTEXTO2").Value)
                TEXTO3 = Trim(row.Cells("cuTEXTO3").Value)
                idprof = Trim(row.Cells("CUIDPROF").Value)
                IDCurso = Trim(row.Cells("tcid").Value)
                ' These locals feed only the SQL statements later in this pass.
                Dim iddetallecurso As String = Trim(row.Cells("DCIDCURSO").Value)
                Dim EMAILTRABAJADOR As String = Trim(row.Cells("tremail").Value)
                Dim IDTRABAJADOR As String = Trim(row.Cells("trtrabajador").Value)
                Dim CODTRA As String = Trim(row.Cells("trcodigo").Value)

                ' Date.Now is turned into a string in the current culture, and fixed positions are
                ' cut from it. Positions 1–2, 4–5 and 7–10 give day, month and year only when the
                ' layout is dd/MM/yyyy.
                Dim Dia As String = Mid(Date.Now, 1, 2)
                Dim Mes As String = Mid(Date.Now, 4, 2)
                Dim Ano As String = Mid(Date.Now, 7, 4)

                Dim random As New Random
                ' Next(101, 999) excludes its upper bound, so the suffix is always a three-digit
                ' number from 101 to 998.
                Dim randomarch = random.Next(101, 999)

                ' The file name joins NIF, a literal "1", IDEmpleado, the date pieces, the course
                ' hours and the random suffix with no separators. This name, plus ".pdf", is both
                ' the file on disk and the DSNOMBREDOC key.
                Dim archivo = Trim(NifTrabCu) & "1" & Trim(IDEmpleado) & Trim(Dia) & Trim(Mes) & Trim(Ano) & HorasCurso & randomarch
                Dim rutadirectorio = My.Application.Info.DirectoryPath
                Dim doc As Document
                Dim pdfWrite As PdfWriter
                ' The same UNC path is later read by SQL Server through OPENROWSET. It must
                ' therefore resolve both from this machine and from the database server.
                Dim RUTA As String = "\\" & rutacapIP & "\datos\fotos\" & archivo & ".pdf"

                Dim color_rosa = New BaseColor(218, 141, 27)
                Dim color_verde = New BaseColor(0, 74, 75)
                Dim color_rojo = New BaseColor(139, 18, 2)

                doc = New Document(PageSize.A4)

                ' PageNumEvent holds only the file name with extension, not the full path. That
                ' bare name is what gets stored and searched for in DOCUMENTOS.
                Dim PageNumEvent = archivo & ".pdf"
                Try
                    ' FileMode.Create overwrites a file of the same name, and FileShare.None keeps
                    ' others out until the document is closed. If opening the stream throws, the
                    ' catch is empty and pdfWrite stays Nothing.
                    pdfWrite = PdfWriter.GetInstance(doc, New FileStream(RUTA, FileMode.Create, FileAccess.Write, FileShare.None))
                Catch ex As Exception

                End Try
                doc.AddTitle("Certificado")
                doc.AddAuthor("Centro de Formacion Ejemplo")
                doc.AddCreationDate()
                doc.AddSubject("Certificado")
                ' Margins are in points, in the order left, right, top, bottom. 28.5 points is
                ' about 1 cm and 57 about 2 cm.
                doc.SetMargins(28.5, 28.5, 90, 57)

                Dim FrontImgFont = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                Dim FrontImgFont6 = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, color_rojo)
                Dim FrontImgFont7 = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, color_verde)
                Dim FrontImgFont8 = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                ' The page event object must be attached before doc.Open so that it takes part
                ' from the first page on.
                Dim PageNumber As New CClassPDFPagepcurso
                ' A failure at the FileStream above also ends up in this catch. The reason is that
                ' pdfWrite is then Nothing, so setting PageEvent throws.
                Try
                    pdfWrite.PageEvent = PageNumber
                Catch ex As Exception
                    MsgBox("No has puesto la VPN o no hay conexion a internet", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ProgressBarevcur.Visible = False
                    Exit Sub
                End Try

                ' Open must follow GetInstance and the PageEvent assignment; content can only be
                ' added after it.
                doc.Open()

                color_rosa = New BaseColor(218, 141, 27)

                ' Each Chunk gets its own Font object here, and size and colour are then set on
                ' that font directly.
                Dim cmpsText As Chunk = New Chunk("Android")
                cmpsText.SetAnchor("https://play.google.com/store/apps/details?id=com.example.trabajador")
                Dim cmpsText2 As Chunk = New Chunk("Iphone")
                cmpsText2.SetAnchor("https://apps.apple.com/es/app/example/id0000000000")

                cmpsText.Font.IsItalic()
                cmpsText2.Font.IsItalic()
                cmpsText.Font.Size = 8
                cmpsText2.Font.Size = 8
                cmpsText2.Font.Color = BaseColor.BLUE
                cmpsText.Font.Color = BaseColor.BLUE

                Dim pageNum As Integer = 1

                Dim nombreConva As String = ""
                Dim numAuxConva As Integer = 0
                ' DirectContent draws at absolute page coordinates, independent of the margins set
                ' above.
                Dim cb As PdfContentByte = pdfWrite.DirectContent

                ' Creamos una Zona de texto para mandar texto
                Dim ctYE As New ColumnText(cb)
                Dim ctYEB As New ColumnText(cb)
                ' The array bound is 1, so it holds two stColumna entries; only entry 0 is filled
                ' in.
                Dim stmargenC As stColumna() = New stColumna(1) {}

                ' columna central. Derecha-izquierda.
                stmargenC(0).MargenIzquierdo = 25
                ' These are x coordinates in points. A4 is about 595 points wide, so the column
                ' runs from 25 to 570.
                stmargenC(0).MargenDerecho = 570

                ' Asignación a los objetos de texto, dónde empieza y dónde
                ' termina la zona donde vamos a escribir.
                ctYE.SetSimpleColumn(stmargenC(0).MargenDerecho, 80, stmargenC(0).MargenIzquierdo, doc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)
                Dim yPosition As Integer = 0
                Dim contColumna As Integer = 0
                ' ColumnText.Go returns status flags about what fitted, not a y position, despite
                ' the variable's name.
                yPosition = ctYE.Go()
                ' Close flushes and releases the file. This must happen before the viewer opens
                ' the file and before OPENROWSET reads it, or the file could be incomplete or
                ' locked.
                doc.Close()
                ' Process.Start opens the PDF with the default viewer, once per row, so ten
                ' selected workers open ten files.
                Process.Start(RUTA)

                ' DOCUMENTO
                Dim commandfecha As New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
                ' The document date comes from the server clock via GETDATE, not from this PC. TOP
                ' 1 on RESTAURACION only needs that table to have a row; if it is empty, Rows(0)
                ' below throws.
                Dim table As New DataTable()
                Dim adapterfecha As New SqlDataAdapter(commandfecha)
                Try
                    adapterfecha.Fill(table)
                Catch ex_FECHASERVER As Exception
                    MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The server date is turned into a string in the client culture and sent as a
                ' string parameter, which the database then converts on insert.
                Dim FchActual As String = Convert.ToString(table.Rows(0)("FECHASERVER"))

                ' The new row gets document type '9' and company 1. The same server date fills
                ' both DSFECHAINI and DSFECHAACC.
                Dim commandins As New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAACC])
            values(@fecha,'9',@trabajador,@empleado,@nombredoc,1,
            @fecha)", ConexionPrivavia)
                commandins.Parameters.AddWithValue("@fecha", FchActual)
                commandins.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                ' Appending "" turns a Nothing IDEmpleado into an empty string, so the parameter
                ' always has a value.
                commandins.Parameters.AddWithValue("@empleado", IDEmpleado & "")
                commandins.Parameters.AddWithValue("@nombredoc", PageNumEvent)
                Dim adapterins As New SqlDataAdapter(commandins)
                Dim tableins As New DataTable()
                Try
                    ' Fill runs the INSERT; no result set comes back, so tableins stays empty.
                    ' Each statement in this loop commits on its own, so an Exit Sub further on
                    ' leaves this row in place.
                    adapterins.Fill(tableins)
                Catch ex_ins As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al añadir los datos del documento" & vbLf & ex_ins.Message)
                    Exit Sub
                End Try

                ' DSID is found again by file name, worker and company 1, the values just
                ' inserted, so the file name is what makes the match specific. If several rows
                ' match, the newest (highest DSID) is used; if none match, Rows(0) below throws.
                Dim commandid As New SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc and DSIDTRABAJADOR = @trabajador and DSEMPRESA = 1 ORDER BY DSID DESC", ConexionPrivavia)
                commandid.Parameters.AddWithValue("@nombredoc", PageNumEvent)
                commandid.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                Dim adapterid As New SqlDataAdapter(commandid)
                Dim tableid As New DataTable()
                Try
                    adapterid.Fill(tableid)
                Catch ex_ins As Exception
                    MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try


                ' Each later step keys off this DSID, so it must be read before the BLOB update
                ' and the detail insert.
                Dim DOCUID As String = Convert.ToString(tableid.Rows(0)("DSID"))

                ' OPENROWSET BULK takes only a literal file name, so the path is spliced into the
                ' text instead of passed as a parameter. Doubling single quotes keeps a name like
                ' O'Neil as one literal. SINGLE_BLOB reads the whole file as a single value into
                ' DSDOCUMENTO.
                Dim commandinsD As New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT BulkColumn FROM OPENROWSET(BULK '" & Replace(RUTA, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @dsid", ConexionPrivavia)
                commandinsD.Parameters.AddWithValue("@dsid", DOCUID)
                Dim adapterinsD As New SqlDataAdapter(commandinsD)
                Dim tableinsD As New DataTable()
                Try
                    adapterinsD.Fill(tableinsD)
                Catch ex_ins As Exception
                    MsgBox("No se ha podido añadir el DOCUMENTO. la ruta no es correcta" & vbLf & ex_ins.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Adds the movement row for the new document with state '1'. It uses the same
                ' server date and employee as the DOCUMENTOS insert.
                Dim commandDD As New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@dsid,@trabajador,'1',@fecha,@empleado)", ConexionPrivavia)
                commandDD.Parameters.AddWithValue("@dsid", DOCUID)
                commandDD.Parameters.AddWithValue("@trabajador", IDTRABAJADOR)
                commandDD.Parameters.AddWithValue("@fecha", FchActual)
                commandDD.Parameters.AddWithValue("@empleado", IDEmpleado & "")
                Dim adapterDD As New SqlDataAdapter(commandDD)
                Dim tableDD As New DataTable()
                Try
                    adapterDD.Fill(tableDD)
                Catch ex_DD As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error al insertr detalle del documento", MsgBoxStyle.OkOnly)
                    Exit Sub
                End Try

                ' Setting DCENVIADODIPLOMA to 'S' is what turns this row's ED cell green after the
                ' refresh below. The match is on worker code, company 1 and the row's DCIDCURSO.
                Dim commmandActualCtrl As New SqlCommand("UPDATE [PRIVAVIA].[dbo].[DETALLECURSOS] SET DCENVIADODIPLOMA = 'S' 
            WHERE DCCODTRA = @codtra and DCEMPRESA = 1 and DCIDCURSO = @idcurso", ConexionPrivavia)
                commmandActualCtrl.Parameters.AddWithValue("@codtra", CODTRA)
                commmandActualCtrl.Parameters.AddWithValue("@idcurso", iddetallecurso)
                Dim adaptermessActualCtrl As New SqlDataAdapter(commmandActualCtrl)
                Dim tableActualCtrl As New DataTable()
                Try
                    adaptermessActualCtrl.Fill(tableActualCtrl)

                Catch ex_ActualCtrl As Exception
                    MsgBox("No se ha podido actualizar el envio del curso" & vbLf & ex_ActualCtrl.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The next id is MAX + 1, so 41 becomes 42; an empty table counts as 0. This block
                ' has no Try.
                Dim commandmod As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                Dim adaptermod As New SqlDataAdapter(commandmod)
                Dim tablemod As New DataTable()
                adaptermod.Fill(tablemod)

                ' The MAX comes back as a number, is turned into a string and is then implicitly
                ' converted back to Integer.
                Dim idsigmodif As Integer = Convert.ToString(tablemod.Rows(0)("IDMODIFICACION"))
                idsigmodif = idsigmodif + 1

                ' Logs one audit row per worker, using the id computed above and the name of the
                ' logged-in user.
                Dim commandmodIO As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@idmodif,@usuario,@fechamod,@modificacion)", ConexionPrivavia)
                commandmodIO.Parameters.AddWithValue("@idmodif", CStr(idsigmodif))
                commandmodIO.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                ' Unlike FchActual, this timestamp is the local PC time, formatted as a string in
                ' the current culture.
                commandmodIO.Parameters.AddWithValue("@fechamod", CStr(Date.Now))
                commandmodIO.Parameters.AddWithValue("@modificacion", "Añadido documento certificado curso " & NomTrabCu)
                Dim adaptermodIO As New SqlDataAdapter(commandmodIO)
                Dim tablemodIO As New DataTable()
                adaptermodIO.Fill(tablemodIO)

            Next

            ' celdadcl is a form-level column added to the grid outside the data binding. Its
            ' properties are set on every run, but it is inserted only once, through primerdcl
            ' below.
            celdadcl.Name = "Seldc"
            celdadcl.HeaderText = "Sel"
            celdadcl.Width = 42


            ' The same fixed-position cut as above, here on the picker's date. FechaSalida2l is
            ' rebuilt as dd/MM/yyyy only if the current culture puts the parts in those places.
            Dim dia1l As String = Mid(DateTimePicker1ncul.Value, 1, 2)
            Dim mes1l As String = Mid(DateTimePicker1ncul.Value, 4, 2)
            Dim ano1l As String = Mid(DateTimePicker1ncul.Value, 7, 4)
            FechaSalida2l = dia1l & "/" & mes1l & "/" & ano1l

            ' valorEmpresal is a form field and there is no Case Else, so any other text keeps
            ' whatever value it held before.
            Select Case ComboBox4VPETTl.Text
                Case "ETT"
                    valorEmpresal = "1"
                Case "OUTSOURCING"
                    valorEmpresal = "3"
                Case "ALDETALLE"
                    valorEmpresal = "5"
                Case "GALVONOR"
                    valorEmpresal = "6"
                Case "EDUCA"
                    valorEmpresal = "4"

            End Select


            Dim where As String
            where = ""
            Dim parametros As New List(Of SqlParameter)
            ' This first filter begins with " and" rather than " where". Placed after the last
            ' inner join, it extends that join's ON condition, which filters the inner join in the
            ' same way. Later filters then also append with " and".
            If CheckBox3ncul.Checked = False Then
                where = " and CUIDPROMO = @promo"
                ' If(x, "") sends an empty string when no item is selected, since SelectedValue is
                ' Nothing then.
                parametros.Add(New SqlParameter("@promo", If(ComboBox4ncul.SelectedValue, "")))
            End If

            If CheckBox2ncul.Checked = False Then
                If where = "" Then
                    where = " where CUIDTIPOCURSO = @tipocurso"
                Else
                    where = where & " and CUIDTIPOCURSO = @tipocurso"
                End If
                parametros.Add(New SqlParameter("@tipocurso", Trim(ComboBox2ncul.SelectedValue)))
            End If
            If CheckBox1ncul.Checked = False Then
                If where = "" Then
                    where = " where CUIDPROF = @prof"
                Else
                    where = where & " and CUIDPROF = @prof"
                End If
                parametros.Add(New SqlParameter("@prof", If(ComboBox1ncul.SelectedValue, "")))
            End If

            ' The worker code filter always goes with the company code picked from ComboBox4VPETTl
            ' above.
            If TextBox1VPETTl.Text <> "" Then
                If where = "" Then
                    where = " where DCCODTRA = @codtrafiltro and DCEMPRESA = @empresafiltro"
                Else
                    where = where & " and DCCODTRA = @codtrafiltro and DCEMPRESA = @empresafiltro"
                End If
                parametros.Add(New SqlParameter("@codtrafiltro", Trim(TextBox1VPETTl.Text)))
                parametros.Add(New SqlParameter("@empresafiltro", If(valorEmpresal, "")))
            End If


            If TextBox1ncul.Text <> "" Then
                If where = "" Then
                    ' The name is passed as a parameter and wrapped in % for a substring match.
                    ' Any % or _ typed by the user still acts as a LIKE wildcard.
                    where = " where CUNOMBRECURSO like '%' + @nombrecurso + '%'"
                Else
                    where = where & " and CUNOMBRECURSO like '%' + @nombrecurso + '%'"
                End If
                parametros.Add(New SqlParameter("@nombrecurso", Trim(TextBox1ncul.Text)))
            End If

            If CheckBox5ncul.Checked = False Then
                If where = "" Then
                    ' Keeps courses whose start-to-end range contains the picker date, with both
                    ' ends inclusive.
                    where = " where CUFECHAINICIO <= @fechasalida and CUFECHAFIN >= @fechasalida"
                Else
                    where = where & " and CUFECHAINICIO <= @fechasalida and CUFECHAFIN >= @fechasalida"
                End If
                parametros.Add(New SqlParameter("@fechasalida", FechaSalida2l))
            End If

            ' The second half of the UNION keeps only course details with no CURSOSPAGO row. The
            ' first half inner-joins payments and sums them. Each detail therefore appears once,
            ' either with its payment totals or with Pagado '0' and Resto equal to DCPRECIO.
            Dim wherenoesta = ""
            If where = "" Then
                wherenoesta = "where NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)"
            Else
                wherenoesta = where & " and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)"
            End If

            'LISTADO CURSOS FICHA TRABAJADOR
            Dim command As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
		,DCOBSERVACION,dcid,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,trtrabajador,(SELECT trtrabajador FROM [no3001].[dbo].[trabajador]
		where trempresa = 4 and trnumss = cu.trnumss) as SYDANIA4,CUIDTIPOCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        " & where & "
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],CUPRECIO,[DCPRECIO], 
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,
        DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,trtrabajador,DCIDCURSO,trcodigo,trnumss,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,CUIDTIPOCURSO
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
		,DCOBSERVACION,dcid,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,trtrabajador,(SELECT trtrabajador FROM [no3001].[dbo].[trabajador]
		where trempresa = 4 and trnumss = cu.trnumss) as SYDANIA4,CUIDTIPOCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		" & wherenoesta & "
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,trnombrecompleto,
        DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,trtrabajador,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,CUIDTIPOCURSO
        order by [CUNOMBRECURSO]", ConexionPrivavia)
            ' The SELECT pads CUID with zeros to four characters, so 27 becomes 0027. REPLICATE
            ' with a negative count returns NULL, so an id longer than four digits shows as NULL.
            ' The SYDANIA4 subquery must find at most one trabajador per trnumss in company 4, or SQL
            ' Server raises an error.
            command.Parameters.AddRange(parametros.ToArray())
            ' The same parameter list serves both halves of the UNION, since each placeholder
            ' appears in both.
            Dim adapter As New SqlDataAdapter(command)
            Dim tabler As New DataTable()

            Try
                adapter.Fill(tabler)
            Catch ex_tabler As Exception
                MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Shows how many rows the refreshed query returned.
            Label2.Text = tabler.Rows.Count
            DataGridView2ncul.DataSource = tabler

            ' primerdcl stays 1 after the first insert. A later rebind therefore keeps the
            ' existing Sel column at index 0 instead of trying to add the same column object
            ' again.
            If primerdcl = 0 Then
                DataGridView2ncul.Columns.Insert(0, celdadcl)
                primerdcl = 1
            End If

            ' Indexes follow the SELECT order, shifted by one for the Sel column at 0. For
            ' example, 20 is DCENVIADODIPLOMA and 43 is SYDANIA4. Adding or moving a SELECT column
            ' shifts every index after it.
            DataGridView2ncul.Columns(1).HeaderText = "Nº"
            DataGridView2ncul.Columns(1).Width = 40
            DataGridView2ncul.Columns(2).HeaderText = "Tipo curso"
            DataGridView2ncul.Columns(2).Width = 130
            DataGridView2ncul.Columns(3).HeaderText = "Nombre"
            DataGridView2ncul.Columns(3).Width = 180
            DataGridView2ncul.Columns(4).HeaderText = "Inicio"
            DataGridView2ncul.Columns(4).Width = 80
            DataGridView2ncul.Columns(5).HeaderText = "Fin"
            DataGridView2ncul.Columns(5).Width = 80
            DataGridView2ncul.Columns(6).HeaderText = "Trabajador"
            DataGridView2ncul.Columns(6).Width = 200
            DataGridView2ncul.Columns(7).HeaderText = "Precio"
            DataGridView2ncul.Columns(7).Width = 50
            DataGridView2ncul.Columns(8).HeaderText = "Dto"
            DataGridView2ncul.Columns(8).Width = 40
            DataGridView2ncul.Columns(9).HeaderText = "PrecioF"
            DataGridView2ncul.Columns(9).Width = 50
            DataGridView2ncul.Columns(10).HeaderText = "Pagado"
            DataGridView2ncul.Columns(10).Width = 50
            DataGridView2ncul.Columns(11).HeaderText = "Resto"
            DataGridView2ncul.Columns(11).Width = 50
            DataGridView2ncul.Columns(12).HeaderText = "Promocion"
            DataGridView2ncul.Columns(12).Width = 100
            DataGridView2ncul.Columns(13).HeaderText = "P"
            DataGridView2ncul.Columns(13).Width = 30
            DataGridView2ncul.Columns(14).HeaderText = "T"
            DataGridView2ncul.Columns(14).Width = 30
            DataGridView2ncul.Columns(15).HeaderText = "Profesor"
            DataGridView2ncul.Columns(15).Width = 150
            DataGridView2ncul.Columns(16).HeaderText = "Observacion"
            DataGridView2ncul.Columns(16).Width = 400

            DataGridView2ncul.Columns(17).Visible = False
            DataGridView2ncul.Columns(18).HeaderText = "NotaP"
            DataGridView2ncul.Columns(18).Width = 40
            DataGridView2ncul.Columns(19).HeaderText = "NotaT"
            DataGridView2ncul.Columns(19).Width = 40
            DataGridView2ncul.Columns(20).HeaderText = "ED"
            DataGridView2ncul.Columns(20).Width = 30
            DataGridView2ncul.Columns(21).HeaderText = "SGR"
            DataGridView2ncul.Columns(21).Width = 30
            DataGridView2ncul.Columns(22).Visible = False
            DataGridView2ncul.Columns(23).Visible = False
            DataGridView2ncul.Columns(24).Visible = False
            DataGridView2ncul.Columns(25).HeaderText = "DNI"
            DataGridView2ncul.Columns(25).Width = 80
            DataGridView2ncul.Columns(26).Visible = False
            DataGridView2ncul.Columns(27).Visible = False
            DataGridView2ncul.Columns(28).Visible = False
            DataGridView2ncul.Columns(29).HeaderText = "Horas"
            DataGridView2ncul.Columns(29).Width = 50
            DataGridView2ncul.Columns(30).Visible = False
            DataGridView2ncul.Columns(31).Visible = False
            DataGridView2ncul.Columns(32).Visible = False
            DataGridView2ncul.Columns(33).Visible = False
            DataGridView2ncul.Columns(34).Visible = False
            DataGridView2ncul.Columns(35).Visible = False
            DataGridView2ncul.Columns(36).Visible = False
            DataGridView2ncul.Columns(37).Visible = False
            DataGridView2ncul.Columns(38).Visible = False
            DataGridView2ncul.Columns(39).Visible = False
            DataGridView2ncul.Columns(40).Visible = False
            DataGridView2ncul.Columns(41).HeaderText = "Petición"
            DataGridView2ncul.Columns(41).Width = 50
            DataGridView2ncul.Columns(42).HeaderText = "SYDANIA"
            DataGridView2ncul.Columns(42).Width = 50
            DataGridView2ncul.Columns(43).HeaderText = "SYDANIA4"
            DataGridView2ncul.Columns(43).Width = 50
            DataGridView2ncul.Columns(44).Visible = False
            ' Header colouring stops at 43; column 44 is hidden above.
            For i As Integer = 0 To 43
                DataGridView2ncul.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' Rows whose Resto is DBNull get no colour at all, which includes their ED cell.
            ' Otherwise Resto 0 means fully paid (sea green) and anything else means a balance is
            ' owed (coral).
            For Each roww As DataGridViewRow In DataGridView2ncul.Rows
                If roww.Cells("Resto").Value Is DBNull.Value Then
                Else
                    If roww.Cells("Resto").Value = "0" Then
                        roww.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                    Else
                        roww.Cells("Resto").Style.BackColor = Color.LightCoral
                    End If
                    ' Only 'S', the value written earlier in this method, counts as sent. Anything
                    ' else, including DBNull, is shown in coral.
                    If Convert.ToString(roww.Cells("DCENVIADODIPLOMA").Value) = "S" Then
                        roww.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightSeaGreen
                    Else
                        roww.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightCoral
                    End If
                End If
            Next

            Me.Cursor = Cursors.Default

            ' Reached only when every selected row went through every step and the refresh query
            ' succeeded.
            MsgBox("Certificados enviados a Shercontrol con exito")

        End If
    End Sub
End Class
