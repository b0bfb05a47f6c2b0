' Lets the user find fixed-discontinuous workers, see the inactivity periods already stored for
' one of them, and register a new period. The search button fills the worker grid for the chosen
' delegation and sets AsignacionVariables.valorCentro. A row-header click loads that worker's
' periods into the second grid. The two date pickers keep the start no later than the end. The
' save button reads the grid's current row and both pickers. It writes a one-page PDF notice to a
' network share and stores a document record, the file's bytes and a detail row. It then logs the
' change and inserts the period, stopping at the first failing step.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Public Class Descansos
    ''' <summary>
    ''' Both connections are built once per form from the connection strings in AsignacionVariables.
    ''' Each data adapter below opens and closes them around its Fill, so they stay closed between
    ''' clicks.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim LaFechaInicio = "1/3/2022"
    Dim LaFechafin = "5/3/2022"
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim mismos2
    Dim mismos1
    ''' <summary>
    ''' Set by the worker search to the fixed-discontinuous condition that it appends to its WHERE
    ''' clause.
    ''' </summary>
    Dim verfd
    Dim vermens
    Dim ptidcli
    Dim ptcli
    Dim ptidsub
    Dim ptsub
    Dim ptidcat
    Dim ptcat
    Dim ptentrada
    Dim ptsalida
    Dim mensajeContrapt
    Dim mensajeContratpt
    ''' <summary>
    ''' Holds whichever grid DataTable is being emptied before a new search; it never owns data of
    ''' its own.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim cuhay = 0
    Dim paso4 = 0
    ''' <summary>
    ''' Shared by both date-picker handlers: each handler overwrites these with yyyyMMdd text before
    ''' comparing.
    ''' </summary>
    Dim FechaSalida2
    Dim fechasalida3

    ''' <summary>
    ''' Left and right x positions, in PDF points, of a text column; only element 0 is filled and
    ''' used when laying out the notice.
    ''' </summary>
    Private Structure stColumna
        Dim MargenDerecho As Single
        Dim MargenIzquierdo As Single
    End Structure

    ''' <summary>
    ''' Saves an inactivity period for the one selected worker. Steps run in order and each later
    ''' one needs the earlier: PDF file, document row, its DSID, file bytes, detail row, change log,
    ''' period row. A failure shows a message and exits; rows already inserted and the written file
    ''' are left as they are.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.TopMost = True
        Dim i As Integer = 0
        Dim totalIniciadosSY As Integer = 0
        Dim fechaBS As Date = "1/1/2921"
        Dim fechabd As Date = "1/1/2000"
        Dim f2 As Date
        Dim totalidentificados As Integer = 0
        Dim pasoSL = 0
        Dim f3
        Dim fechaInicioC = ""
        Dim fechaFinC = ""
        Dim r3EstadoRepo = ""
        Dim r3FechaRepo = ""
        Dim RSCausaRepo = ""
        Dim RSEstado = ""
        Dim RSBaja = ""
        Dim seleccionados As Integer
        Dim opTrabajadores As Integer
        Dim NomAcc As String
        Dim r3CIFEmpresaE As String
        Dim RSCasuaRepo1 As String
        Dim ET As Decimal
        Dim COT As Decimal
        Dim IT As Decimal
        Dim ETT As Decimal
        Dim NONETEC As Decimal
        Dim contador2 As Integer = 0
        '
        Dim TrabajadorID As String
        Dim NOM As String
        Dim MensajeINICIOs As String
        Dim bandera1 As Boolean
        '
        Dim direccion As String
        Dim direccion2 As String
        Dim rutaCapturas As String
        Dim ClienteEmail As String
        Dim strAyuda As String
        Dim correoLista As String
        Dim Remitente As String
        Dim Destinatario As String
        Dim TextoMensaje As String
        Dim NOMBRETRABAJADOR As String
        Dim Mcentro As String
        Dim MEmpresa As String
        Dim macategoria As String
        Dim MarcaEmboza As String
        Dim CODACCESO As String
        Dim discib As String
        '
        Dim MENSAJE_EMAIL As String
        Dim ENVIADOS As Boolean
        Dim WS_Destino As String
        Dim WS_Mensaje As String
        Dim pdfDoc As String

        Dim Clienteid5 As String
        Dim Clientes5 As String
        Dim SububicacionId5 As String
        Dim Ubicacion5 As String
        Dim Categoriaid5 As String
        Dim Trabajador As String
        Dim Entrada As String
        Dim Salida As String
        Dim Albaranes As String
        Dim PuestoIDSubIDCli As String
        Dim EmpresaFCR As String
        Dim cif5 As String
        Dim Color5 As String
        Dim ColorC5 As String
        Dim Color3 As String
        Dim ColorO As String

        Dim paso4 = 0
        Dim CAUSA As String
        Dim fechaIn As DateTime
        Dim FechaIniDIA5 As String
        Dim FechaIniMES5 As String
        Dim fechaIniAno5 As String
        Dim FechasalidaVP5 As String
        Dim SalidaMesVP5 As String
        Dim SalidaAnoVP5 As String
        Dim FechaIniT5 As String
        Dim FechafinT5 As String
        Dim Nombrefd As String
        Dim Empresaa As String
        Dim Fechanewsy As DateTime
        Dim Salary As String
        Dim FCCST5 As String
        Dim OBSERVACIONES As String
        Dim accion As String
        Dim fichero
        Dim rutacif
        Dim rutapng
        Dim archivoimagen
        Dim ColorCab
        Dim ColorCab2
        Dim dniColor
        Dim reader As PdfWriter
        Dim WriteToPdfDoc As Document
        Dim cb As PdfContentByte
        Dim cbI As PdfContentByte
        Dim bf As BaseFont
        Dim tex As String
        Dim tabla As PdfPTable
        Dim ColorNaranja As BaseColor
        Dim ColorAzu As BaseColor
        Dim ColorVig As BaseColor
        '
        Dim fontCuerpo As iTextSharp.text.Font
        Dim fontTituloTabla As iTextSharp.text.Font
        Dim fontCuerpoTabla As iTextSharp.text.Font
        Dim fontCabeceraTabla As iTextSharp.text.Font
        Dim tableCab As PdfPTable
        Dim anchoColumnas() As Single
        Dim arCabecera As Object()
        Dim fila As Object
        Dim oCabecera As CClassPDFPageINID
        Dim ContadorCap As BaseColor
        Dim perc As Single()
        Dim aaa As Integer
        Dim chunk As Chunk
        Dim chunk2 As Chunk
        Dim rowCount As Integer
        Dim empieza
        Dim columnText As ColumnText
        Dim columnText7 As ColumnText
        Dim columnas() As stColumna
        Dim idxColumnaActual As Integer
        Dim yInicialTexto As Integer
        Dim LosDNIsCoincidentes As String
        Dim marcarok As Integer
        ' Counts selected rows so exactly one worker is accepted; the values below are then read
        ' from CurrentRow.
        For Each filaSeleccionada As DataGridViewRow In Me.DataGridViewRPNPTM.SelectedRows
            If filaSeleccionada.Selected = True Then
                i += 1
            End If
        Next
        If i = 0 Then
            MsgBox("No se ha seleccionado ningun", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If i > 1 Then
            MsgBox("Se han seleccionado varios trabajadores, solo uno por favor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Cells are read by the aliases of the search query: TRTRABAJADOR, elnombre, and the
        ' hidden trnombre column.
        TrabajadorID = Trim(CStr(Me.DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
        NOM = Trim(CStr(Me.DataGridViewRPNPTM.CurrentRow.Cells("elnombre").Value))
        If Trim(Me.TextBox1in.Text) = "" Then
            MsgBox("No has puesto la causa del descanso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            CAUSA = Trim(Me.TextBox1in.Text)
            fechaIn = fechaBS
            ' Mid works on the date's string form, so positions 1-2, 4-5 and 7-10 give day, month
            ' and year only when it starts as dd/MM/yyyy with two-digit day and month. FechaIniT5
            ' and FechafinT5 keep those first 10 characters.
            FechaIniDIA5 = Mid((Me.DateTimePicker1in.Value), 1, 2)
            FechaIniMES5 = Mid((Me.DateTimePicker1in.Value), 4, 2)
            fechaIniAno5 = Mid((Me.DateTimePicker1in.Value), 7, 4)
            FechasalidaVP5 = Mid((Me.DateTimePicker2in.Value), 1, 2)
            SalidaMesVP5 = Mid((Me.DateTimePicker2in.Value), 4, 2)
            SalidaAnoVP5 = Mid((Me.DateTimePicker2in.Value), 7, 4)
            FechaIniT5 = Mid((Me.DateTimePicker1in.Value), 1, 10)
            FechafinT5 = Mid((Me.DateTimePicker2in.Value), 1, 10)
            Nombrefd = Trim(CStr(Me.DataGridViewRPNPTM.CurrentRow.Cells("trnombre").Value))

            ' Builds the file and document name with no separators: worker, the literal "2",
            ' employee id, "INA", then start and end as ddMMyyyy. For example, worker "123" and
            ' employee "7" give "12327INA" followed by 16 date digits. The same name is later the
            ' key for finding the new DSID.
            AsignacionVariables.PorraDoc = Trim(TrabajadorID) & "2" & Trim(AsignacionVariables.IDEmpleado) & "INA" & Trim(FechaIniDIA5) & Trim(FechaIniMES5) & Trim(fechaIniAno5) & Trim(FechasalidaVP5) & Trim(SalidaMesVP5) & Trim(SalidaAnoVP5)

            Dim valorEmp As Integer = AsignacionVariables.valorEmpresa
            Dim valorCen As Integer = AsignacionVariables.valorCentro
            Dim rutatrabajadores As String = My.Application.Info.DirectoryPath.ToString

            ' UNC path on the host in AsignacionVariables.rutacapIP; the database server later
            ' reads this same path.
            rutacapturas = "\\" & AsignacionVariables.rutacapIP & "\datos\fotos\" & AsignacionVariables.PorraDoc & ".pdf"


            ColorNaranja = New BaseColor(218, 141, 27)
            ColorAzu = New BaseColor(0, 74, 75)
            ColorVig = New BaseColor(139, 18, 2)
            WriteToPdfDoc = New Document(PageSize.A4)
            AsignacionVariables.PDFEmpresa = "PRIVAVIA® STAFF HOTEL (TRABAJO TEMPORAL)"
            AsignacionVariables.PDFCIF = "B00000000"
            ' FileMode.Create replaces an existing file of the same name, which happens when the
            ' same worker, employee and period are saved again. FileShare.None keeps the file
            ' locked until the document is closed.
            Try
                reader = PdfWriter.GetInstance(WriteToPdfDoc, New FileStream(rutacapturas, FileMode.Create, FileAccess.Write, FileShare.None))
            Catch ex As Exception
                MsgBox("No se ha podido crear el documento PDF" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            WriteToPdfDoc.AddTitle("Inactividad")
            WriteToPdfDoc.AddAuthor("GrupoPrivavia")
            WriteToPdfDoc.AddCreationDate()
            WriteToPdfDoc.AddSubject("Inactividad")
            ' Left 28.5, right 28.5, top 90 and bottom 57 points. These margins govern flowing
            ' content; the ColumnText below uses its own coordinates.
            WriteToPdfDoc.SetMargins(28.5F, 28.5F, 90.0F, 57.0F)

            fontCuerpo = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            fontTituloTabla = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, ColorVig)
            fontCuerpoTabla = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, ColorAzu)
            fontCabeceraTabla = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            tabla = New PdfPTable(10)
            arCabecera = New Object(10) {}
            oCabecera = New CClassPDFPageINID
            ' Page events are assigned before Open so the handler is already attached when the
            ' first page starts.
            reader.PageEvent = oCabecera
            WriteToPdfDoc.Open()
            ContadorCap = New BaseColor(218, 141, 27)
            tabla.WidthPercentage = 100.0

            Dim percentage() As Single = {20, 12, 80, 50, 16, 30, 15, 30, 15, 60}
            tabla.SetWidths(percentage)
            aaa = 0
            chunk = New Chunk("Android")
            chunk.SetAnchor("https://descargas.example/android/trabajador")
            chunk2 = New Chunk("Iphone")
            chunk2.SetAnchor("https://descargas.example/iphone/trabajador")
            chunk.Font.IsItalic()
            chunk2.Font.IsItalic()
            chunk.Font.Size = 8
            chunk2.Font.Size = 8
            chunk2.Font.Color = BaseColor.BLUE
            chunk.Font.Color = BaseColor.BLUE
            rowCount = 1
            empieza = ""
            idxColumnaActual = 0
            ' Text goes straight onto the page's direct content at absolute coordinates, not
            ' through WriteToPdfDoc.Add.
            cb = reader.DirectContent
            columnText = New ColumnText(cb)
            columnText7 = New ColumnText(cb)
            ' The leading line feeds and spaces are the only positioning of the title inside the
            ' column.
            columnText.AddElement(New Paragraph(vbLf & vbLf & vbLf & "                                               INACTIVIDAD" & vbLf & vbLf, FontFactory.GetFont("Helvetica", 16)))
            columnText.AddElement(New Paragraph("Buenas " & NOM & vbLf & "Te envío el documento de solicitud de inactividad durante el periodo que nos has indicado." & vbLf & vbLf & "Desde " & FechaIniT5 & " hasta " & FechafinT5 & vbLf & vbLf, FontFactory.GetFont("Helvetica", 8)))
            columnText.AddElement(New Paragraph("Causa: " & Trim(Me.TextBox1in.Text), FontFactory.GetFont("Helvetica", 8)))
            columnText.AddElement(New Paragraph(vbLf & "En caso de no recibir respuesta según el contrato firmado, seguiremos haciendo los llamamientos.", FontFactory.GetFont("Helvetica", 8)))

            columnText.AddElement(New Paragraph(vbLf & vbLf & vbLf & "##sellos", FontFactory.GetFont("Helvetica", 8)))

            ReDim columnas(1)
            columnas(0).MargenIzquierdo = 25
            columnas(0).MargenDerecho = 570
            ' The column spans x between 25 and 570 and y from 80 up to the page height (842
            ' points on A4). It uses 20-point leading and justified text.
            columnText.SetSimpleColumn(columnas(0).MargenDerecho, 80, columnas(0).MargenIzquierdo, WriteToPdfDoc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)


            Dim Resultado3 As Integer = 0
            Dim Resultado32 As Integer = 0

            ' Go lays out the paragraphs. Close then ends the PDF and releases the FileStream, so
            ' the file is complete before the server reads it further down.
            Resultado3 = columnText.Go()
            WriteToPdfDoc.Close()

            Dim fechaServidor As String
            Dim sasa As SqlClient.SqlCommand
            Dim sda As SqlClient.SqlDataAdapter
            Dim dbDataSet As DataTable

            ' Takes the time from the database server so the document and detail rows share one
            ' clock. TOP 1 needs RESTAURACION to hold a row; with none, Rows(0) below throws.
            sasa = New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
            sda = New SqlClient.SqlDataAdapter(sasa)
            dbDataSet = New DataTable
            Try
                sda.Fill(dbDataSet)
            Catch exfecha As Exception
                MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The string form of the server time is reused unchanged for DSFECHAACC and
            ' DDPFECHAMOV.
            fechaServidor = CStr(dbDataSet.Rows(0)("FECHASERVER"))

            Dim sasa1 As SqlClient.SqlCommand
            Dim sda1 As SqlClient.SqlDataAdapter
            Dim dbDataSet1 As DataTable

            ' The literal '2' in DSTIPODOC is the same character placed in the file name above.
            ' Fill runs the INSERT and leaves the table empty.
            sasa1 = New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAFIN],[DSFECHAACC])
            values(@fechaini,'2',@trabajador,@empleado,@nombredoc,@empresa,
            @fechafin,@fechaacc)", ConexionPrivavia)
            sasa1.Parameters.AddWithValue("@fechaini", FechaIniT5)
            sasa1.Parameters.AddWithValue("@trabajador", TrabajadorID)
            sasa1.Parameters.AddWithValue("@empleado", AsignacionVariables.IDEmpleado)
            sasa1.Parameters.AddWithValue("@nombredoc", AsignacionVariables.PorraDoc & ".pdf")
            sasa1.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresa & "")
            sasa1.Parameters.AddWithValue("@fechafin", FechafinT5)
            sasa1.Parameters.AddWithValue("@fechaacc", fechaServidor)

            sda1 = New SqlClient.SqlDataAdapter(sasa1)
            dbDataSet1 = New DataTable

            ' From here on, an exit leaves the earlier inserted rows and the PDF on the share in
            ' place.
            Try
                sda1.Fill(dbDataSet1)
            Catch excosas As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al añadir los datos del documento" & vbLf & excosas.Message)
                Exit Sub
            End Try

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''    DOCUMENTOS   '''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            Dim sasa2 As SqlClient.SqlCommand
            Dim sda2 As SqlClient.SqlDataAdapter
            Dim dbDataSet2 As DataTable
            Dim iddoc As String

            ' The new row is found again by its name. Saving the same worker, employee and period
            ' twice produces the same name, so more than one row can match and the one with the
            ' highest DSID, the newest, is taken. If no row matches, Rows(0) throws.
            sasa2 = New SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS
        WHERE DSNOMBREDOC = @nombredoc ORDER BY DSID DESC", ConexionPrivavia)
            sasa2.Parameters.AddWithValue("@nombredoc", AsignacionVariables.PorraDoc & ".pdf")
            sda2 = New SqlClient.SqlDataAdapter(sasa2)
            dbDataSet2 = New DataTable

            Try
                sda2.Fill(dbDataSet2)
            Catch exiddoc As Exception
                MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            iddoc = CStr(dbDataSet2.Rows(0)("DSID"))

            Dim filacaptura2
            filacaptura2 = AsignacionVariables.lasfechaspc(AsignacionVariables.cuentalasfechas)


            Dim sasa3 As SqlClient.SqlCommand
            Dim sda3 As SqlClient.SqlDataAdapter
            Dim dbDataSet3 As DataTable


            ' The database server reads the file through OPENROWSET BULK, so the UNC path must be
            ' reachable from the server. The path is spliced in as a literal, so any quote in it
            ' is doubled first. SINGLE_BLOB returns the whole file as one value, and that value
            ' goes into the row found by DSID.
            sasa3 = New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & Replace(rutacapturas, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @iddoc", ConexionPrivavia)
            sasa3.Parameters.AddWithValue("@iddoc", iddoc)

            sda3 = New SqlClient.SqlDataAdapter(sasa3)
            dbDataSet3 = New DataTable

            Try
                sda3.Fill(dbDataSet3)
            Catch excarg3 As Exception
                MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & excarg3.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            Dim sasa4 As SqlClient.SqlCommand
            Dim sda4 As SqlClient.SqlDataAdapter
            Dim dbDataSet4 As DataTable


            ' The detail row ties the new DSID to the worker with state '1' and the same server
            ' time as the document row.
            sasa4 = New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddoc,@trabajador,'1',@fechamov,@empleado)", ConexionPrivavia)
            sasa4.Parameters.AddWithValue("@iddoc", iddoc)
            sasa4.Parameters.AddWithValue("@trabajador", TrabajadorID)
            sasa4.Parameters.AddWithValue("@fechamov", fechaServidor)
            sasa4.Parameters.AddWithValue("@empleado", AsignacionVariables.IDEmpleado)
            sda4 = New SqlClient.SqlDataAdapter(sasa4)
            dbDataSet4 = New DataTable
            Try
                sda4.Fill(dbDataSet4)
            Catch exdetajidoc As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al insertr detalle del documento", MsgBoxStyle.OkOnly)
                Exit Sub
            End Try

            Me.Cursor = Cursors.WaitCursor

            Dim fesayz As String
            Dim fesayz2 As String
            Dim fesaym1 As String
            Dim fesaym2 As String
            Dim fesaya1 As String
            Dim fesaya2 As String
            Dim fesda As String
            Dim fesha As String

            ' Rebuilds both dates as dd/MM/yyyy text from the same picker positions used earlier,
            ' for the period row.
            fesayz = Mid((Me.DateTimePicker1in.Value), 1, 2)
            fesayz2 = Mid((Me.DateTimePicker2in.Value), 1, 2)
            fesaym1 = Mid((Me.DateTimePicker1in.Value), 4, 2)
            fesaym2 = Mid((Me.DateTimePicker2in.Value), 4, 2)
            fesaya1 = Mid((Me.DateTimePicker1in.Value), 7, 4)
            fesaya2 = Mid((Me.DateTimePicker2in.Value), 7, 4)
            fesda = fesayz & "/" & fesaym1 & "/" & fesaya1
            fesha = fesayz2 & "/" & fesaym2 & "/" & fesaya2

            Dim fesdasql As String
            Dim feshasql As String

            Dim sasa18 As SqlClient.SqlCommand
            Dim sda18 As SqlClient.SqlDataAdapter
            Dim dbDataSet18 As DataTable
            Dim idmod As Integer = 0

            ' The next log id is the current maximum plus one, e.g. 41 becomes 42. An empty
            ' MODIFPETICIONES counts as 0, so the first id is 1.
            sasa18 = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
            sda18 = New SqlClient.SqlDataAdapter(sasa18)
            dbDataSet18 = New DataTable
            sda18.Fill(dbDataSet18)
            ' The maximum arrives as a number, passes through CStr and is converted back into the
            ' Integer. The unguarded Fill calls here and below throw instead of showing a message.
            idmod = CStr(dbDataSet18.Rows(0)("IDMODIFICACION"))
            idmod = idmod + 1

            Dim sasanneexp33 As SqlClient.SqlCommand
            Dim sdanneexp33 As SqlClient.SqlDataAdapter
            Dim dbDataSetnneexp33 As DataTable

            sasanneexp33 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@idmod,@usuario,@fechamod,@modificacion)", ConexionPrivavia)
            sasanneexp33.Parameters.AddWithValue("@idmod", CStr(idmod))
            sasanneexp33.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.NOMBREACCESO))
            ' Unlike the document rows, the log time comes from this machine's clock.
            sasanneexp33.Parameters.AddWithValue("@fechamod", CStr(DateTime.Now))
            sasanneexp33.Parameters.AddWithValue("@modificacion", "Añadida inactividad fechas de " & TrabajadorID)
            sdanneexp33 = New SqlClient.SqlDataAdapter(sasanneexp33)
            dbDataSetnneexp33 = New DataTable
            sdanneexp33.Fill(dbDataSetnneexp33)

            Dim sasa5 As SqlClient.SqlCommand
            Dim sda5 As SqlClient.SqlDataAdapter
            Dim dbDataSet5 As DataTable

            ' Stores the period with the text-built dates. The cause is the raw text box value,
            ' while the PDF printed a trimmed copy.
            sasa5 = New SqlCommand("insert into FECHASASOCIADASTRA (FIIDTRABAJADOR,FIEMPRESA,FIDESDE,FIHASTA,FICAUSA)
        values (@trabajador,'1',@desde,@hasta,@causa)", ConexionPrivavia)
            sasa5.Parameters.AddWithValue("@trabajador", TrabajadorID)
            sasa5.Parameters.AddWithValue("@desde", fesda)
            sasa5.Parameters.AddWithValue("@hasta", fesha)
            sasa5.Parameters.AddWithValue("@causa", Me.TextBox1in.Text)

            sda5 = New SqlClient.SqlDataAdapter(sasa5)
            dbDataSet5 = New DataTable

            Try
                sda5.Fill(dbDataSet5)
            Catch exfechasasocia As Exception
                MsgBox("No se ha podido añadir la fecha de inactivadad o esta ya metida", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Reached only after every step above has succeeded.
            MsgBox("Inactividad enviada con exito")

            Me.Cursor = Cursors.Default

        End If

    End Sub


    ''' <summary>
    ''' Lists the fixed-discontinuous workers of the chosen delegation, filtered by name and
    ''' optionally by SYDANIA, after clearing both grids.
    ''' </summary>
    Private Sub PictureBox1vp_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        ' The cursor is restored only at the end of the method, so an exception leaves it as the
        ' wait cursor.
        Me.Cursor = Cursors.WaitCursor
        paso4 = 0
        Dim filtroSYDANIA
        Dim verf
        Dim LeeSqlvpeett As SqlClient.SqlCommand
        Dim dbDataSetvpeett As DataTable
        Dim sdavpeet As SqlClient.SqlDataAdapter

        ' Maps a delegation name to its centre code. Any other text leaves valorCentro at its
        ' previous value.
        Select Case ComboBox2NPIpt.Text
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
            Case "Barcelona"
                AsignacionVariables.valorCentro = "8"
            Case "Valencia"
                AsignacionVariables.valorCentro = "46"
            Case "Bilbao"
                AsignacionVariables.valorCentro = "48"
        End Select

        ' Both grids' tables are emptied first, so the periods of the previously clicked worker do
        ' not stay visible next to a new result.
        dtLimpia = DataGridViewRPNPTM.DataSource
        ' Limpiamos el datatable en memoria.
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If
        dtLimpia = DataGridView1vpin.DataSource
        ' Limpiamos el datatable en memoria.
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        If TextBox1ptm.Text <> "" Then
            ' @sydania is always added below; when this filter is empty the parameter is simply
            ' unused.
            filtroSYDANIA = " and (trabajador.trtrabajador = @sydania)"
        Else
            filtroSYDANIA = ""
        End If


        ' Fixed as the last WHERE condition, after the optional worker filter.
        verfd = " and trfijodiscontinuo = 'S'"
        ' Joins each worker to contracts, clients, categories and the category link table. It
        ' keeps company 1, the chosen centre and unblocked, non-structure workers, plus the
        ' contract conditions below. An empty name text makes LIKE '%%' match every name. Rows
        ' come out ordered by full name.
        LeeSqlvpeett = New SqlClient.SqlCommand("SELECT  TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, trtelefmovil  
        , ctfechaini, trnombre 
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA.DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  
        and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & filtroSYDANIA & " " & verfd & " ORDER BY trnombrecompleto", ConexionSYDANIA)
        ' & "" turns the centre value into a string so the parameter is sent as text.
        LeeSqlvpeett.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentro & "")
        LeeSqlvpeett.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        LeeSqlvpeett.Parameters.AddWithValue("@sydania", TextBox1ptm.Text)
        dbDataSetvpeett = New DataTable
        Dim ETT
        Dim Grupo3
        sdavpeet = New SqlClient.SqlDataAdapter(LeeSqlvpeett)
        ' CommandTimeout is in seconds, so this allows a very long query; it is set before Fill
        ' runs.
        LeeSqlvpeett.CommandTimeout = 10000
        sdavpeet.Fill(dbDataSetvpeett)
        Label1cantini.Text = dbDataSetvpeett.Rows.Count
        DataGridViewRPNPTM.DataSource = dbDataSetvpeett

        ' Column indexes follow the SELECT order. Index 4, the mobile phone, is hidden. Index 6,
        ' trnombre, is hidden but still read by name when saving.
        DataGridViewRPNPTM.Columns(0).HeaderText = "SYDANIA"
        DataGridViewRPNPTM.Columns(0).Width = 50
        DataGridViewRPNPTM.Columns(1).HeaderText = "Trabajador"
        DataGridViewRPNPTM.Columns(1).Width = 220
        DataGridViewRPNPTM.Columns(2).HeaderText = "Cat"
        DataGridViewRPNPTM.Columns(2).Width = 50
        DataGridViewRPNPTM.Columns(3).HeaderText = "Categoria"
        DataGridViewRPNPTM.Columns(3).Width = 180
        DataGridViewRPNPTM.Columns(4).Visible = False
        DataGridViewRPNPTM.Columns(5).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(5).Width = 80
        DataGridViewRPNPTM.Columns(6).Visible = False

        For hhh = 0 To 6
            DataGridViewRPNPTM.Columns(hhh).HeaderCell.Style.BackColor = Color.Orange
        Next
        DataGridViewRPNPTM.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The adapter already closed the connections after Fill; these calls leave them closed
        ' either way.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Loads the stored inactivity periods of the clicked worker into the second grid, oldest start
    ''' first.
    ''' </summary>
    Private Sub DataGridViewRPNPTM_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewRPNPTM.RowHeaderMouseClick
        Me.Cursor = Cursors.WaitCursor
        Dim SELEccionId As Object
        Dim i As Integer = 0
        ' Each selected row sets SELEccionId, but always from CurrentRow, so the result is the
        ' current row's worker. With no selection it stays Nothing.
        For Each fila As DataGridViewRow In Me.DataGridViewRPNPTM.SelectedRows
            If fila.Selected = True Then
                i += 1
                SELEccionId = Trim(Convert.ToString(Me.DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
            End If
        Next


        Dim LeeSqlin As SqlClient.SqlCommand
        Dim dbDataSetvpin As DataTable
        Dim sdain As SqlClient.SqlDataAdapter
        ' The worker table is read from a database whose name is "no3" followed by
        ' AsignacionVariables.ModoSG. Periods join it on worker and company, restricted to company
        ' 1.
        LeeSqlin = New SqlClient.SqlCommand("SELECT  FIDESDE ,FIHASTA ,FICAUSA
        FROM no3" & AsignacionVariables.ModoSG & ".dbo.TRABAJADOR inner join FECHASASOCIADASTRA on trtrabajador = FIIDTRABAJADOR and fiempresa = trempresa
        
		WHERE  trTRABAJADOR  = @trabajador  AND fiEMPRESA = '1'   ORDER BY FIDESDE", ConexionPrivavia)
        ' & "" turns a Nothing id into an empty string, which matches no worker and leaves the
        ' grid empty.
        LeeSqlin.Parameters.AddWithValue("@trabajador", SELEccionId & "")
        dbDataSetvpin = New DataTable
        sdain = New SqlClient.SqlDataAdapter(LeeSqlin)
        LeeSqlin.CommandTimeout = 10000
        sdain.Fill(dbDataSetvpin)

        Label1cantini2.Text = dbDataSetvpin.Rows.Count
        DataGridView1vpin.DataSource = dbDataSetvpin

        DataGridView1vpin.Columns(0).HeaderText = "Desde"
        DataGridView1vpin.Columns(0).Width = 80
        DataGridView1vpin.Columns(1).HeaderText = "Hasta"
        DataGridView1vpin.Columns(1).Width = 80
        DataGridView1vpin.Columns(2).HeaderText = "Causa"
        DataGridView1vpin.Columns(2).Width = 340

        For hhh = 0 To 2
            DataGridView1vpin.Columns(hhh).HeaderCell.Style.BackColor = Color.Orange
        Next

        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Keeps the end date from falling before a newly chosen start date. Both dates are rebuilt as
    ''' yyyyMMdd text from their dd/MM/yyyy string form.
    ''' </summary>
    Private Sub DateTimePicker1in_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1in.ValueChanged

        Dim fesayz
        Dim fesayz2
        Dim fesaym1
        Dim fesaym2
        Dim fesaya1
        Dim fesaya2


        fesayz = Mid((Me.DateTimePicker1in.Value), 1, 2)
        fesayz2 = Mid((Me.DateTimePicker2in.Value), 1, 2)
        fesaym1 = Mid((Me.DateTimePicker1in.Value), 4, 2)
        fesaym2 = Mid((Me.DateTimePicker2in.Value), 4, 2)
        fesaya1 = Mid((Me.DateTimePicker1in.Value), 7, 4)
        fesaya2 = Mid((Me.DateTimePicker2in.Value), 7, 4)
        FechaSalida2 = fesaya1 & fesaym1 & fesayz
        fechasalida3 = fesaya2 & fesaym2 & fesayz2


        ' Both values are 8-digit yyyyMMdd strings, so text order equals date order. For example,
        ' "20240301" > "20240215" because "03" > "02" at the month position.
        If FechaSalida2 > fechasalida3 Then
            FechaSalida2 = fesayz & "/" & fesaym1 & "/" & fesaya1
            ' Setting the end picker raises its own handler. That handler then finds the dates
            ' equal and changes nothing, so the two handlers do not loop.
            Me.DateTimePicker2in.Value = CDate(FechaSalida2)
        End If


    End Sub

    ''' <summary>
    ''' Mirror of the start handler: an end date chosen before the start pulls the start back to it.
    ''' </summary>
    Private Sub DateTimePicker2in_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2in.ValueChanged

        Dim fesayz
        Dim fesayz2
        Dim fesaym1
        Dim fesaym2
        Dim fesaya1
        Dim fesaya2

        fesayz = Mid((Me.DateTimePicker1in.Value), 1, 2)
        fesayz2 = Mid((Me.DateTimePicker2in.Value), 1, 2)
        fesaym1 = Mid((Me.DateTimePicker1in.Value), 4, 2)
        fesaym2 = Mid((Me.DateTimePicker2in.Value), 4, 2)
        fesaya1 = Mid((Me.DateTimePicker1in.Value), 7, 4)
        fesaya2 = Mid((Me.DateTimePicker2in.Value), 7, 4)
        FechaSalida2 = fesaya1 & fesaym1 & fesayz
        fechasalida3 = fesaya2 & fesaym2 & fesayz2

        ' Same yyyyMMdd text comparison as in the start handler, seen from the end date's side.
        If fechasalida3 < FechaSalida2 Then
            fechasalida3 = fesayz2 & "/" & fesaym2 & "/" & fesaya2
            Me.DateTimePicker1in.Value = CDate(fechasalida3)
        End If

    End Sub

    ''' <summary>
    ''' Nothing runs on load; both grids stay empty until the first search.
    ''' </summary>
    Private Sub Inactividad_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

End Class
