' Lists contracts in a chosen start-date range in a grid and turns the selected rows into one PDF
' service order each. Button4_Click builds and runs the contract query and formats the grid.
' PictureBox2_Click reads the selected rows, writes each PDF to a share folder and records the
' contract in OSENVIADAS. It then reruns the same query, so the view reflects the new sent state.
' The two date pickers keep start no later than end, and CClassPDFPage draws the fixed header and
' logo on every PDF page.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

Public Class MandarOS
    ''' <summary>
    ''' Built from connection strings defined outside this class. Each Fill and the insert open and
    ''' close this connection around their own command.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Set to the worker code of each row as PictureBox2_Click processes it, so after a run it
    ''' holds the code of the last row that reached that point.
    ''' </summary>
    Public ELTRA1
    Dim OSUSUARIOTXT = "", OSUSUARIOTXT2 = ""

    ''' <summary>
    ''' Reloads the grid with contracts for client 200 and company 1 whose start date lies in the
    ''' picker range. The category combo and the sent checkbox narrow the list further.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim categoria

        Select Case ComboBoxOSCat.Text
            Case "Ver todos"
                categoria = ""
            Case "Camarera de Pisos"
                categoria = " and ctcatepuesto = '14'"
            Case "Auxiliar de cocina"
                categoria = " and ctcatepuesto = '97'"
            Case "Mozo"
                categoria = " and ctcatepuesto = '16'"
            Case "Ayudante de Camarero"
                categoria = " and ctcatepuesto = '12'"
            Case "Azafato/a - 1 Idioma"
                categoria = " and ctcatepuesto = '30'"
        End Select

        ' Mid converts the Date to text in the current culture and keeps ten characters. For a
        ' dd/MM/yyyy culture, that is exactly the day, month and year with no time part.
        OSUSUARIOTXT = Mid(DateTimePicker1OS.Value, 1, 10)
        OSUSUARIOTXT2 = Mid(DateTimePicker2OS.Value, 1, 10)

        Dim OSEnviadas
        ' Checked shows contracts already in OSENVIADAS for the same company and centre; unchecked
        ' shows only those not yet sent. The send handler relies on this to drop sent rows from
        ' the default view.
        If CheckBoxOSEnviadas.Checked = True Then
            OSEnviadas = " AND ctcontrato  IN (SELECT OSCONTRATO FROM PRIVAVIA.dbo.OSENVIADAS WHERE CT.ctempresa = OSEMPRESA AND CT.ctcentro = OSCENTRO)"
        Else
            OSEnviadas = " AND ctcontrato NOT IN (SELECT OSCONTRATO FROM PRIVAVIA.dbo.OSENVIADAS WHERE CT.ctempresa = OSEMPRESA AND CT.ctcentro = OSCENTRO)"
        End If

        ' The two scalar subqueries, aliased transporte and base, must each return at most one
        ' ucontra row per contract, or SQL Server fails the whole query. The base subquery only
        ' accepts rows whose uoffinal is empty or falls between the contract start and its planned
        ' end, or its real end when no planned end is set. Under SQL's NULL rules, a row whose
        ' TIPOCONTRATO is NULL fails the <> test and is left out.
        Dim selectsql As New SqlCommand("SELECT DISTINCT  [ctempresa],[ctcentro],[ctcontrato],[cttrabajador],trnombrecompleto,[ctcliente],[ctcencli],[ctfechaini],[ctfechafinprev],[ctfechafinreal]
        ,[ctcatepuesto],canombre,CAST(ctfuncion AS varchar(550)) AS ctfuncion,CAST(ctobra AS varchar(550)) AS ctobra,rtrim(SALON) as Salon ,rtrim(grupo) as grupo , iddpto
        , (select uovalor from [no3001].[dbo].[ucontra] where uocontrato = ct.ctcontrato and uocentro =  ct.ctcentro and ctempresa = uoempresa and uounitario = 44) as transporte 
        , (select uovalor from [no3001].[dbo].[ucontra] where uocontrato =  ct.ctcontrato and uocentro =  ct.ctcentro and ctempresa = uoempresa and uounitario = 1
        and (uoffinal is null or uoffinal between ctfechaini and ISNULL(ctfechafinprev,ctfechafinreal))) as base
        FROM [no3001].[dbo].[contra] CT INNER JOIN trabajador ON trempresa = ctempresa AND trtrabajador = cttrabajador
        LEFT join catego on ctcatepuesto = cacodigo
        LEFT join PRIVAVIA.dbo.RESTAURACION on CONTRATO = ctcontrato and fechainicio = ctfechaini
        where ctcliente = 200 and ctempresa = 1 and (ctfechaini >= @desde AND ctfechaini <= @hasta)
        " & categoria & " 
        and (TIPOCONTRATO <> 'DIARIO DE CONTRATO') AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        " & OSEnviadas & " ORDER BY ctcontrato", ConexionSYDANIA)
        ' The bounds are passed as text, not as dates, so SQL Server converts them to compare with
        ' ctfechaini.
        selectsql.Parameters.AddWithValue("@desde", OSUSUARIOTXT)
        selectsql.Parameters.AddWithValue("@hasta", OSUSUARIOTXT2)
        Dim adapter As New SqlDataAdapter(selectsql)
        Dim table As New DataTable()
        ' Fill opens and closes ConexionSYDANIA itself when it is closed.
        adapter.Fill(table)
        DataGridViewOS.DataSource = table
        ' Column indexes follow the SELECT order. Index 0 is ctempresa, 1 is ctcentro, 16 is
        ' iddpto, 17 is transporte and 18 is base. The three id columns are hidden but still read
        ' by name when sending.
        DataGridViewOS.Columns(0).Visible = False
        DataGridViewOS.Columns(1).Visible = False
        DataGridViewOS.Columns(2).HeaderText = "Contrato"
        DataGridViewOS.Columns(2).Width = 80
        DataGridViewOS.Columns(3).HeaderText = "SYDANIA"
        DataGridViewOS.Columns(3).Width = 45
        DataGridViewOS.Columns(4).HeaderText = "Trabajador"
        DataGridViewOS.Columns(4).Width = 150
        DataGridViewOS.Columns(5).HeaderText = "Cli"
        DataGridViewOS.Columns(5).Width = 45
        DataGridViewOS.Columns(6).HeaderText = "Sub"
        DataGridViewOS.Columns(6).Width = 45
        DataGridViewOS.Columns(7).HeaderText = "Inicio"
        DataGridViewOS.Columns(7).Width = 80
        DataGridViewOS.Columns(8).HeaderText = "Prevista"
        DataGridViewOS.Columns(8).Width = 80
        DataGridViewOS.Columns(9).HeaderText = "Real"
        DataGridViewOS.Columns(9).Width = 80
        DataGridViewOS.Columns(10).HeaderText = "Cat"
        DataGridViewOS.Columns(10).Width = 45
        DataGridViewOS.Columns(11).HeaderText = "Categoria"
        DataGridViewOS.Columns(11).Width = 100
        DataGridViewOS.Columns(12).HeaderText = "Funcion"
        DataGridViewOS.Columns(12).Width = 200
        DataGridViewOS.Columns(13).HeaderText = "Obra"
        DataGridViewOS.Columns(13).Width = 200
        DataGridViewOS.Columns(14).HeaderText = "Salon"
        DataGridViewOS.Columns(14).Width = 200
        DataGridViewOS.Columns(15).HeaderText = "Grupo"
        DataGridViewOS.Columns(15).Width = 200
        DataGridViewOS.Columns(16).Visible = False
        DataGridViewOS.Columns(17).HeaderText = "Plus transporte"
        DataGridViewOS.Columns(17).Width = 100
        DataGridViewOS.Columns(18).HeaderText = "Salario bruto"
        DataGridViewOS.Columns(18).Width = 100

        ' The query returns 19 columns, indexes 0 to 18, so this loop colours every header.
        For i As Integer = 0 To 18
            DataGridViewOS.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next i

        ' Here any non-null ctobra is replaced by the salon value. The edit goes into the bound
        ' DataTable, not the database.
        For Each fila As DataGridViewRow In DataGridViewOS.Rows
            If fila.Cells("ctobra").Value IsNot DBNull.Value Then
                If fila.Cells("salon").Value IsNot DBNull.Value Then

                    fila.Cells("ctobra").Value = fila.Cells("salon").Value
                End If
            End If
        Next


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Compares the two picker dates as yyyyMMdd strings, so text order matches date order. For
    ''' example, day 05 of month 04 against day 20 of month 03 in the same year gives a key ending
    ''' 0405 against one ending 0320. The start is therefore seen as later even though 05 is less
    ''' than 20.
    ''' </summary>
    Private Sub DateTimePicker1VPPIS_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1OS.ValueChanged

        Dim vppcdd As String = Mid(DateTimePicker1OS.Value, 1, 2)
        Dim vppchd As String = Mid(DateTimePicker2OS.Value, 1, 2)

        Dim vppcdm As String = Mid(DateTimePicker1OS.Value, 4, 2)
        Dim vppchm As String = Mid(DateTimePicker2OS.Value, 4, 2)

        Dim vppcdy As String = Mid(DateTimePicker1OS.Value, 7, 4)
        Dim vppchy As String = Mid(DateTimePicker2OS.Value, 7, 4)

        Dim dateinicio As String = vppcdy + vppcdm + vppcdd
        Dim datefin As String = vppchy + vppchm + vppchd


        ' A start after the end pulls the end forward to the start. Setting the value raises the
        ' other picker's handler, which then finds equal keys and changes nothing, so the two
        ' handlers do not loop.
        If dateinicio > datefin Then
            dateinicio = vppcdd + "/" + vppcdm + "/" + vppcdy
            DateTimePicker2OS.Value = dateinicio
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start handler: an end before the start pulls the start back to the end, using
    ''' the same yyyyMMdd keys and the same dd/MM/yyyy slicing.
    ''' </summary>
    Private Sub DateTimePicker2VPPIS_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2OS.ValueChanged

        Dim vppcdd As String = Mid(DateTimePicker1OS.Value, 1, 2)
        Dim vppchd As String = Mid(DateTimePicker2OS.Value, 1, 2)

        Dim vppcdm As String = Mid(DateTimePicker1OS.Value, 4, 2)
        Dim vppchm As String = Mid(DateTimePicker2OS.Value, 4, 2)

        Dim vppcdy As String = Mid(DateTimePicker1OS.Value, 7, 4)
        Dim vppchy As String = Mid(DateTimePicker2OS.Value, 7, 4)

        Dim dateinicio As String = vppcdy + vppcdm + vppcdd
        Dim datefin As String = vppchy + vppchm + vppchd

        If datefin < dateinicio Then
            datefin = vppchd + "/" + vppchm + "/" + vppchy
            DateTimePicker1OS.Value = datefin
        End If

    End Sub

    ''' <summary>
    ''' Sends the selected grid rows: counts them, asks for confirmation, then builds one PDF per
    ''' row and records the contract. Afterwards it reloads the grid with the current filters,
    ''' whether the user confirmed or not.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click


        Dim conto As Integer = 0
        ' Counts selected rows so the confirmation can show the number and the progress bar can
        ' use it as its maximum.
        For r = 0 To DataGridViewOS.Rows.Count - 1
            If DataGridViewOS.Rows(r).Selected = True Then
                conto = conto + 1
            End If
        Next


        ' With nothing selected, the handler stops here: no dialog, no wait cursor and no reload.
        If conto = 0 Then
            MsgBox("Nada que enviar")
            Exit Sub
        Else
            ProgressBar1.Maximum = conto
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0
        End If

        Dim respuesta As MsgBoxResult

        respuesta = MsgBox("Se van a enviar " & conto & " OS", MsgBoxStyle.YesNo, "¿Esta seguro?")

        ' Set before the Yes check, so the wait cursor also shows during the reload after a No.
        ' The reload puts the cursor back to default.
        Me.Cursor = Cursors.WaitCursor


        If respuesta = MsgBoxResult.Yes Then
            conto = 0
            Dim fecha, nombre, cpos, funcion, contrato, trabajador, obra, grupo, salon, iddpto, codcpt, base, transporte

            ' Each selected row is handled on its own: read cells, write the PDF, then insert into
            ' OSENVIADAS. Rows processed before a failing one keep their file and their sent
            ' record.
            For g = 0 To DataGridViewOS.Rows.Count - 1
                If DataGridViewOS.Rows(g).Selected = True Then
                    ' Cells are read by column name, so hiding or reordering grid columns does not
                    ' affect which value is read.
                    contrato = Trim(DataGridViewOS.Rows(g).Cells("ctcontrato").Value)
                    trabajador = Trim(DataGridViewOS.Rows(g).Cells("cttrabajador").Value)
                    nombre = Trim(DataGridViewOS.Rows(g).Cells("trnombrecompleto").Value)
                    cpos = Trim(DataGridViewOS.Rows(g).Cells("canombre").Value)
                    funcion = Trim(DataGridViewOS.Rows(g).Cells("ctfuncion").Value)
                    fecha = Trim(DataGridViewOS.Rows(g).Cells("ctfechaini").Value)
                    obra = Trim(DataGridViewOS.Rows(g).Cells("ctobra").Value)
                    ELTRA1 = Trim(DataGridViewOS.Rows(g).Cells("cttrabajador").Value)
                    grupo = Trim(DataGridViewOS.Rows(g).Cells("grupo").Value)
                    salon = Trim(DataGridViewOS.Rows(g).Cells("salon").Value)
                    iddpto = Trim(DataGridViewOS.Rows(g).Cells("iddpto").Value)
                    codcpt = Trim(DataGridViewOS.Rows(g).Cells("ctcatepuesto").Value)
                    ' If a contract has no ucontra row for the base or the transport value, the
                    ' cell is DBNull. That row is passed over with no PDF and no insert, and the
                    ' run goes on with the next selected row.
                    If IsDBNull(DataGridViewOS.Rows(g).Cells("base").Value) OrElse IsDBNull(DataGridViewOS.Rows(g).Cells("transporte").Value) Then Continue For
                    ' Base and transporte are converted to Decimal and then formatted with N2,
                    ' which uses two decimals and the current culture's separators. For example,
                    ' 1234.5 becomes "1.234,50 €" under a Spanish culture.
                    base = Trim(DataGridViewOS.Rows(g).Cells("base").Value)
                    base = CDec(base)
                    transporte = Trim(DataGridViewOS.Rows(g).Cells("transporte").Value)
                    transporte = CDec(transporte)

                    base = String.Format("{0:N2}", base) + " €"
                    transporte = String.Format("{0:N2}", transporte) + " €"

                    ' fecha is the start date as text, and the slices assume day in positions 1–2,
                    ' month in 4–5 and year in 7–10. These pieces name the file.
                    Dim diaOrden As String = Mid(fecha, 1, 2)
                    Dim mesOrden As String = Mid(fecha, 4, 2)
                    Dim anoOrden As String = Mid(fecha, 7, 4)


                    Dim emp As String = My.Application.Info.DirectoryPath.ToString
                    ' The file name is OS_day_month_year_contract_200_category.pdf under the share
                    ' path built from rutacapIP. For example, contract 12345 in category Mozo
                    ' gives OS_dd_mm_yyyy_12345_200_Mozo.pdf.
                    Dim NOMBREF As String = "\\" & rutacapIP & "\datos\shercocap\Plantillas_SYDANIA\ETT\Madrid\200\Os\" & "OS_" & diaOrden & "_" & mesOrden & "_" & anoOrden & "_" & contrato & "_" & "200" & "_" & cpos & ".pdf"


                    ' FileMode.Create truncates any file with the same name, so sending a contract
                    ' again replaces its PDF. FileShare.None blocks other readers while the file
                    ' is being written.
                    Dim color_Texto As BaseColor = New BaseColor(218, 141, 27),
                    BTNcolore As BaseColor = New BaseColor(0, 74, 75),
                    color_Cabecero As BaseColor = New BaseColor(139, 18, 2),
                    doc As iTextSharp.text.Document = New iTextSharp.text.Document(PageSize.A4),
                    structColumna(1) As stColumna, indice As Int32 = 0, nColumnas As Int32 = 0,
                    fichero As New FileStream(NOMBREF, FileMode.Create, FileAccess.Write, FileShare.None),
                    dni As iTextSharp.text.pdf.PdfWriter = PdfWriter.GetInstance(doc, fichero)

                    doc.AddTitle("Orden de servicio")
                    doc.AddAuthor("GrupoPrivavia")
                    doc.AddCreationDate()
                    ' Metadata and margins are set before doc.Open, so they apply from the first
                    ' page. The 90-point top margin starts the flowing content at 842 − 90 = 752
                    ' on A4, just below the lowest header line the page event draws at 760.
                    doc.AddSubject("")
                    'Margenes
                    doc.SetMargins(28.5, 30, 90, 35)
                    'Definimos las diferentes fuentes y estilos che izse
                    Dim Fuente, FuentesRESPONSA, FuentesNOMBRE, FuentesFECHA, FuentesLETRA As iTextSharp.text.Font
                    Fuente = FontFactory.GetFont("Helvetica", 8.0, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
                    FuentesRESPONSA = FontFactory.GetFont("Helvetica", 8.0, iTextSharp.text.Font.NORMAL, color_Cabecero)
                    FuentesNOMBRE = FontFactory.GetFont("Helvetica", 8.0, iTextSharp.text.Font.NORMAL, BTNcolore)
                    FuentesFECHA = FontFactory.GetFont("Helvetica", 7.0, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
                    FuentesLETRA = FontFactory.GetFont("Helvetica", 12.0, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)

                    Dim texto As String = "", alineadoTex As Int32 = PdfPCell.ALIGN_LEFT

                    ' The page event is attached before Open because Open starts the first page.
                    ' Attached later, the first page would miss the header and logo.
                    Dim eventDoc As New CClassPDFPage
                    dni.PageEvent = eventDoc

                    doc.Open()


                    ' One-column table at full width that holds the worker's name cell.
                    Dim creatabla As New PdfPTable(1)
                    Dim titulos(1) As Object
                    Dim amplitudTitulos As Single()


                    creatabla.WidthPercentage = 100
                    amplitudTitulos = New Single() {100}
                    creatabla.SetWidths(amplitudTitulos)

                    ' Each two-column table holds one label and text pair. The relative widths 20
                    ' and 80 split the row 20% label and 80% text.
                    Dim PRINCIPIO As New PdfPTable(2)
                    Dim uno(2) As Object
                    PRINCIPIO.WidthPercentage = 100
                    Dim ANCHOS As Single() = {20, 80}

                    PRINCIPIO.SetWidths(ANCHOS)
                    PRINCIPIO.HorizontalAlignment = PdfPCell.ALIGN_LEFT

                    Dim DOS As New PdfPTable(2)
                    Dim SEGUNDO(2) As Object
                    DOS.WidthPercentage = 100
                    Dim ANCHOSd As Single() = {20, 80}

                    DOS.SetWidths(ANCHOSd)
                    DOS.HorizontalAlignment = PdfPCell.ALIGN_LEFT

                    Dim TRES As New PdfPTable(2)
                    Dim TERCERO(2) As Object
                    TRES.WidthPercentage = 100
                    Dim ANCHOSt As Single() = {20, 80}

                    TRES.SetWidths(ANCHOSt)
                    TRES.HorizontalAlignment = PdfPCell.ALIGN_LEFT

                    Dim CUATRO As New PdfPTable(2)
                    Dim CUARTO(2) As Object
                    CUATRO.WidthPercentage = 100
                    Dim ANCHOSc As Single() = {20, 80}

                    CUATRO.SetWidths(ANCHOSc)
                    CUATRO.HorizontalAlignment = PdfPCell.ALIGN_LEFT

                    Dim CINCO As New PdfPTable(2)
                    Dim QUINTO(2) As Object
                    CINCO.WidthPercentage = 100
                    Dim ANCHOSq As Single() = {20, 80}

                    CINCO.SetWidths(ANCHOSq)
                    CINCO.HorizontalAlignment = PdfPCell.ALIGN_LEFT


                    Dim SEIS As New PdfPTable(2)
                    Dim SEXTO(2) As Object
                    SEIS.WidthPercentage = 100
                    Dim ANCHOSs As Single() = {20, 80}

                    SEIS.SetWidths(ANCHOSs)
                    SEIS.HorizontalAlignment = PdfPCell.ALIGN_LEFT


                    ' DefaultCell settings only apply to cells added as text or phrases. The
                    ' PdfPCell objects added below therefore each set Border = 0 themselves.
                    Dim crearlineas As New PdfPTable(1)
                    Dim lineas(1) As Object
                    Dim amplitudlineas As Single()


                    crearlineas.WidthPercentage = 100
                    amplitudlineas = New Single() {100}
                    crearlineas.SetWidths(amplitudlineas)
                    crearlineas.DefaultCell.Border = 0

                    Dim cb As iTextSharp.text.pdf.PdfContentByte
                    Dim ct As iTextSharp.text.pdf.ColumnText

                    ' Inside this block, .Add sends elements to the document's normal flow. ct
                    ' collects a separate set of elements that are drawn only when ct.Go runs
                    ' after the block.
                    With doc


                        cb = dni.DirectContent
                        ct = New iTextSharp.text.pdf.ColumnText(cb)
                        ' These become the left and right x bounds of the ColumnText passed to
                        ' SetSimpleColumn.
                        structColumna(0).MargenIzquierdo = 29
                        structColumna(0).MargenDerecho = 560

                        Dim newline As Paragraph = New Paragraph
                        newline.Add(iTextSharp.text.Chunk.NEWLINE)

                        ' The five blank lines push the first ColumnText line down from the top of
                        ' the column, which starts at the page's top edge.
                        ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                        ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                        ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                        ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                        ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                        ' The worker code is printed in 6-point type, aligned right, above the
                        ' title.
                        Dim parrafoTrabajador As Paragraph = New Paragraph(trabajador, FontFactory.GetFont("Helvetica", 6))
                        parrafoTrabajador.Alignment = Element.ALIGN_RIGHT
                        ct.AddElement(parrafoTrabajador)


                        Dim cabecera As Paragraph = New Paragraph("ORDEN DE SERVICIO", FontFactory.GetFont("Helvetica", 14))
                        cabecera.Alignment = Element.ALIGN_CENTER
                        ct.AddElement(cabecera)

                        Dim cabecera2 As Paragraph = New Paragraph("Nº " & contrato, FontFactory.GetFont("Helvetica", 8))
                        cabecera2.Alignment = Element.ALIGN_CENTER
                        ct.AddElement(cabecera2)


                        Dim cabecera3 As Paragraph = New Paragraph(" " & "TRABAJADOR/A", FontFactory.GetFont("Helvetica", 10))
                        ct.AddElement(cabecera3)

                        ' The document flow and the ColumnText are placed on the same page
                        ' independently. These blank lines in the flow leave room for the headings
                        ' that ct draws over the top of the page.
                        .Add(newline)

                        .Add(newline)

                        .Add(newline)


                        texto = "Don/ña " & nombre

                        Dim CeldaMatricula As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : CeldaMatricula.HorizontalAlignment = alineadoTex


                        ' The name cell sits in the document flow, not in ct. It appears once
                        ' creatabla is added to doc below.
                        creatabla.AddCell(CeldaMatricula)

                        .Add(newline)

                        ct.AddElement(iTextSharp.text.Chunk.NEWLINE)

                        Dim cabecera4 As Paragraph = New Paragraph("CONDICIONES DEL SERVICIO", FontFactory.GetFont("Helvetica", 12))
                        cabecera4.Alignment = Element.ALIGN_CENTER
                        ct.AddElement(cabecera4)

                        .Add(creatabla)


                        ' creatabla has already been added to doc, and a new empty table replaces
                        ' it here. The same re-creation follows each two-column table below.
                        creatabla = New PdfPTable(1)
                        creatabla.WidthPercentage = 100
                        creatabla.SetWidths(amplitudTitulos)


                        .Add(newline)

                        .Add(newline)

                        texto = "Puesto"

                        Dim Ctexto1 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto1.HorizontalAlignment = alineadoTex


                        PRINCIPIO.AddCell(Ctexto1)

                        ' cpos comes from canombre, the category name, not its code.
                        texto = "El trabajador prestará sus servicios como " & cpos & ", incluido en el grupo profesional/categoría/correspondiente, de acuerdo con el sistema de clasificación profesional vigente en la empresa usuaria. "

                        Dim Ctexto2 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto2.HorizontalAlignment = alineadoTex


                        PRINCIPIO.AddCell(Ctexto2)

                        .Add(PRINCIPIO)

                        PRINCIPIO = New PdfPTable(2)
                        PRINCIPIO.WidthPercentage = 100
                        PRINCIPIO.SetWidths(ANCHOS)


                        texto = "Jornada de trabajo"

                        Dim Ctexto3 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto3.HorizontalAlignment = alineadoTex


                        DOS.AddCell(Ctexto3)

                        ' The "Jornada de trabajo" text is the row's ctfuncion value as stored.
                        texto = funcion

                        Dim Ctexto4 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto4.HorizontalAlignment = alineadoTex


                        DOS.AddCell(Ctexto4)

                        .Add(DOS)

                        DOS = New PdfPTable(2)
                        DOS.WidthPercentage = 100
                        DOS.SetWidths(ANCHOSd)

                        texto = "Inicio"

                        Dim Ctexto5 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto5.HorizontalAlignment = alineadoTex


                        TRES.AddCell(Ctexto5)

                        ' The start date appears exactly as the cell text gave it, in the same
                        ' form used for the file name.
                        texto = "El " & fecha & ", hasta que la orden de servicio, quede sin efecto."

                        Dim Ctexto6 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto6.HorizontalAlignment = alineadoTex


                        TRES.AddCell(Ctexto6)

                        .Add(TRES)

                        TRES = New PdfPTable(2)
                        TRES.WidthPercentage = 100
                        TRES.SetWidths(ANCHOSt)


                        texto = "Retribución"

                        Dim Ctexto7 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto7.HorizontalAlignment = alineadoTex


                        CUATRO.AddCell(Ctexto7)

                        ' base and transporte already carry the N2 format and the euro sign from
                        ' earlier in the loop.
                        texto = "Sera retribuido por hora trabajada, según la categoría y el convenio colectivo de la empresa usuaria y tiene un salario bruto de " & base & " y un plus de transporte por día de " & transporte & ", según lo establecido en el artículo 11 de la Ley 14/1994, de 1 de junio"

                        Dim Ctexto8 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto8.HorizontalAlignment = alineadoTex


                        CUATRO.AddCell(Ctexto8)

                        .Add(CUATRO)

                        CUATRO = New PdfPTable(2)
                        CUATRO.WidthPercentage = 100
                        CUATRO.SetWidths(ANCHOSc)

                        texto = "Causa del CPD"

                        Dim Ctexto9 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto9.HorizontalAlignment = alineadoTex


                        CINCO.AddCell(Ctexto9)

                        ' iddpto and codcpt are text, so < is a string comparison. "1" and "2"
                        ' fall below "3", but so does "10". A code of "30" also takes this
                        ' salon-and-event text. Otherwise code "16" gets the salon setup text, and
                        ' every other row gets the room-cleaning text. For example, iddpto "4"
                        ' with code "16" gives the second text.
                        If iddpto < "3" Or codcpt = "30" Then
                            texto = "Fijo discontinuo debido a oscilaciones de la actividad en el salón " & salon & " con motivo del evento " & grupo
                        Else
                            If codcpt = "16" Then
                                texto = "Fijo discontinuo debido a oscilaciones de la actividad en el servicio de montaje de salones, motivo del evento " & grupo & " en el salón " & salon
                            Else
                                texto = "Fijo discontinuo debido a oscilaciones de la actividad en el servicio de limpieza de habitaciones con motivo del evento " & grupo
                            End If
                        End If

                        Dim Ctexto10 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto10.HorizontalAlignment = alineadoTex


                        CINCO.AddCell(Ctexto10)

                        .Add(CINCO)


                        CINCO = New PdfPTable(2)
                        CINCO.WidthPercentage = 100
                        CINCO.SetWidths(ANCHOSq)

                        texto = "Empresa Usuaria"

                        Dim Ctexto11 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto11.HorizontalAlignment = alineadoTex


                        SEIS.AddCell(Ctexto11)

                        ' The user-company line is fixed text, the same for every row, not read
                        ' from the contract.
                        texto = "COMUNIDAD EJEMPLO RESIDENCIAL, con número de identificación fiscal E00000000 y número de Seguridad Social 00-00000000-00."

                        Dim Ctexto12 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_LEFT : Ctexto12.HorizontalAlignment = alineadoTex


                        SEIS.AddCell(Ctexto12)

                        .Add(SEIS)

                        SEIS = New PdfPTable(2)
                        SEIS.WidthPercentage = 100
                        SEIS.SetWidths(ANCHOSs)


                        ' The single-space cells act as blank rows, spacing out the paragraphs
                        ' inside the borderless crearlineas table.
                        texto = " "

                        Dim Ctexto13 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto13.HorizontalAlignment = alineadoTex : Ctexto13.Border = 0


                        crearlineas.AddCell(Ctexto13)


                        texto = "OBSERVACIONES"

                        ' Only this heading uses the 12-point FuentesLETRA font; the other cells
                        ' use the 8-point Fuente.
                        Dim Ctexto14 As New PdfPCell(New Phrase(texto, FuentesLETRA))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto14.HorizontalAlignment = alineadoTex : Ctexto14.Border = 0


                        crearlineas.AddCell(Ctexto14)

                        texto = " "

                        Dim Ctexto15 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto15.HorizontalAlignment = alineadoTex : Ctexto15.Border = 0


                        crearlineas.AddCell(Ctexto15)

                        ' Long paragraphs are justified, while blank spacers and headings are
                        ' centred.
                        texto = "El trabajador debe a comunicar a EMPLEOS EJEMPLO S.A., con antelación, cualquier variación o incidencia que afecte a las condiciones pactadas en esta ORDEN DE SERVICIO."

                        Dim Ctexto17 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_JUSTIFIED : Ctexto17.HorizontalAlignment = alineadoTex : Ctexto17.Border = 0


                        crearlineas.AddCell(Ctexto17)

                        texto = " "

                        Dim Ctexto18 As New PdfPCell(New Phrase(texto, FuentesLETRA))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto18.HorizontalAlignment = alineadoTex : Ctexto18.Border = 0


                        crearlineas.AddCell(Ctexto18)

                        texto = "El objeto de esta ORDEN DE SERVICIO es la realización por parte del trabajador de las funciones que designe la empresa usuaria, en virtud de lo dispuesto por el artículo 15 de la Ley 14/1994, de 1 de junio, por la que se regulan las empresas de Trabajo Temporal. Dichas funciones serán realizadas bajo la organización y dirección de la persona que designe la empresa usuaria."

                        Dim Ctexto19 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_JUSTIFIED : Ctexto19.HorizontalAlignment = alineadoTex : Ctexto19.Border = 0


                        crearlineas.AddCell(Ctexto19)

                        texto = " "

                        Dim Ctexto20 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto20.HorizontalAlignment = alineadoTex : Ctexto20.Border = 0


                        crearlineas.AddCell(Ctexto20)

                        texto = "La relación de dependencia se da entre el trabajador y la empresa EMPLEOS EJEMPLO S.A. que será responsable de las obligaciones salariales y de Seguridad Social.  Asimismo, EMPLEOS EJEMPLO S.A. ejerce la función disciplinaria respecto a la conducta laboral del trabajador."

                        Dim Ctexto21 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_JUSTIFIED : Ctexto21.HorizontalAlignment = alineadoTex : Ctexto21.Border = 0


                        crearlineas.AddCell(Ctexto21)

                        texto = " "

                        Dim Ctexto22 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto22.HorizontalAlignment = alineadoTex : Ctexto22.Border = 0


                        crearlineas.AddCell(Ctexto22)

                        texto = "El trabajador está obligado a firmar la documentación y la jornada de trabajo digitalmente a la entrada y salida de cada llamamiento, la empresa EMPLEOS EJEMPLO S.A. pondrá a disposición una ""aplicación"", previamente conformada por la empresa usuaria y/o el trabajador, donde se especifican el número de horas efectivamente trabajadas, sin la cual no podrá confeccionarse la correspondiente nómina."

                        Dim Ctexto23 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_JUSTIFIED : Ctexto23.HorizontalAlignment = alineadoTex : Ctexto23.Border = 0


                        crearlineas.AddCell(Ctexto23)

                        texto = " "

                        Dim Ctexto24 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto24.HorizontalAlignment = alineadoTex : Ctexto24.Border = 0


                        crearlineas.AddCell(Ctexto24)

                        texto = "Le informamos de la incorporación a la empresa usuaria arriba citada, en la fecha y hora que se indica, entendiéndose que, si no se incorpora a la misma, su contrato se resolverá por baja voluntaria."

                        Dim Ctexto25 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_JUSTIFIED : Ctexto25.HorizontalAlignment = alineadoTex : Ctexto25.Border = 0


                        crearlineas.AddCell(Ctexto25)

                        texto = " "

                        Dim Ctexto26 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_CENTER : Ctexto26.HorizontalAlignment = alineadoTex : Ctexto26.Border = 0


                        crearlineas.AddCell(Ctexto26)

                        ' The closing date line repeats the contract start date, aligned right.
                        texto = "Siendo la fecha a " & fecha

                        Dim Ctexto27 As New PdfPCell(New Phrase(texto, Fuente))
                        alineadoTex = PdfPCell.ALIGN_RIGHT : Ctexto27.HorizontalAlignment = alineadoTex : Ctexto27.Border = 0


                        crearlineas.AddCell(Ctexto27)

                        ' crearlineas goes into the document only after all its cells are in it,
                        ' since a table added to the document is laid out at that point.
                        .Add(crearlineas)

                        .Add(newline)

                    End With


                    ' SetSimpleColumn takes the lower and upper x corners in either order. Passing
                    ' 560 and 29 gives a column from x 29 to 560, running from y 80 up to the page
                    ' height.
                    ct.SetSimpleColumn(structColumna(0).MargenDerecho, 80, structColumna(0).MargenIzquierdo, doc.PageSize.Height, 20, 3) 'Establecemos una columna
                    ' Go draws every element added to ct onto the page that is current at this
                    ' point. If the document flow has already run onto a second page, the headings
                    ' land there.
                    nColumnas = ct.Go()

                    ' The bar only advances for rows that reach this point, so rows skipped for a
                    ' missing base or transporte leave it short. The end of the handler sets it to
                    ' full.
                    ProgressBar1.Value = ProgressBar1.Value + 1

                    ' Close writes out the PDF. The send is recorded only after this step, so a
                    ' failure while writing leaves the contract unrecorded.
                    doc.Close()
                    ' iTextSharp.LGPLv2.Core leaves the stream open on Close, which would keep the file locked.
                    fichero.Close()

                    cb = Nothing
                    dni = Nothing
                    doc = Nothing

                    ' This runs only after doc.Close, so a contract is marked as sent only once
                    ' its PDF has been written. It writes OSEMPRESA 1 and the row's own centre, and the IN /
                    ' NOT IN filter matches on those same two columns. Sending an already-sent
                    ' contract again adds another row and overwrites the same file.
                    Dim coma As New SqlCommand("insert into PRIVAVIA.dbo.OSENVIADAS ([OSEMPRESA], [OSCENTRO], [OSCLIENTE], [oscontrato], [OSEMPLEADO], [OSFECHA])
                    values (1,@centro,200,@contrato,@empleado,@fecha)", ConexionSYDANIA)
                    ' The centre comes from the hidden ctcentro column of the same row. This is
                    ' the value the IN / NOT IN filter matches against.
                    coma.Parameters.AddWithValue("@centro", DataGridViewOS.Rows(g).Cells("ctcentro").Value)
                    coma.Parameters.AddWithValue("@contrato", contrato)
                    ' IDEmpleado and DateTime.Now record who sent the order and when. CStr formats
                    ' the timestamp with the current culture.
                    coma.Parameters.AddWithValue("@empleado", IDEmpleado)
                    coma.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))

                    ' Fill runs the INSERT through the adapter and opens and closes the connection
                    ' around it. The insert returns no rows, so taablle stays empty.
                    Dim adaptee As New SqlDataAdapter(coma)
                    Dim taablle As New DataTable()
                    adaptee.Fill(taablle)

                End If
            Next
        End If


        ' This repeats Button4's query with the same filters. With the sent box unchecked, the
        ' contracts just inserted into OSENVIADAS now fall under NOT IN and drop out of the list.
        Dim categoria

        Select Case ComboBoxOSCat.Text
            Case "Ver todos"
                categoria = ""
            Case "Camarera de Pisos"
                categoria = " and ctcatepuesto = '14'"
            Case "Auxiliar de cocina"
                categoria = " and ctcatepuesto = '97'"
            Case "Mozo"
                categoria = " and ctcatepuesto = '16'"
            Case "Ayudante de Camarero"
                categoria = " and ctcatepuesto = '12'"
            Case "Azafato/a - 1 Idioma"
                categoria = " and ctcatepuesto = '30'"
        End Select

        OSUSUARIOTXT = Mid(DateTimePicker1OS.Value, 1, 10)
        OSUSUARIOTXT2 = Mid(DateTimePicker2OS.Value, 1, 10)

        Dim OSEnviadas
        If CheckBoxOSEnviadas.Checked = True Then
            OSEnviadas = " AND ctcontrato  IN (SELECT OSCONTRATO FROM PRIVAVIA.dbo.OSENVIADAS WHERE CT.ctempresa = OSEMPRESA AND CT.ctcentro = OSCENTRO)"
        Else
            OSEnviadas = " AND ctcontrato NOT IN (SELECT OSCONTRATO FROM PRIVAVIA.dbo.OSENVIADAS WHERE CT.ctempresa = OSEMPRESA AND CT.ctcentro = OSCENTRO)"
        End If

        Dim selectsql As New SqlCommand("SELECT DISTINCT  [ctempresa],[ctcentro],[ctcontrato],[cttrabajador],trnombrecompleto,[ctcliente],[ctcencli],[ctfechaini],[ctfechafinprev],[ctfechafinreal]
        ,[ctcatepuesto],canombre,CAST(ctfuncion AS varchar(550)) AS ctfuncion,CAST(ctobra AS varchar(550)) AS ctobra,rtrim(SALON) as Salon ,rtrim(grupo) as grupo , iddpto
        , (select uovalor from [no3001].[dbo].[ucontra] where uocontrato = ct.ctcontrato and uocentro =  ct.ctcentro and ctempresa = uoempresa and uounitario = 44) as transporte 
        , (select uovalor from [no3001].[dbo].[ucontra] where uocontrato =  ct.ctcontrato and uocentro =  ct.ctcentro and ctempresa = uoempresa and uounitario = 1
        and (uoffinal is null or uoffinal between ctfechaini and ISNULL(ctfechafinprev,ctfechafinreal))) as base
        FROM [no3001].[dbo].[contra] CT INNER JOIN trabajador ON trempresa = ctempresa AND trtrabajador = cttrabajador
        LEFT join catego on ctcatepuesto = cacodigo
        LEFT join PRIVAVIA.dbo.RESTAURACION on CONTRATO = ctcontrato and fechainicio = ctfechaini
        where ctcliente = 200 and ctempresa = 1 and (ctfechaini >= @desde AND ctfechaini <= @hasta)
        " & categoria & " 
        and (TIPOCONTRATO <> 'DIARIO DE CONTRATO') AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        " & OSEnviadas & " ORDER BY ctcontrato", ConexionSYDANIA)
        selectsql.Parameters.AddWithValue("@desde", OSUSUARIOTXT)
        selectsql.Parameters.AddWithValue("@hasta", OSUSUARIOTXT2)
        Dim adapter As New SqlDataAdapter(selectsql)
        Dim table As New DataTable()
        adapter.Fill(table)
        DataGridViewOS.DataSource = table
        DataGridViewOS.Columns(0).Visible = False
        DataGridViewOS.Columns(1).Visible = False
        DataGridViewOS.Columns(2).HeaderText = "Contrato"
        DataGridViewOS.Columns(2).Width = 80
        DataGridViewOS.Columns(3).HeaderText = "SYDANIA"
        DataGridViewOS.Columns(3).Width = 45
        DataGridViewOS.Columns(4).HeaderText = "Trabajador"
        DataGridViewOS.Columns(4).Width = 150
        DataGridViewOS.Columns(5).HeaderText = "Cli"
        DataGridViewOS.Columns(5).Width = 45
        DataGridViewOS.Columns(6).HeaderText = "Sub"
        DataGridViewOS.Columns(6).Width = 45
        DataGridViewOS.Columns(7).HeaderText = "Inicio"
        DataGridViewOS.Columns(7).Width = 80
        DataGridViewOS.Columns(8).HeaderText = "Prevista"
        DataGridViewOS.Columns(8).Width = 80
        DataGridViewOS.Columns(9).HeaderText = "Real"
        DataGridViewOS.Columns(9).Width = 80
        DataGridViewOS.Columns(10).HeaderText = "Cat"
        DataGridViewOS.Columns(10).Width = 45
        DataGridViewOS.Columns(11).HeaderText = "Categoria"
        DataGridViewOS.Columns(11).Width = 100
        DataGridViewOS.Columns(12).HeaderText = "Funcion"
        DataGridViewOS.Columns(12).Width = 200
        DataGridViewOS.Columns(13).HeaderText = "Obra"
        DataGridViewOS.Columns(13).Width = 200
        DataGridViewOS.Columns(14).HeaderText = "Salon"
        DataGridViewOS.Columns(14).Width = 200
        DataGridViewOS.Columns(15).HeaderText = "Grupo"
        DataGridViewOS.Columns(15).Width = 200
        DataGridViewOS.Columns(16).Visible = False
        DataGridViewOS.Columns(17).HeaderText = "Plus transporte"
        DataGridViewOS.Columns(17).Width = 100
        DataGridViewOS.Columns(18).HeaderText = "Salario bruto"
        DataGridViewOS.Columns(18).Width = 100

        For i As Integer = 0 To 18
            DataGridViewOS.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next i

        ' Unlike Button4, this pass only swaps ctobra for salon when ctobra equals the fixed
        ' production-increase sentence.
        For Each fila As DataGridViewRow In DataGridViewOS.Rows
            If fila.Cells("ctobra").Value IsNot DBNull.Value Then
                If fila.Cells("ctobra").Value = "Llamamiento para la realización del servicio solicitado por el cliente para el aumento de la producción" Then
                    If fila.Cells("salon").Value IsNot DBNull.Value Then

                        fila.Cells("ctobra").Value = fila.Cells("salon").Value
                    End If
                End If
            End If
        Next

        Me.Cursor = Cursors.Default
        ' Fills the bar in case rows were skipped. DoEvents lets it repaint before the modal
        ' completion box blocks the form.
        ProgressBar1.Value = ProgressBar1.Maximum
        My.Application.DoEvents()

        MsgBox("Proceso completado")




    End Sub

    ''' <summary>
    ''' Page event attached to each PdfWriter. For every new page it draws the sender's header block
    ''' and the logo at fixed positions.
    ''' </summary>
    Class CClassPDFPage
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' Runs as each page starts, including the first one, which starts at doc.Open. The header
        ''' therefore sits above the 752-point start of the flowing content.
        ''' </summary>
        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)
            Dim imagen As Image

            Dim canvas1 As iTextSharp.text.pdf.PdfContentByte = writer.DirectContent

            With canvas1
                .BeginText()
                ' Uses the base font of Helvetica Bold at size 8. The size 12 given to GetFont is
                ' replaced by the 8 passed to SetFontAndSize.
                .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(iTextSharp.text.BaseColor.BLACK)
                ' Lines are aligned right at x 560, matching the ColumnText's right edge, and step
                ' down 10 points from y 800 to 760.
                .ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "EMPLEOS EJEMPLO S.A.", 560, 800, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "CL Ejemplo 1 - Local", 560, 790, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "28000 – Madrid", 560, 780, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Tel 91 000 0000", 560, 770, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "N.º autorización Indefinida 00/000000/00", 560, 760, 0)
                .EndText()
            End With

            Dim canvas2 As iTextSharp.text.pdf.PdfContentByte = writer.DirectContent

            With canvas2
                .BeginText()
                .SetFontAndSize(FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                .SetColorFill(iTextSharp.text.BaseColor.BLACK)

                .EndText()
            End With


            ' The logo sits at x 29, the same as the column's left edge, with its lower-left
            ' corner at y 780. It is scaled to 4% of its natural size. Because the image has an
            ' absolute position, adding it places it directly on the page instead of in the text
            ' flow.
            imagen = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
            imagen.SetAbsolutePosition(29, 780)
            imagen.ScalePercent(4)

            document.Add(imagen)
        End Sub
    End Class




    ''' <summary>
    ''' Holds the column's right and left x bounds. Only element 0 of the two-element array is set
    ''' and read.
    ''' </summary>
    Private Structure stColumna
        Dim MargenDerecho As Single
        Dim MargenIzquierdo As Single
    End Structure

End Class
