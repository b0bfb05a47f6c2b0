' Records a stretch of inactivity for one fixed-discontinuous worker and shows the periods already
' stored for a worker. The search button fills the worker grid through ConexionSYDANIA, and
' clicking a row header loads that worker's stored periods into the second grid through
' ConexionPrivavia. The save button needs exactly one selected worker, a cause and the two date
' pickers. It writes a one-page PDF to a network share, then inserts a document row, loads the
' file into it, and adds a detail row, a log row and finally the period row. The two picker
' handlers keep the start date no later than the end date.
Imports System.Data.SqlClient

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports System.IO

Public Class Inactividad
    'SYDANIA
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim LaFechaInicio = "1/3/2022"
    Dim LaFechafin = "5/3/2022"

    Dim mismos2
    Dim mismos1
    Dim verfd
    Dim vermens

    'Privavia
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)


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
    ''' Holds whichever DataTable is bound to a grid, so the search can empty both grids' rows
    ''' before binding new results.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim cuhay = 0
    Dim paso4 = 0
    ''' <summary>
    ''' Shared by the two picker handlers: first the yyyyMMdd text used for comparing, then the
    ''' dd/MM/yyyy text written back into a picker.
    ''' </summary>
    Dim FechaSalida2
    Dim fechasalida3

    ''' <summary>
    ''' Left and right x positions, in points, for the ColumnText rectangle in the PDF; only the
    ''' first element of the array is filled.
    ''' </summary>
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

    ''' <summary>
    ''' Runs the whole save: it checks the selection and the cause, builds the PDF, then runs the
    ''' database steps in order. Each step depends on the one before it: the file must be closed
    ''' before the server reads it, and the document ID must exist before the detail and period
    ''' rows.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.TopMost = True
        Dim i = 0
        Dim avance
        Dim j As Date = "1/1/2921"
        Dim buscotti
        Dim buscacta
        Dim buscapago
        Dim nrtrabajador = 0
        Dim lafechabaja As Date = "1/1/2000"
        Dim lafechabajabd
        Dim lafechamarca
        Dim tipobaja = ""
        Dim nombremodel = ""
        Dim funeral = ""
        Dim fallecido = ""
        Dim motivobaja = ""
        Dim descripmodel = ""
        Dim textooriginal = ""
        Dim ahora2
        Dim ahora3

        Dim importeboni As Decimal
        Dim importecomp As Decimal
        Dim importebase As Decimal
        Dim importetransp As Decimal
        Dim importehigiene As Decimal

        Dim existe

        Dim ahora1
        Dim dnicomp
        Dim nombrecomp
        Dim apelcomp
        Dim cp
        Dim dir1comp
        Dim dir2comp
        Dim nacipaicomp
        Dim provincomp
        Dim nacipro
        Dim localcomp
        Dim nacimuni
        Dim domiliacomp
        Dim ibanom As String

        Dim sumatotaldias
        Dim sumatotalimpor
        Dim nuevosaldo
        Dim numeroperi

        Dim periini1 As String
        Dim periini2 As String
        Dim periplata As String
        Dim periplata1 As String
        Dim periplatames As String
        Dim periplataano As String
        Dim peri
        Dim periplata2

        Dim solounano As Integer
        Dim cuantosmes As Integer
        Dim dia1 As Integer
        Dim hasta As Integer
        Dim cadadia
        Dim cadadia2
        Dim primera As Integer
        Dim periodo
        Dim cadadia3
        Dim periodobon
        Dim cucu
        Dim pla
        Dim cadenamixta
        Dim cadenamixta2
        Dim cadenamixta3
        Dim cadenamixta4
        Dim pla2
        Dim elmes
        Dim elanno
        Dim diasquemete As Integer
        Dim numeromesano
        Dim existeelmesano
        Dim doc As Document
        Dim xs As PdfWriter
        Dim add As Integer
        Dim dc As Integer
        Dim caja
        Dim parra
        Dim porra
        Dim periodocadena
        Dim cat As PdfContentByte
        Dim BF As BaseFont
        Dim ccc As String
        Dim cif As String
        Dim cpd As BaseColor
        Dim cvs As BaseColor
        Dim casco
        Dim dni As BaseColor
        Dim Acta1
        Dim emp As Font
        Dim empb As Font
        Dim empne As Font
        Dim eh As Font
        Dim eh2 As Font
        Dim eh3 As Font
        Dim dvp As PdfPTable
        Dim ctvp
        Dim mvt
        Dim ccpv
        Dim utm
        Dim trabi
        Dim El_Evento As CClassPDFPageINI
        Dim eliban
        Dim cantidadprima As String
        Dim dtvp As Decimal
        Dim tfvp As Decimal
        Dim tcvp As Decimal
        Dim eltoto As Decimal
        Dim cp1 As Integer = 0
        Dim objeto As Object()
        Dim dotin 'Dotación Integral
        Dim codban
        Dim impdif
        Dim a5
        Dim codtib 'codigo de tipo de baja
        Dim tratar
        Dim nombrecorrecto
        Dim interinidadotro

        Dim elconveniopt As String


        ' Counts the selected rows, because exactly one worker must be chosen; zero and more than
        ' one each stop the save before anything is written.
        For Each row As DataGridViewRow In DataGridViewRPNPTM.SelectedRows
            If row.Selected Then

                cp1 = cp1 + 1
            End If
        Next

        If cp1 = 0 Then
            MsgBox("No se ha seleccionado ningun", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If cp1 > 1 Then
            MsgBox("Se han seleccionado varios trabajadores, solo uno por favor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim veltti
        ' The worker ID and display name come from the grid's current row, using the column names
        ' that the search query returns.
        veltti = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
        Dim nombretrabajador
        nombretrabajador = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("elnombre").Value))

        ' A blank or all-space cause stops the save, since the cause is printed in the PDF and
        ' stored with the period.
        If Trim(TextBox1in.Text) = "" Then
            MsgBox("No has puesto la causa de la inactividad", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        Dim elmotivo
        elmotivo = Trim(TextBox1in.Text)
        Dim laconvier As Date = j
        Dim dia
        Dim mes
        Dim anno
        Dim dia1b
        Dim mes1b
        Dim anno1b
        Dim venidaText
        Dim salidaText
        Dim nombrefinaldoc

        ' Mid works on the picker value converted to text, so these pieces are day, month and year
        ' only when that text starts as dd/MM/yyyy with two-digit day and month.
        dia = Mid(DateTimePicker1in.Value, 1, 2)
        mes = Mid(DateTimePicker1in.Value, 4, 2)
        anno = Mid(DateTimePicker1in.Value, 7, 4)
        dia1b = Mid(DateTimePicker2in.Value, 1, 2)
        mes1b = Mid(DateTimePicker2in.Value, 4, 2)
        anno1b = Mid(DateTimePicker2in.Value, 7, 4)
        venidaText = Mid(DateTimePicker1in.Value, 1, 10)
        salidaText = Mid(DateTimePicker2in.Value, 1, 10)
        nombrecorrecto = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("trnombre").Value))

        ' The document name joins the worker ID, "2", the employee ID, "INA" and the eight digits
        ' of each date. For example, worker 123 and employee 7 give "12327INA" followed by those
        ' sixteen digits. The same worker, employee and dates always give the same name.
        PorraDoc = Trim(veltti) & "2" & Trim(IDEmpleado) & "INA" & Trim(dia) & Trim(mes) & Trim(anno) & Trim(dia1b) & Trim(mes1b) & Trim(anno1b)

        ' Convert.ToInt32 throws on non-numeric text, which ends the save before any file or row
        ' exists.
        add = Convert.ToInt32(valorEmpresa)
        dc = Convert.ToInt32(valorCentro)

        ccc = My.Application.Info.DirectoryPath.ToString
        ' The PDF goes to a UNC path on the host rutacapIP. The UPDATE below makes the database
        ' server read this same path, so both this PC and the server must be able to reach it.
        cif = "\\" & rutacapIP & "\datos\fotos\" & PorraDoc & ".pdf"

        cpd = New BaseColor(218, 141, 27)
        cvs = New BaseColor(0, 74, 75)
        dni = New BaseColor(139, 18, 2)

        doc = New Document(PageSize.A4)
        PDFEmpresa = "PRIVAVIA® STAFF HOTEL (TRABAJO TEMPORAL)"
        PDFCIF = "B00000000"
        ' FileMode.Create overwrites an earlier file with the same name. If the file cannot be
        ' opened, for example because another process holds it, the save stops before any database
        ' step.
        Try
            xs = PdfWriter.GetInstance(doc, New FileStream(cif, FileMode.Create, FileAccess.Write, FileShare.None))
        Catch ex As Exception
            MsgBox("No se ha podido crear el documento", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        doc.AddTitle("Inactividad")
        doc.AddAuthor("GrupoPrivavia")
        doc.AddCreationDate()
        doc.AddSubject("Inactividad")
        ' Margins in points, in iTextSharp order: left, right, top, bottom.
        doc.SetMargins(28.5, 28.5, 90, 57)

        emp = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        empne = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, dni)
        empb = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, cvs)
        eh3 = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        ' The ten relative widths below must match the ten columns, or SetWidths rejects them.
        dvp = New PdfPTable(10)
        objeto = New Object(10) {}
        El_Evento = New CClassPDFPageINI
        ' The page event is attached before Open so that it also sees the first page.
        xs.PageEvent = El_Evento

        doc.Open()
        Dim color_pdf As New BaseColor(218, 141, 27)
        dvp.WidthPercentage = 100
        Dim anchos() As Single = {20.0F, 12.0F, 80.0F, 50.0F, 16.0F, 30.0F, 15.0F, 30.0F, 15.0F, 60.0F}
        dvp.SetWidths(anchos)
        Dim rowajuste As Integer = 0

        Dim LinkAndr As New Chunk("Android")
        LinkAndr.SetAnchor("https://play.google.com/store/apps/details?id=com.example.trabajador")
        Dim LinkIos As New Chunk("Iphone")
        LinkIos.SetAnchor("https://apps.apple.com/es/app/trabajador/id0000000000")

        LinkAndr.Font.IsItalic()
        LinkIos.Font.IsItalic()
        LinkAndr.Font.Size() = 8
        LinkIos.Font.Size() = 8
        LinkIos.Font.Color = BaseColor.BLUE
        LinkAndr.Font.Color = BaseColor.BLUE



        Dim cuenta = 1
        Dim nuevoben As String = ""
        Dim nuevoiban = 0
        cat = xs.DirectContent
        ' The ColumnText draws straight onto the page's direct content inside its own rectangle,
        ' so the document margins do not limit it.
        Dim enmarca As New ColumnText(cat)

        Dim enmarcafir As New ColumnText(cat)

        ' The run of spaces pushes the title toward the middle, because the paragraph itself has
        ' no centre alignment.
        enmarca.AddElement(New Paragraph(vbLf & vbLf & vbLf & "                                               INACTIVIDAD" & vbLf & vbLf, FontFactory.GetFont("Helvetica", 16)))
        enmarca.AddElement(New Paragraph("Buenas " & nombretrabajador & vbLf & "Te envío el documento de solicitud de inactividad durante el periodo que nos has indicado." & vbLf & vbLf & "Desde " &
                                venidaText & " hasta " & salidaText & vbLf & vbLf, FontFactory.GetFont("Helvetica", 8)))
        enmarca.AddElement(New Paragraph("Causa: " & Trim(TextBox1in.Text), FontFactory.GetFont("Helvetica", 8)))

        enmarca.AddElement(New Paragraph(vbLf & "En caso de no recibir respuesta según el contrato firmado, seguiremos haciendo los llamamientos.", FontFactory.GetFont("Helvetica", 8)))

        enmarca.AddElement(New Paragraph(vbLf & vbLf & vbLf & "##sellos", FontFactory.GetFont("Helvetica", 8)))
        Dim col(1) As stColumna
        col(0).MargenIzquierdo = 25
        col(0).MargenDerecho = 570
        ' ColumnText puts the corners in order itself, so the box runs from x 25 to 570 and from y
        ' 80 up to the top of the A4 page, with a leading of 20 points.
        enmarca.SetSimpleColumn(col(0).MargenDerecho, 80.0F, col(0).MargenIzquierdo, doc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)

        Dim status As Integer = 0
        Dim cont As Integer = 0


        ' Go lays the paragraphs into the box on the single page. The returned status is stored
        ' but never looked at.
        status = enmarca.Go()


        ' Closing the document flushes and releases the file, which must happen before the server
        ' reads it through OPENROWSET.
        doc.Close()

        Dim fechaserver As String
        Dim IDDOC As String

        Dim sqlnombreDoc As String
        ' The server clock stamps the document and its detail row. If RESTAURACION is empty, no
        ' row comes back and Rows(0) throws outside the Try.
        sqlnombreDoc = "SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION "
        Dim comandonombreDoc As New SqlCommand(sqlnombreDoc, ConexionPrivavia)
        Dim dtnombreDoc As New DataTable
        Dim sdpnombreDoc As New SqlDataAdapter(comandonombreDoc)
        Try
            sdpnombreDoc.Fill(dtnombreDoc)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        fechaserver = Convert.ToString(dtnombreDoc.Rows(0)("FECHASERVER"))

        ' The document row is type '2'. Its start and end dates are the picker text, and its
        ' access date is the server time fetched above.
        Dim nuevoBeneficiario3 As New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAFIN],[DSFECHAACC])
            values(@fechaini,'2',@trabajador,@empleado,@nombredoc,@empresa,
            @fechafin,@fechaacc)", ConexionPrivavia)
        nuevoBeneficiario3.Parameters.AddWithValue("@fechaini", CStr(venidaText))
        nuevoBeneficiario3.Parameters.AddWithValue("@trabajador", CStr(veltti))
        nuevoBeneficiario3.Parameters.AddWithValue("@empleado", IDEmpleado)
        nuevoBeneficiario3.Parameters.AddWithValue("@nombredoc", CStr(PorraDoc & ".pdf"))
        nuevoBeneficiario3.Parameters.AddWithValue("@empresa", valorEmpresa)
        nuevoBeneficiario3.Parameters.AddWithValue("@fechafin", CStr(salidaText))
        nuevoBeneficiario3.Parameters.AddWithValue("@fechaacc", fechaserver)

        Dim sdp3 As New SqlDataAdapter(nuevoBeneficiario3)
        Dim dt1 As New DataTable

        ' Each following step exits on its own failure with no transaction around them. Rows and
        ' files written by earlier steps stay in place, except when the period itself cannot be
        ' stored: then this save's document, detail and log rows are removed again.
        Try
            sdp3.Fill(dt1)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message, MsgBoxStyle.Critical)

            Exit Sub
        End Try

        'RECUPERAMOS EL ID DE DOCUMENTO
        Dim comando2 As New SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS
        WHERE DSNOMBREDOC = @nombredoc ORDER BY DSID DESC", ConexionPrivavia)
        comando2.Parameters.AddWithValue("@nombredoc", CStr(PorraDoc & ".pdf"))
        Dim sdp2 As New SqlDataAdapter(comando2)
        Dim dt5 As New DataTable
        Try
            sdp2.Fill(dt5)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A repeated save reuses the name, so the newest row with that name (highest DSID) is used.
        IDDOC = Convert.ToString(dt5.Rows(0)("DSID"))

        Dim nuevaFecha
        nuevaFecha = lasfechaspc(cuentalasfechas)

        'ACTUALIZAMOS EN LA TABLA DOCUMENTOS EN CAMPO DSDOCUMENTOS EL ARCHIVO PDF
        Dim comando As New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & Replace(cif, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @iddoc", ConexionPrivavia)
        comando.Parameters.AddWithValue("@iddoc", IDDOC)
        Dim sdp1 As New SqlDataAdapter(comando)
        Dim dt2 As New DataTable
        Try
            sdp1.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'INSERTAMOS EL DETALLE DEL DOCUMENTO
        Dim nuevoDetalle As New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddoc,@trabajador,'1',@fechamov,@empleado)", ConexionPrivavia)
        nuevoDetalle.Parameters.AddWithValue("@iddoc", IDDOC)
        nuevoDetalle.Parameters.AddWithValue("@trabajador", CStr(veltti))
        nuevoDetalle.Parameters.AddWithValue("@fechamov", fechaserver)
        nuevoDetalle.Parameters.AddWithValue("@empleado", IDEmpleado)
        Dim sdpR As New SqlDataAdapter(nuevoDetalle)
        Dim dtnuevoDetalle As New DataTable
        Try
            sdpR.Fill(dtnuevoDetalle)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error al insertr detalle del documento", vbOKOnly)
            Exit Sub
        End Try
        'FIN INSERTAMOS EL DETALLE DEL DOCUMENTO

        Me.Cursor = Cursors.WaitCursor

        Dim diaa11b As String

        ' The same pieces are joined again as dd/MM/yyyy text; this is the form stored in
        ' FECHASASOCIADASTRA and later shown in the periods grid.
        diaa11b = Mid(DateTimePicker1in.Value, 1, 2)
        Dim diaa22b As String
        diaa22b = Mid(DateTimePicker2in.Value, 1, 2)
        Dim mess11b As String
        mess11b = Mid(DateTimePicker1in.Value, 4, 2)
        Dim mess22b As String
        mess22b = Mid(DateTimePicker2in.Value, 4, 2)
        Dim annoo11b As String
        annoo11b = Mid(DateTimePicker1in.Value, 7, 4)
        Dim annoo22b As String
        annoo22b = Mid(DateTimePicker2in.Value, 7, 4)
        Dim fpfgg11b As String = diaa11b & "/" & mess11b & "/" & annoo11b
        Dim fpfgg22b As String = diaa22b & "/" & mess22b & "/" & annoo22b
        ' The log insert takes MAX(IDMODIFICACION) + 1 under lock, an empty table counting as 0, so
        ' two saves at once cannot store the same ID. It is not inside Try.
        ' Unlike the document rows, the log entry is stamped with this PC's clock.
        Dim FECHAACTUAL = Date.Now
        Dim sqlmodiffecha As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@usuario,@fechamod,@modificacion FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
        sqlmodiffecha.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
        sqlmodiffecha.Parameters.AddWithValue("@fechamod", CStr(FECHAACTUAL))
        ' The log text contains the worker ID, so the clean-up below can find this exact row by
        ' user and text.
        sqlmodiffecha.Parameters.AddWithValue("@modificacion", CStr("Añadida inactividad fechas de " & veltti))


        Dim adaptadormodiffecha As New SqlDataAdapter(sqlmodiffecha)
        Dim dtdmodiffecha As New DataTable
        adaptadormodiffecha.Fill(dtdmodiffecha)

        ' The period row is written last. If it fails, the catch removes the rows this save
        ' created, but the PDF file on the share stays.
        Dim actuapasos As New SqlCommand("insert into FECHASASOCIADASTRA (FIIDTRABAJADOR,FIEMPRESA,FIDESDE,FIHASTA,FICAUSA)
        values (@trabajador,'1',@desde,@hasta,@causa)", ConexionPrivavia)
        actuapasos.Parameters.AddWithValue("@trabajador", CStr(veltti))
        actuapasos.Parameters.AddWithValue("@desde", fpfgg11b)
        actuapasos.Parameters.AddWithValue("@hasta", fpfgg22b)
        actuapasos.Parameters.AddWithValue("@causa", TextBox1in.Text)
        Dim sda10 As New SqlDataAdapter(actuapasos)
        Dim dta10 As New DataTable
        Try
            sda10.Fill(dta10)

        Catch ex As Exception
            ' Detail rows are deleted before the document they point to. For the log, the row with
            ' the highest ID for this user and text is taken, which is the one just inserted.
            Dim quitaDoc As New SqlCommand("DELETE FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @iddoc
            DELETE FROM DOCUMENTOS WHERE DSID = @iddoc
            DELETE FROM MODIFPETICIONES WHERE IDMODIFICACION = (SELECT MAX(IDMODIFICACION) FROM MODIFPETICIONES WHERE USUARIO = @usuario AND MODIFICACION = @modificacion)", ConexionPrivavia)
            quitaDoc.Parameters.AddWithValue("@iddoc", IDDOC)
            ' The log row is the one this save inserted, found by the same user and text.
            quitaDoc.Parameters.AddWithValue("@usuario", sqlmodiffecha.Parameters("@usuario").Value)
            quitaDoc.Parameters.AddWithValue("@modificacion", sqlmodiffecha.Parameters("@modificacion").Value)
            Dim sdaQuita As New SqlDataAdapter(quitaDoc)
            ' With the server gone they stay, and the message below still shows.
            Try
                sdaQuita.Fill(New DataTable)
            Catch ex2 As Exception
            End Try
            MsgBox("No se ha podido añadir la fecha de inactivadad o esta ya metida", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' This is reached only after every step, including the period row, has succeeded.
        MsgBox("Inactividad enviada con exito", vbOKOnly)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Searches fixed-discontinuous workers of the chosen office by name and, optionally, SYDANIA.
    ''' </summary>
    Private Sub PictureBox1vp_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        ' Searches the workers of the chosen office, filtered by name and, when given, by worker
        ' ID.
        Me.Cursor = Cursors.WaitCursor
        paso4 = 0

        ' Turns the office name into its centre code. Text that matches no case leaves valorCentro
        ' at its previous value, which the query and a later save then use.
        Select Case ComboBox2NPIpt.Text
            Case Is = "Madrid"
                valorCentro = "1"
            Case Is = "Guadalajara"
                valorCentro = "19"
            Case Is = "Malaga"
                valorCentro = "2"
            Case Is = "Sevilla"
                valorCentro = "3"
            Case Is = "Barcelona"
                valorCentro = "8"
            Case Is = "Valencia"
                valorCentro = "46"
            Case Is = "Bilbao"
                valorCentro = "48"
        End Select
        ' Rows are cleared on the bound tables of both grids, so the periods list of a previously
        ' picked worker does not stay visible beside new search results.
        dtLimpia = DataGridViewRPNPTM.DataSource

        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        dtLimpia = DataGridView1vpin.DataSource

        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        Dim elqueseaSYDANIA
        ' The SYDANIA condition is added only when the box has text. @sydania is always supplied and is
        ' ignored otherwise.
        If TextBox1ptm.Text <> "" Then
            elqueseaSYDANIA = " and (trabajador.trtrabajador = @sydania)"
        Else
            elqueseaSYDANIA = ""
        End If
        ' Only workers marked 'S' as fixed-discontinuous are listed.
        verfd = " and trfijodiscontinuo = 'S'"

        ' Inner joins with contracts, clients and categories, plus a table in a database whose
        ' name is built from ModoSG2. Because one row comes back per matching contract, a worker
        ' with several qualifying contracts appears several times. The name filter wraps the text
        ' in wildcards, so an empty name box matches every name.
        Dim comando6 As New SqlCommand("SELECT  TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, trtelefmovil  
        , ctfechaini, trnombre 
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  
        and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & elqueseaSYDANIA & " " & verfd & " ORDER BY trnombrecompleto", ConexionSYDANIA)
        comando6.Parameters.AddWithValue("@centro", valorCentro)
        comando6.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        comando6.Parameters.AddWithValue("@sydania", TextBox1ptm.Text)

        Dim dt6 As New DataTable
        Dim sdp6 As New SqlDataAdapter(comando6)
        ' CommandTimeout is in seconds.
        comando6.CommandTimeout = 10000
        sdp6.Fill(dt6)
        Label1cantini.Text = dt6.Rows.Count

        DataGridViewRPNPTM.DataSource = dt6

        ' Column indexes follow the order of the SELECT list. The phone (4) and trnombre (6)
        ' columns are hidden but stay in the grid, because the save reads trnombre by name.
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

        For col As Integer = 0 To 6
            DataGridViewRPNPTM.Columns(col).HeaderCell.Style.BackColor = Color.Orange
        Next

        DataGridViewRPNPTM.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Fill opens and closes the connection itself when it starts closed, so these calls only
        ' make sure neither connection is left open.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the stored inactivity periods of the worker in the current row into the second grid.
    ''' </summary>
    Private Sub DataGridViewRPNPTM_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewRPNPTM.RowHeaderMouseClick
        Me.Cursor = Cursors.WaitCursor
        Dim veltti
        Dim contru = 0
        ' Each pass reads the current row rather than the looped row, so the ID used is always the
        ' current row's.
        For Each row As DataGridViewRow In DataGridViewRPNPTM.SelectedRows

            If row.Selected Then
                contru = contru + 1
                veltti = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
            End If
        Next

        ' Joins the worker table in a database whose name is built from ModoSG with the period
        ' rows, keeping only company '1', the same company the save writes.
        Dim comandobusinactividad As New SqlCommand("SELECT  FIDESDE ,FIHASTA ,FICAUSA
        FROM no3" & ModoSG & ".dbo.TRABAJADOR inner join FECHASASOCIADASTRA on trtrabajador = FIIDTRABAJADOR and fiempresa = trempresa
        
		WHERE  trTRABAJADOR  = @sydania  AND fiEMPRESA = '1'   ORDER BY FIDESDE", ConexionPrivavia)
        comandobusinactividad.Parameters.AddWithValue("@sydania", CStr(veltti))


        Dim dtbusinacti As New DataTable
        Dim sdpbusinacti As New SqlDataAdapter(comandobusinactividad)

        comandobusinactividad.CommandTimeout = 10000
        sdpbusinacti.Fill(dtbusinacti)
        ' The period count is shown next to the grid.
        Label1cantini2.Text = dtbusinacti.Rows.Count

        DataGridView1vpin.DataSource = dtbusinacti

        DataGridView1vpin.Columns(0).HeaderText = "Desde"
        DataGridView1vpin.Columns(0).Width = 80

        DataGridView1vpin.Columns(1).HeaderText = "Hasta"
        DataGridView1vpin.Columns(1).Width = 80

        DataGridView1vpin.Columns(2).HeaderText = "Causa"
        DataGridView1vpin.Columns(2).Width = 340

        For col As Integer = 0 To 2
            DataGridView1vpin.Columns(col).HeaderCell.Style.BackColor = Color.Orange
        Next


        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the end date from falling before the start date when the start picker changes.
    ''' </summary>
    Private Sub DateTimePicker1in_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1in.ValueChanged
        Dim dia11
        Dim dia22
        Dim mes11
        Dim mes22
        Dim anno11
        Dim anno22

        dia11 = Mid(DateTimePicker1in.Value, 1, 2)
        dia22 = Mid(DateTimePicker2in.Value, 1, 2)
        mes11 = Mid(DateTimePicker1in.Value, 4, 2)
        mes22 = Mid(DateTimePicker2in.Value, 4, 2)
        anno11 = Mid(DateTimePicker1in.Value, 7, 4)
        anno22 = Mid(DateTimePicker2in.Value, 7, 4)

        ' Year, month and day are each of fixed width, so text order equals date order. For
        ' example, month 04 day 01 against month 03 day 28 in the same year compares "…0401" above
        ' "…0328".
        FechaSalida2 = (anno11) & (mes11) & (dia11)
        fechasalida3 = (anno22) & (mes22) & (dia22)


        If FechaSalida2 > fechasalida3 Then
            FechaSalida2 = dia11 & "/" & mes11 & "/" & anno11
            ' Moving the end picker raises its own handler. That handler then finds both dates
            ' equal and changes nothing, so the two handlers do not call each other without end.
            ' The dd/MM/yyyy text is turned back into a Date using the current culture.
            DateTimePicker2in.Value = FechaSalida2

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start handler: an end date earlier than the start pulls the start date back to
    ''' match it.
    ''' </summary>
    Private Sub DateTimePicker2in_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2in.ValueChanged

        Dim dia11
        Dim dia22
        Dim mes11
        Dim mes22
        Dim anno11
        Dim anno22

        dia11 = Mid(DateTimePicker1in.Value, 1, 2)
        dia22 = Mid(DateTimePicker2in.Value, 1, 2)
        mes11 = Mid(DateTimePicker1in.Value, 4, 2)
        mes22 = Mid(DateTimePicker2in.Value, 4, 2)
        anno11 = Mid(DateTimePicker1in.Value, 7, 4)
        anno22 = Mid(DateTimePicker2in.Value, 7, 4)
        FechaSalida2 = (anno11) & (mes11) & (dia11)
        fechasalida3 = (anno22) & (mes22) & (dia22)

        ' An equal pair is accepted, so a period of a single day is allowed.
        If fechasalida3 < FechaSalida2 Then

            fechasalida3 = dia22 & "/" & mes22 & "/" & anno22
            DateTimePicker1in.Value = fechasalida3
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Nothing is prepared on load; both grids fill only from the search button and a row-header
    ''' click.
    ''' </summary>
    Private Sub Inactividad_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
