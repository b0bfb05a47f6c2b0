' Builds back-pay settlement PDFs for one worker and records them in a document database, on a
' Windows form. Button1_Click looks up the worker by NIF/NIE. It loads the pivoted amounts for two
' pay periods into DataGridViewAtras and lists the worker's stored type 7 documents in
' DataGridViewformaAtrasos. Button2_Click needs that first grid filled: it writes one PDF per
' client and category with iTextSharp, stores each file and its detail rows, and reloads the list.
' Clicking the image column of the list opens a stored PDF, and ButtonPago_Click marks every
' listed document as paid. The list's layout depends on the column order of one document query,
' repeated in three handlers.
Imports System.Drawing.Text
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports iTextSharp.text
Imports iTextSharp.text.pdf

''' <summary>
''' The form keeps two connections and a once-only flag for the view column, shared by every
''' handler. The SQL that fills the document grid is written out in Button1_Click, Button2_Click and
''' ButtonPago_Click, so a change to its columns must be made in all three copies.
''' </summary>
Public Class AtrasosPDF

    ''' <summary>
    ''' Both connections are created closed and no handler opens them: SqlDataAdapter.Fill opens a
    ''' closed connection for its statement and closes it again. SYDANIA supplies payroll amounts;
    ''' Privavia holds the documents and their detail tables.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Dim ELMail = ""
    Dim ElCifEmpresa
    Dim ElDNI
    Dim ElNombre
    Dim ELMes
    Dim ElAno
    Dim nombreMes
    Dim nombrecli
    Dim fuente As Font
    ''' <summary>
    ''' Set to 1 once BotVER has been inserted into DataGridViewformaAtrasos. Rebinding the grid
    ''' keeps that unbound column, and one column object cannot be added to a grid twice, so each
    ''' refresh block checks this flag before inserting.
    ''' </summary>
    Dim primertp2 = 0

    ''' <summary>
    ''' Image column at index 0 of the document grid. DataGridViewformaAtrasos_CellClick treats a
    ''' click in column 0 as a request to open that row's PDF.
    ''' </summary>
    Dim BotVER As New DataGridViewImageColumn

    ''' <summary>
    ''' Searches by the NIF/NIE typed in TextBoxNIFabuscar. It fills DataGridViewAtras with the
    ''' pivoted amounts and, when anything matched, fills DataGridViewformaAtrasos with the
    ''' documents already stored for the worker of the first row. A blank text box stops before any
    ''' query runs.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor
        Dim mensaje = ""
        Dim mandadoa = ""

        If TextBoxNIFabuscar.Text.Trim = "" Then
            MsgBox("No has puesto el DNI/NIE")
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Each pivoted block returns one row per worker, client and category for its period, with
        ' the period dates as literal text. Button2_Click compares "Fecha hasta" with the literal
        ' "31/03/2023" to label the year, so both strings must change together. [Fecha hasta] is
        ' text, so the descending sort puts "31/12/2022" before "31/03/2023": the fourth character
        ' 1 beats 0. Within a client and category the 2022 row therefore comes first. The aliases
        ' do not follow the codes: 90900 is read as Concepto90950 and 90951 as Concepto90943. The
        ' rest of the form reads only the aliases.
        Dim buscaratrasosyafirmados = "SELECT  trnombrecompleto AS [Nombre Trabajador],trnif,trnumss,clnombre, canombre AS Nombre,
'1/1/2023' AS [Fecha desde], '31/03/2023' AS [Fecha hasta],
cttrabajador AS Trabajador, [90952] as Concepto90952, [90900] as Concepto90950, [90951] as Concepto90943,clcodigo

FROM    (   SELECT  trnombrecompleto ,trnif,trnumss,clnombre,canombre,
hnimporte,cttrabajador ,hnconcepto as concepto,clcodigo
  FROM [no3001].[dbo].[hiscon]
  inner join contra on [hncontrato] = ctcontrato and ctempresa = hnempresa and ctcentro = hncentro
  left join dbo.clientes ON ctcliente = dbo.clientes.clcodigo and ctcentro = clcentro and ctempresa = clempresa 
--LEFT OUTER JOIN dbo.cencli ON ctcliente = dbo.cencli.cclcodigo AND ctcencli = dbo.cencli.cclcentrocliente 
  inner join dbo.trabajador ON cttrabajador = trtrabajador and trempresa = ctempresa
  left join dbo.catego ON ctcatepuesto = dbo.catego.cacodigo
  where trnif = @nif and  dbo.hiscon.hntiponom = 'R' 
   and hnconcepto in (90900, 90951,90952)
   and 2023 = YEAR(ctfechafinreal)
   and  ctfechaini <= '31/5/2023') s

 PIVOT (sum (hnimporte) for concepto in ( [90952], [90900], [90951])) pb

 union all

 SELECT  trnombrecompleto AS [Nombre Trabajador],trnif,trnumss,clnombre, canombre AS Nombre,
'1/4/2022' AS [Fecha desde], '31/12/2022' AS [Fecha hasta],
cttrabajador AS Trabajador, [90952] as Concepto90952, [90900] as Concepto90950, [90951] as Concepto90943,clcodigo

FROM    (   SELECT  trnombrecompleto ,trnif,trnumss,clnombre,canombre,
hnimporte,cttrabajador ,hnconcepto as concepto,clcodigo
  FROM [no3001].[dbo].[hiscon]
  inner join contra on [hncontrato] = ctcontrato and ctempresa = hnempresa and ctcentro = hncentro
  left join dbo.clientes ON ctcliente = dbo.clientes.clcodigo and ctcentro = clcentro and ctempresa = clempresa 
  --LEFT OUTER JOIN  dbo.cencli ON ctcliente = dbo.cencli.cclcodigo AND ctcencli = dbo.cencli.cclcentrocliente 
  inner join dbo.trabajador ON cttrabajador = trtrabajador and trempresa = ctempresa
  left join dbo.catego ON ctcatepuesto = dbo.catego.cacodigo
  where trnif = @nif and  dbo.hiscon.hntiponom = 'R' 
   and hnconcepto in (90900, 90951,90952)
   and 2022 =YEAR(ctfechafinreal)
   and ctfechaini < '31/12/2022') s

 PIVOT (sum (hnimporte) for concepto in ( [90952], [90900], [90951])) pb


 order by [Nombre Trabajador],clnombre,Nombre,[Fecha hasta] desc"

        ' The NIF is passed trimmed and as a parameter, so spaces typed around it do not stop a
        ' match with trnif.
        Dim buscaratrasosyfirmadoSQL As New SqlClient.SqlCommand(buscaratrasosyafirmados, ConexionSYDANIA)
        buscaratrasosyfirmadoSQL.Parameters.AddWithValue("@nif", TextBoxNIFabuscar.Text.Trim)


        Dim buscaratrasosyfirmadoAdapter As New SqlClient.SqlDataAdapter(buscaratrasosyfirmadoSQL)
        Dim buscaratrasosyfirmadotabla As New DataTable

        buscaratrasosyfirmadoAdapter.Fill(buscaratrasosyfirmadotabla)

        DataGridViewAtras.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridViewAtras.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewAtras.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        DataGridViewAtras.DataSource = buscaratrasosyfirmadotabla
        ' Running total of the Concepto90952 column, shown in Labelcheque. The variable starts as
        ' the string "0"; VB's + with a string and a number adds numerically, and the result is
        ' stored back as text. Example: rows of 120.5 and 80 give 200.5. The loop runs before the
        ' empty check, so with no rows the label reads 0.
        Dim elimporteCheques = "0"

        For Each Filmaaa As DataGridViewRow In DataGridViewAtras.Rows
            elimporteCheques = elimporteCheques + Filmaaa.Cells("Concepto90952").Value
        Next
        Labelcheque.Text = elimporteCheques

        ' When nothing matched, the search ends here and the document grid keeps whatever it
        ' showed before.
        If buscaratrasosyfirmadotabla.Rows.Count = 0 Then
            MsgBox("No hay atrasos para ese DNI/NIE")
            Cursor = Cursors.Default
            Exit Sub
        Else

            'Aquí vamos a buscar los pagos

            Dim elidtrabajador = DataGridViewAtras.Rows(0).Cells("Trabajador").Value


            ' Every row belongs to the one NIF, so the Trabajador value of the first row
            ' identifies the worker. The query lists that worker's type 7 documents for company 1
            ' and centre 1. Its inner join to detalleatrasos hides any document without a
            ' DETALLEATRASOS row. The trabajador table is read from the database named "no3"
            ' followed by AsignacionVariables.ModoSG.
            Dim estadodocsherco = "SELECT distinct [DSFECHAINI],[DSFECHAFIN],TINOMBRE,[DSIDTRABAJADOR] as SYDANIA,
        trnombrecompleto as trabajador ,Nombre as mandado_por
        ,[DSNOMBREDOC] as Documento ,[DSFECHAACC] as Enviado ,[DSESTADODOC] as Estado ,[DSVISUALIZADO] as Visualizado,DSID, datpagado,'' as Pagado
        FROM [DOCUMENTOS] inner join TIPOSDOCUMENTOS on TIID = DSTIPODOC
        inner join EMPLEADO on DSIDEMPLEADO = Id
        inner join no3" & AsignacionVariables.ModoSG & ".dbo.trabajador on trempresa = DSEMPRESA and trtrabajador = DSIDTRABAJADOR
        inner join detalleatrasos on datiddocumento = DSID
        where dsempresa = 1 and dscentro = 1 and DSIDTRABAJADOR = @trabajador and DSTIPODOC = 7
        order by DSFECHAFIN"

            Dim estadodocSQL As New SqlClient.SqlCommand(estadodocsherco, ConexionPrivavia)
            estadodocSQL.Parameters.AddWithValue("@trabajador", elidtrabajador)

            Dim estadodocAdapter As New SqlClient.SqlDataAdapter(estadodocSQL)
            Dim estadodoctabla As New DataTable

            ' If the lookup fails, the message is shown, the cursor is restored and the grid keeps
            ' its previous rows.
            Try
                estadodocAdapter.Fill(estadodoctabla)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar pagos", vbCritical)
                Cursor = Cursors.Default
                Exit Sub

            End Try


            ' Rebinding regenerates the bound columns, while an already inserted view column stays
            ' at index 0.
            DataGridViewformaAtrasos.DataSource = estadodoctabla

            If primertp2 = 0 Then
                DataGridViewformaAtrasos.Columns.Insert(0, BotVER)
                primertp2 = 1
            End If

            ' These indices follow the SELECT list, shifted one place by the view column: 1
            ' DSFECHAINI, 2 DSFECHAFIN, 3 TINOMBRE, 4 SYDANIA, 5 trabajador, 6 mandado_por, 7
            ' Documento, 8 Enviado, 9 Estado, 10 Visualizado, 11 DSID, 12 datpagado, 13 Pagado.
            ' Adding or reordering a selected column moves every index after it, and CellClick
            ' reads DSID from index 11.
            DataGridViewformaAtrasos.Columns(1).HeaderText = "Inicio"
            DataGridViewformaAtrasos.Columns(1).Width = 75
            DataGridViewformaAtrasos.Columns(2).HeaderText = "Fin"
            DataGridViewformaAtrasos.Columns(2).Width = 75
            DataGridViewformaAtrasos.Columns(3).HeaderText = "Tipo"
            DataGridViewformaAtrasos.Columns(3).Width = 120
            DataGridViewformaAtrasos.Columns(4).HeaderText = "SYDANIA"
            DataGridViewformaAtrasos.Columns(4).Width = 50
            DataGridViewformaAtrasos.Columns(5).HeaderText = "Trabajador"
            DataGridViewformaAtrasos.Columns(5).Width = 200
            DataGridViewformaAtrasos.Columns(6).HeaderText = "Env. por"
            DataGridViewformaAtrasos.Columns(6).Width = 100
            DataGridViewformaAtrasos.Columns(7).HeaderText = "Nombre Doc"
            DataGridViewformaAtrasos.Columns(7).Width = 200
            DataGridViewformaAtrasos.Columns(8).HeaderText = "Fecha Env."
            DataGridViewformaAtrasos.Columns(8).Width = 100
            DataGridViewformaAtrasos.Columns(9).HeaderText = "Est"
            DataGridViewformaAtrasos.Columns(9).Width = 25
            DataGridViewformaAtrasos.Columns(10).HeaderText = "Visualizado"
            DataGridViewformaAtrasos.Columns(10).Width = 100
            ' DSID and datpagado stay in the grid but hidden: CellClick and ButtonPago_Click read
            ' DSID, and the colouring loop reads datpagado.
            DataGridViewformaAtrasos.Columns(11).Visible = False
            DataGridViewformaAtrasos.Columns(12).Visible = False
            DataGridViewformaAtrasos.Columns(13).HeaderText = "Pagado"
            DataGridViewformaAtrasos.Columns(13).Width = 35


            ' Fourteen columns: the view column plus the thirteen selected ones.
            For i As Integer = 0 To 13
                DataGridViewformaAtrasos.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next


            ' Pagado is filled on every row, as in the refreshes in Button2_Click and
            ' ButtonPago_Click. "pagado" finds the "Pagado" column
            ' because DataGridView column names are matched without regard to case.
            For Each fila As DataGridViewRow In DataGridViewformaAtrasos.Rows
                ' Estado is compared after trimming. Only E turns the cell red and only F turns it
                ' green; other codes and NULL keep the row colour.
                If fila.Cells("Estado").Value IsNot DBNull.Value Then
                    If Trim(fila.Cells("Estado").Value) = "E" Then
                        fila.Cells("Estado").Style.BackColor = Color.IndianRed
                    End If
                    If Trim(fila.Cells("Estado").Value) = "F" Then
                        fila.Cells("Estado").Style.BackColor = Color.LightGreen
                    End If
                End If
                ' Only a trimmed datpagado of "1" counts as paid. Any other value shows NO on red.
                If Trim(fila.Cells("datpagado").Value) = "1" Then
                    fila.Cells("pagado").Style.BackColor = Color.LightGreen
                    fila.Cells("pagado").Value = "SI"
                Else
                    fila.Cells("pagado").Style.BackColor = Color.IndianRed
                    fila.Cells("pagado").Value = "NO"
                End If


            Next

            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Generates and registers the PDFs for the rows already in DataGridViewAtras. It reads that
    ''' grid, not the text box, so a NIF changed without a new search still uses the old rows. Rows
    ''' come sorted by worker, client and category, with the 2022 period first. Each pass of the
    ''' loop handles one such group of up to two rows and reads the second one through index x + 1.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        If DataGridViewAtras.Rows.Count = 0 Then
            MsgBox("No hay atrasos para ese DNI/NIE")
            Exit Sub
        End If

        ProgressBarAtrs.Visible = True



        Dim lacolum As Integer = 0
        ' The bar counts documents written, at most one per grid row, so its maximum is the row
        ' count minus one and the increment below is capped. With a single row the maximum is 0.
        ProgressBarAtrs.Maximum = DataGridViewAtras.Rows.Count - 1
        ProgressBarAtrs.Visible = True
        ProgressBarAtrs.Value = 0


        Dim nombrecli As String = ""
        Dim nifcli As String = ""
        Dim ssnum As String = ""
        Dim centro As String = ""
        Dim categoria As String = ""
        Dim trabajador As Object
        Dim ano20222023 = "2022"
        Dim ano2023 = "2023"


        Dim Liquidonetocobrado2022 As Double = 0
        Dim Aportacioneep As Double = 0
        Dim Deduccionestotales As Double = 0
        Dim ssmesdevengado2022 As Double = 0
        Dim Liquidonetocobrado2023 As Double = 0

        Dim prostr As Double = 0
        Dim pagoextra As Double = 0
        Dim Importepro As Double = 0
        Dim derogacion As Double = 0
        Dim dieta As Double = 0

        Dim ElHTML As String = ""

        lacolum = 0
        Dim laproVeces = 0
        Dim idclienteins As Integer = 0
        ' Client code of the last group written. Together with nifcli and categoria, it tells the
        ' loop whether a row belongs to the group just handled.
        Dim elproclienteant = 0

        For x = 0 To CInt(DataGridViewAtras.Rows.Count - 1)

            Dim nombrecliente As String = Replace(Trim(DataGridViewAtras.Rows(x).Cells("clnombre").Value), "*", "")
            Dim codigocliente As String = Trim(DataGridViewAtras.Rows(x).Cells("clcodigo").Value)

            ' A row with the same NIF, client code and category as the previous group was already
            ' printed as that group's second row. It is skipped, so it writes no file and advances
            ' no progress. The string client code is compared with the Integer elproclienteant as
            ' a number. Because nifcli starts empty, the first row is processed.
            If nifcli = Trim(DataGridViewAtras.Rows(x).Cells("trnif").Value) And codigocliente = elproclienteant And categoria = Trim(DataGridViewAtras.Rows(x).Cells("Nombre").Value) Then
                Continue For
            End If
            ' Another category at the same client is a document of its own: the row number keeps its
            ' name apart from the first category's.
            Dim otracategoria = ""
            If nifcli = Trim(DataGridViewAtras.Rows(x).Cells("trnif").Value) And codigocliente = elproclienteant Then otracategoria = "_" & x


            ' The group's fields come from its first row. They are printed in the PDF header, and
            ' nifcli, the client code and categoria drive the skip test on the next row.
            nombrecli = Trim(DataGridViewAtras.Rows(x).Cells("Nombre Trabajador").Value)
            nifcli = Trim(DataGridViewAtras.Rows(x).Cells("trnif").Value)
            ssnum = Trim(DataGridViewAtras.Rows(x).Cells("trnumss").Value)
            centro = Replace(Trim(DataGridViewAtras.Rows(x).Cells("clnombre").Value), "*", "")
            categoria = Trim(DataGridViewAtras.Rows(x).Cells("Nombre").Value)

            ' The first ten characters of Fecha hasta, for example 31/12/2022, become DSFECHAFIN
            ' of the stored document. For a group of two rows this is the first row's date.
            Dim eldiadetal = Mid(DataGridViewAtras.Rows(x).Cells("Fecha hasta").Value, 1, 10)

            ' idclienteins takes the Trabajador value and elproclienteant the client code. Both
            ' appear in the file name and in every insert below.
            idclienteins = CInt(DataGridViewAtras.Rows(x).Cells("trabajador").Value)
            elproclienteant = CInt(DataGridViewAtras.Rows(x).Cells("clcodigo").Value)

            ' Sets the year shown in the first table row and used in the file name; any date other
            ' than 31/03/2023 counts as 2022.
            If Trim(DataGridViewAtras.Rows(x).Cells("Fecha hasta").Value) = "31/03/2023" Then
                ano20222023 = "2023"
            Else
                ano20222023 = "2022"
            End If


            ' A concept with no payroll line comes back NULL from the PIVOT sum. ImporteCelda
            ' turns that into 0, so the cell prints "0 €".
            derogacion = ImporteCelda(DataGridViewAtras.Rows(x).Cells("Concepto90943").Value)
            dieta = ImporteCelda(DataGridViewAtras.Rows(x).Cells("Concepto90952").Value)
            pagoextra = ImporteCelda(DataGridViewAtras.Rows(x).Cells("Concepto90950").Value)

            Dim ver As String = My.Application.Info.DirectoryPath

            ' One PDF per worker, client code, category and year of the first period. Example:
            ' trabajador 1234, client 56 and 2022 give Atrasos_1234_56_2022.pdf, and a second
            ' category there from grid row 2 Atrasos_1234_56_2022_2.pdf. FileMode.Create replaces an
            ' existing file of that name.
            Dim elnombredocumento = "\\" & AsignacionVariables.rutacapIP & "\datos\fotos\Atrasos\Atrasos_" & idclienteins & "_" & elproclienteant & "_" & ano20222023 & otracategoria & ".pdf"

            ' This is the same name without the share path. It is stored as DSNOMBREDOC and later
            ' used to find the new DSID.
            Dim ELMailfinal = "Atrasos_" & idclienteins & "_" & elproclienteant & "_" & ano20222023 & otracategoria & ".pdf"


            Dim naranja As New BaseColor(218, 141, 27)
            Dim verde As New BaseColor(0, 74, 75)
            Dim marron As New BaseColor(139, 18, 2)
            ' A4 page. The writer below binds the document to the new file, which replaces any
            ' earlier file of the same name.
            Dim doc As New Document(PageSize.A4)
            Dim PrevLines(1) As stColumna

            Dim iMove As Integer = 0

            Dim iPosY As Integer = 0

            Dim elficheropdf As New FileStream((elnombredocumento), FileMode.Create, FileAccess.Write, FileShare.None)
            Dim pdfwrite As PdfWriter = PdfWriter.GetInstance(doc, elficheropdf)

            doc.AddTitle("Atrasos")
            doc.AddAuthor("Gruposherco")
            doc.AddCreationDate()
            doc.AddSubject("Control atrasos")

            ' Margins are in points: left and right 28.5, top 90, bottom 57. Content added through
            ' doc.Add starts under the top margin; the ColumnText block ignores these margins and
            ' uses its own rectangle.
            doc.SetMargins(28.5, 28.5, 90, 57)

            Dim fontTable As Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
            Dim fontMarron As Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, marron)
            Dim fontVerde As Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, verde)
            Dim fontTablec As Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)


            ' The page event is attached before doc.Open so that it also receives the first page's
            ' events.
            Dim cabecera As New CClassPDFPagesatr

            pdfwrite.PageEvent = cabecera

            doc.Open()


            ' Four-column summary table: a grey header row, the first row's period and, when its
            ' pair is found, a second period row.
            Dim table As New PdfPTable(4)

            Dim nada(4)

            ' The table takes half the text width. The four widths of 25 are relative, which gives
            ' equal columns.
            table.WidthPercentage = 50
            Dim anchoColumnas() As Single = {25, 25, 25, 25}
            table.SetWidths(anchoColumnas)
            Dim numeroFilas As Integer = 0
            Dim textoCelda As String = ""
            Dim alineacionCelda As Integer = 0

            'Aquí empieza la cadena de datos **********************************************

            Dim cb As PdfContentByte = pdfwrite.DirectContent
            Dim ct As New ColumnText(cb)



            PrevLines(0).MargenIzquierdo = 60
            PrevLines(0).MargenDerecho = 540

            ' The header cells are declared As Object, so the property sets below are resolved at
            ' run time. Their order fixes what each heading shows: Renumeración total gets
            ' Concepto90950, Total a deducir gets Concepto90943 and Liquido a percibir gets
            ' Concepto90952.
            Dim lacelda3aa As Object = New PdfPCell(New Phrase("AÑO", FontFactory.GetFont("Helvetica", 5, iTextSharp.text.BaseColor.BLACK)))
            Dim lacelda3bbb As Object = New PdfPCell(New Phrase("Renumeración total", FontFactory.GetFont("Helvetica", 5, iTextSharp.text.BaseColor.BLACK)))
            Dim lacelda3cc As Object = New PdfPCell(New Phrase("Total a deducir", FontFactory.GetFont("Helvetica", 5, iTextSharp.text.BaseColor.BLACK)))
            Dim lacelda3dd As Object = New PdfPCell(New Phrase("Liquido a percibir", FontFactory.GetFont("Helvetica", 5, iTextSharp.text.BaseColor.BLACK)))

            lacelda3aa.HorizontalAlignment = Element.ALIGN_CENTER
            lacelda3aa.VerticalAlignment = Element.ALIGN_TOP
            lacelda3aa.BackgroundColor = iTextSharp.text.BaseColor.LightGray

            lacelda3bbb.HorizontalAlignment = Element.ALIGN_CENTER
            lacelda3bbb.VerticalAlignment = Element.ALIGN_TOP
            lacelda3bbb.BackgroundColor = iTextSharp.text.BaseColor.LightGray

            lacelda3cc.HorizontalAlignment = Element.ALIGN_CENTER
            lacelda3cc.VerticalAlignment = Element.ALIGN_TOP
            lacelda3cc.BackgroundColor = iTextSharp.text.BaseColor.LightGray

            lacelda3dd.HorizontalAlignment = Element.ALIGN_CENTER
            lacelda3dd.VerticalAlignment = Element.ALIGN_TOP
            lacelda3dd.BackgroundColor = iTextSharp.text.BaseColor.LightGray


            table.AddCell(lacelda3aa)
            table.AddCell(lacelda3bbb)
            table.AddCell(lacelda3cc)
            table.AddCell(lacelda3dd)


            ' The header row is repeated if the table breaks across pages.
            table.HeaderRows = 1

            textoCelda = ano20222023
            Dim cell3a As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
            ' alineacionCelda uses iTextSharp's Element values: 1 is ALIGN_CENTER for the year,
            ' and 2 is ALIGN_RIGHT for the amounts.
            alineacionCelda = 1
            cell3a.HorizontalAlignment = alineacionCelda
            table.AddCell(cell3a)


            ' Amounts print as the Double's default text in the current culture followed by " €",
            ' with no fixed decimals; 1500 prints as "1500 €".
            textoCelda = pagoextra & " €"
            Dim cell3b As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
            alineacionCelda = 2
            cell3b.HorizontalAlignment = alineacionCelda
            table.AddCell(cell3b)


            textoCelda = derogacion & " €"
            Dim cell3c As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
            alineacionCelda = 2
            cell3c.HorizontalAlignment = alineacionCelda
            table.AddCell(cell3c)

            textoCelda = dieta & " €"
            Dim cell3d As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
            alineacionCelda = 2
            cell3d.HorizontalAlignment = alineacionCelda
            table.AddCell(cell3d)


            ' With no row after x there is no second period, and the table keeps one data row.
            ' Otherwise the next row is added only when it has another Fecha hasta but the same
            ' NIF, client name and category. This test compares client names, while the skip test
            ' at the top of the loop compares client codes.
            If x + 1 > DataGridViewAtras.Rows.Count - 1 Then
            Else

                If Trim(DataGridViewAtras.Rows(x).Cells("Fecha hasta").Value) <> Trim(DataGridViewAtras.Rows(x + 1).Cells("Fecha hasta").Value) And Trim(DataGridViewAtras.Rows(x).Cells("trnif").Value) = Trim(DataGridViewAtras.Rows(x + 1).Cells("trnif").Value) And Trim(DataGridViewAtras.Rows(x).Cells("clnombre").Value) = Trim(DataGridViewAtras.Rows(x + 1).Cells("clnombre").Value) And Trim(DataGridViewAtras.Rows(x).Cells("Nombre").Value) = Trim(DataGridViewAtras.Rows(x + 1).Cells("Nombre").Value) Then

                    ' ano20222023 is reassigned here for the second table row only. The file name
                    ' was already built from the first row's year.
                    If Trim(DataGridViewAtras.Rows(x + 1).Cells("Fecha hasta").Value) = "31/03/2023" Then
                        ano20222023 = "2023"
                    Else
                        ano20222023 = "2022"
                    End If


                    derogacion = ImporteCelda(DataGridViewAtras.Rows(x + 1).Cells("Concepto90943").Value)
                    dieta = ImporteCelda(DataGridViewAtras.Rows(x + 1).Cells("Concepto90952").Value)
                    pagoextra = ImporteCelda(DataGridViewAtras.Rows(x + 1).Cells("Concepto90950").Value)

                    textoCelda = ano20222023
                    Dim cell7a As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
                    alineacionCelda = 1
                    cell7a.HorizontalAlignment = alineacionCelda
                    table.AddCell(cell7a)

                    textoCelda = pagoextra & " €"
                    Dim cell7b As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
                    alineacionCelda = 2
                    cell7b.HorizontalAlignment = alineacionCelda
                    table.AddCell(cell7b)

                    textoCelda = derogacion & " €"
                    Dim cell7c As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
                    alineacionCelda = 2
                    cell7c.HorizontalAlignment = alineacionCelda
                    table.AddCell(cell7c)


                    textoCelda = dieta & " €"
                    Dim cell7d As PdfPCell = New PdfPCell(New Phrase(textoCelda, fontTable))
                    alineacionCelda = 2
                    cell7d.HorizontalAlignment = alineacionCelda
                    table.AddCell(cell7d)

                End If
            End If

            ' The block's content starts with NEWLINE chunks, which push the text down from the
            ' top of the column rectangle.
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            Dim elasignacionPrivavia = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"

            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(New Paragraph("DOCUMENTO DE LIQUIDACIÓN DE ATRASOS 2022-2023 ", FontFactory.GetFont("Helvetica", 13)))
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(New Paragraph("Nombre trabajador: " & nombrecli, FontFactory.GetFont("Helvetica", 8)))
            ct.AddElement(New Paragraph("NIF: " & nifcli, FontFactory.GetFont("Helvetica", 7)))
            ct.AddElement(New Paragraph("Seguridad Social: " & ssnum, FontFactory.GetFont("Helvetica", 7)))
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(New Paragraph("Centro de trabajo: " & centro, FontFactory.GetFont("Helvetica", 8)))
            ct.AddElement(New Paragraph("Categoria: " & categoria, FontFactory.GetFont("Helvetica", 7)))
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)

            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(Chunk.NEWLINE)
            ct.AddElement(New Paragraph("En el caso de necesitar desglose de los atrasos abonados no dude pedir mediante la aplicación de Shercontrol, dichos documentos.", FontFactory.GetFont("Helvetica", 7)))
            ct.AddElement(New Paragraph("DECLARO: Haber recibido la liquidación de todos los atrasos del convenio colectivo de Hospedaje de la Comunidad de Madrid del año 2022 y hasta el mes marzo 2023 de la empresa Privavia Staff Hotel ETT, sin tener nada más que pedir ni reclamar.", FontFactory.GetFont("Helvetica", 7)))

            ' Written in white, this line is part of the PDF text but does not show on a white
            ' page.
            ct.AddElement(New Paragraph("##sellos", FontFactory.GetFont("Helvetica", 7, BaseColor.WHITE)))

            ' Lays out the block in a rectangle between x 60 and 540, from y 80 up to the page
            ' top, with 20-point leading and alignment 3, which is ALIGN_JUSTIFIED. Go writes
            ' straight onto the page content at those coordinates, outside the document flow, so
            ' the table added with doc.Add does not move it.
            ct.SetSimpleColumn(PrevLines(0).MargenDerecho, 80, PrevLines(0).MargenIzquierdo, doc.PageSize.Height, 20, 3)
            iMove = ct.Go()

            ' Thirteen blank lines added through doc.Add move the table down the flow so it lands
            ' below the ColumnText block. The two are placed independently, so if the block grows
            ' the table needs more of these lines, or the two can overlap.
            Dim saltolinea As New Paragraph
            saltolinea.Add(Chunk.NEWLINE)


            doc.Add(saltolinea)

            doc.Add(saltolinea)
            doc.Add(saltolinea)
            doc.Add(saltolinea)

            doc.Add(saltolinea)
            doc.Add(saltolinea)
            doc.Add(saltolinea)

            doc.Add(saltolinea)
            doc.Add(saltolinea)
            doc.Add(saltolinea)

            doc.Add(saltolinea)
            doc.Add(saltolinea)
            doc.Add(saltolinea)

            doc.Add(table)

            ' Closing flushes the PDF; the FileStream, opened with FileShare.None, is closed after
            ' it, since the document leaves it open. The upload below reads the file from disk and
            ' cannot open it while that stream holds it.
            doc.Close()
            elficheropdf.Close()

            ' The date comes from the database server, not this PC. The query returns a row only
            ' when RESTAURACION holds at least one, and Rows(0) below expects that row.
            Dim sql_command As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)

            Dim adapterlafecha As New SqlClient.SqlDataAdapter(sql_command)
            Dim datatablefecha As New DataTable


            Try
                adapterlafecha.Fill(datatablefecha)
            Catch ex As Exception
                MsgBox("No se ha podido obtener la fecha del servidor", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' This server time, as text, becomes the document's start and access dates and the
            ' date in both detail tables, so all rows of one document share it.
            Dim ELDIA As String = Convert.ToString(datatablefecha.Rows(0).Item("FECHASERVER"))


            ' Registers the PDF. Type 7 and company 1 are what the document queries filter on.
            ' Fill runs the INSERT and returns an empty table. This statement and the ones after
            ' it each commit on their own, so leaving on a later failure keeps the rows already
            ' written.
            Dim sql_command2 As New SqlClient.SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAFIN],[DSFECHAACC],DSIDCLIENTE)
            values(@eldia,'7',@idtrabajador,@idempleado,@nombredoc,'1',
            @fechafin,@eldia,@idcliente)", ConexionPrivavia)
            sql_command2.Parameters.AddWithValue("@eldia", ELDIA)
            sql_command2.Parameters.AddWithValue("@idtrabajador", idclienteins)
            sql_command2.Parameters.AddWithValue("@idempleado", AsignacionVariables.IDEmpleado)
            sql_command2.Parameters.AddWithValue("@nombredoc", ELMailfinal)
            sql_command2.Parameters.AddWithValue("@fechafin", eldiadetal)
            sql_command2.Parameters.AddWithValue("@idcliente", elproclienteant)

            Dim adapter2 As New SqlClient.SqlDataAdapter(sql_command2)
            Dim datatable2 As New DataTable


            Try
                adapter2.Fill(datatable2)
            Catch ex As Exception
                Cursor = Cursors.Default

                MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                Exit Sub
            End Try
            'añadirmos el id del doc a documentos


            Dim sql_commandOBID As New SqlClient.SqlCommand("SELECT TOP 1 DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc ORDER BY DSID DESC", ConexionPrivavia)
            ' The new DSID is looked up by file name, newest first, because the insert returns no
            ' id and the same name recurs whenever a group is sent again. Example: sending
            ' Atrasos_1234_56_2022.pdf twice makes two rows, and DESC picks the later one.
            sql_commandOBID.Parameters.AddWithValue("@nombredoc", ELMailfinal)
            Dim adapterOBID As New SqlClient.SqlDataAdapter(sql_commandOBID)
            Dim datatableOBID As New DataTable


            Try
                adapterOBID.Fill(datatableOBID)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID DE DOCUMENTO", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Rows(0) expects the lookup to find the row just inserted.
            Dim IDDOCUMENTO As String = Convert.ToString(datatableOBID.Rows(0).Item("DSID"))

            Dim lafechapc As Object = AsignacionVariables.lasfechaspc(AsignacionVariables.cuentalasfechas)
            'Ahora subiremos el documento

            Dim sql_commandDoc As New SqlClient.SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & elnombredocumento & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @dsid", ConexionPrivavia)
            ' The server reads the PDF itself through OPENROWSET(BULK ..., SINGLE_BLOB). That form
            ' takes only a literal file name, so the path is written into the SQL text, and the
            ' SQL Server service must be able to reach that share path.
            sql_commandDoc.Parameters.AddWithValue("@dsid", IDDOCUMENTO)

            Dim adapterDoc As New SqlClient.SqlDataAdapter(sql_commandDoc)
            Dim datatableDoc As New DataTable


            Try
                adapterDoc.Fill(datatableDoc)
            Catch ex As Exception
                MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & ex.Message)
                Cursor = Cursors.Default
                Exit Sub
            End Try


            'añadimos el detalle de documentos
            Dim sql_commandDetalleDoc As New SqlClient.SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddocumento,@idtrabajador,'1',@eldia,@idempleado)", ConexionPrivavia)
            ' Logs the new document in DETALLEDOCUMENTOS with status '1', the sending employee and
            ' the server time.
            sql_commandDetalleDoc.Parameters.AddWithValue("@iddocumento", IDDOCUMENTO)
            sql_commandDetalleDoc.Parameters.AddWithValue("@idtrabajador", idclienteins)
            sql_commandDetalleDoc.Parameters.AddWithValue("@eldia", ELDIA)
            sql_commandDetalleDoc.Parameters.AddWithValue("@idempleado", AsignacionVariables.IDEmpleado)

            Dim adapterDetalleDoc As New SqlClient.SqlDataAdapter(sql_commandDetalleDoc)
            Dim datatableDetalleDoc As New DataTable


            Try
                adapterDetalleDoc.Fill(datatableDetalleDoc)
            Catch ex As Exception
                Cursor = Cursors.Default

                MsgBox("Error al insertr detalle del documento", vbOKOnly)
                Exit Sub
            End Try


            'Vamos a añadir el detalle de atrasos

            Dim sql_commandDetalleAtrasos As New SqlClient.SqlCommand("insert into DETALLEATRASOS (DATFECHA,DATIDCLIENTE,DATEMPRESA,DATCENTRO,DATIDDOCUMENTO
            ,DATEMPEADO,DATFECHAENVIADO,DATIDTRABAJADOR)
            values (@eldia,@idcliente,'1','1',@iddocumento,@idempleado,@eldia,@idtrabajador)", ConexionPrivavia)
            ' Every document query inner-joins detalleatrasos on datiddocumento, so without this
            ' row the document would not appear in the grid. DATPAGADO is not set here;
            ' ButtonPago_Click sets it later.
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@eldia", ELDIA)
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@idcliente", elproclienteant)
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@iddocumento", IDDOCUMENTO)
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@idempleado", AsignacionVariables.IDEmpleado)
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@idtrabajador", idclienteins)

            Dim adapterDetalleAtrasos As New SqlClient.SqlDataAdapter(sql_commandDetalleAtrasos)
            Dim datatableDetalleAtrasos As New DataTable


            Try
                adapterDetalleAtrasos.Fill(datatableDetalleAtrasos)
            Catch ex As Exception
                Cursor = Cursors.Default

                MsgBox("Error al insertr detalle del ATRASO", vbOKOnly)
                Exit Sub
            End Try

            'añadirie en miodificaion el pago
            Cursor = Cursors.WaitCursor

            ' The insert takes the next modification id, MAX + 1, under lock.
            Dim slqmodificaciones = New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@usuario,@fechamod,@modificacion FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
            ' The log entry records the login name, this PC's clock as text, and the worker code.
            slqmodificaciones.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.NOMBREACCESO))
            slqmodificaciones.Parameters.AddWithValue("@fechamod", CStr(Date.Now))
            slqmodificaciones.Parameters.AddWithValue("@modificacion", "Añadida atrasos de " & idclienteins)
            Dim adapterModif As New SqlClient.SqlDataAdapter(slqmodificaciones)
            Dim datatableModif As New DataTable
            adapterModif.Fill(datatableModif)

            Cursor = Cursors.Default

            If ProgressBarAtrs.Value < ProgressBarAtrs.Maximum Then
                ProgressBarAtrs.Value = ProgressBarAtrs.Value + 1
            End If

            ' Lets the form repaint the bar and the label between documents, since the loop
            ' otherwise keeps the UI thread busy.
            My.Application.DoEvents()


            Try
                ' The percentage of the maximum is rounded by CLng: with Maximum 3 and Value 2,
                ' 200 / 3 = 66.67 shows "67 %". With one grid row Maximum is 0, so 0 * 100 / 0 is
                ' NaN and CLng throws. The empty Catch leaves the label as it was, and the final
                ' "100 %" replaces it.
                Labelatrasoscuantos.Text = CLng((ProgressBarAtrs.Value * 100) / ProgressBarAtrs.Maximum) & " %"
            Catch ex As Exception

            End Try
        Next

        ' After the loop the document grid is reloaded for the first row's worker, so the new
        ' files appear with their sent date and paid state.
        Dim elidtrabajador2 = DataGridViewAtras.Rows(0).Cells("Trabajador").Value


        Dim estadodocsherco2 = "SELECT distinct [DSFECHAINI],[DSFECHAFIN],TINOMBRE,[DSIDTRABAJADOR] as SYDANIA,
        trnombrecompleto as trabajador ,Nombre as mandado_por
        ,[DSNOMBREDOC] as Documento ,[DSFECHAACC] as Enviado ,[DSESTADODOC] as Estado ,[DSVISUALIZADO] as Visualizado,DSID, datpagado,'' as Pagado
        FROM [DOCUMENTOS] inner join TIPOSDOCUMENTOS on TIID = DSTIPODOC
        inner join EMPLEADO on DSIDEMPLEADO = Id
        inner join no3" & AsignacionVariables.ModoSG & ".dbo.trabajador on trempresa = DSEMPRESA and trtrabajador = DSIDTRABAJADOR
        inner join detalleatrasos on datiddocumento = DSID
        where dsempresa = 1 and dscentro = 1 and DSIDTRABAJADOR = @trabajador and DSTIPODOC = 7
        order by DSFECHAFIN"

        Dim estadodocSQL2 As New SqlClient.SqlCommand(estadodocsherco2, ConexionPrivavia)
        estadodocSQL2.Parameters.AddWithValue("@trabajador", elidtrabajador2)

        Dim estadodocAdapter2 As New SqlClient.SqlDataAdapter(estadodocSQL2)
        Dim estadodoctabla2 As New DataTable
        Try
            estadodocAdapter2.Fill(estadodoctabla2)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar pagos", vbCritical)
            Cursor = Cursors.Default
            Exit Sub

        End Try


        DataGridViewformaAtrasos.DataSource = estadodoctabla2

        If primertp2 = 0 Then
            DataGridViewformaAtrasos.Columns.Insert(0, BotVER)
            primertp2 = 1
        End If

        ' Same column layout and index meaning as after the search in Button1_Click.
        DataGridViewformaAtrasos.Columns(1).HeaderText = "Inicio"
        DataGridViewformaAtrasos.Columns(1).Width = 75
        DataGridViewformaAtrasos.Columns(2).HeaderText = "Fin"
        DataGridViewformaAtrasos.Columns(2).Width = 75
        DataGridViewformaAtrasos.Columns(3).HeaderText = "Tipo"
        DataGridViewformaAtrasos.Columns(3).Width = 120
        DataGridViewformaAtrasos.Columns(4).HeaderText = "SYDANIA"
        DataGridViewformaAtrasos.Columns(4).Width = 50
        DataGridViewformaAtrasos.Columns(5).HeaderText = "Trabajador"
        DataGridViewformaAtrasos.Columns(5).Width = 200
        DataGridViewformaAtrasos.Columns(6).HeaderText = "Env. por"
        DataGridViewformaAtrasos.Columns(6).Width = 100
        DataGridViewformaAtrasos.Columns(7).HeaderText = "Nombre Doc"
        DataGridViewformaAtrasos.Columns(7).Width = 200
        DataGridViewformaAtrasos.Columns(8).HeaderText = "Fecha Env."
        DataGridViewformaAtrasos.Columns(8).Width = 100
        DataGridViewformaAtrasos.Columns(9).HeaderText = "Est"
        DataGridViewformaAtrasos.Columns(9).Width = 25
        DataGridViewformaAtrasos.Columns(10).HeaderText = "Visualizado"
        DataGridViewformaAtrasos.Columns(10).Width = 100
        DataGridViewformaAtrasos.Columns(11).Visible = False
        DataGridViewformaAtrasos.Columns(12).Visible = False
        DataGridViewformaAtrasos.Columns(13).HeaderText = "Pagado"
        DataGridViewformaAtrasos.Columns(13).Width = 35


        For i As Integer = 0 To 13
            DataGridViewformaAtrasos.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next


        ' Same status and paid colouring as after the search.
        For Each fila As DataGridViewRow In DataGridViewformaAtrasos.Rows
            If fila.Cells("Estado").Value IsNot DBNull.Value Then
                If Trim(fila.Cells("Estado").Value) = "E" Then
                    fila.Cells("Estado").Style.BackColor = Color.IndianRed
                End If
                If Trim(fila.Cells("Estado").Value) = "F" Then
                    fila.Cells("Estado").Style.BackColor = Color.LightGreen
                End If
            End If

            If Trim(fila.Cells("datpagado").Value) = "1" Then
                fila.Cells("pagado").Style.BackColor = Color.LightGreen
                fila.Cells("pagado").Value = "SI"
            Else
                fila.Cells("pagado").Style.BackColor = Color.IndianRed
                fila.Cells("pagado").Value = "NO"
            End If
        Next


        Cursor = Cursors.Default

        ' Set at the end in every case, since the percentage inside the loop can stop short of
        ' 100.
        Labelatrasoscuantos.Text = "100 %"

        ProgressBarAtrs.Visible = False

        MsgBox("Documento enviado a Shercontrol")

    End Sub

    ''' <summary>
    ''' Runs once when the form loads, before any search can insert BotVER, so the column has its
    ''' image and width from the first time it appears.
    ''' </summary>
    Private Sub AtrasosPDF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        BotVER.Name = "VerDoc"
        BotVER.HeaderText = "V"
        BotVER.Image = My.Resources.OK2
        BotVER.Width = 25


    End Sub

    ''' <summary>
    ''' A click on the image column of a data row copies that document's PDF from DSDOCUMENTO to a
    ''' per-user file on the share and opens it. RowIndex -1, the header, is ignored. Any exception,
    ''' including a document with no stored bytes, ends in a message box.
    ''' </summary>
    Private Sub DataGridViewformaAtrasos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewformaAtrasos.CellClick
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then

            ' Index 11 is the hidden DSID column, counting the view column as 0.
            Dim ELproid As Object = Trim(Convert.ToString(DataGridViewformaAtrasos.CurrentRow.Cells(11).Value))
            Try
                ' One copy per login name, for example TUFICHEROUSER1.PDF for login USER1. The old
                ' copy is deleted first because the file is opened below with FileMode.CreateNew,
                ' which fails if the file exists. If a viewer still holds the old copy, the delete
                ' throws and the Catch reports it.
                If My.Computer.FileSystem.FileExists("\\" & AsignacionVariables.rutacapIP & "\datos\fotos\TUFICHERO" & AsignacionVariables.NOMBREACCESO.Trim & ".PDF") Then
                    My.Computer.FileSystem.DeleteFile("\\" & AsignacionVariables.rutacapIP & "\datos\fotos\TUFICHERO" & AsignacionVariables.NOMBREACCESO.Trim & ".PDF")
                End If

                Dim bytes As Byte() = Nothing 'The array that contains the PDF
                Dim lfs As System.IO.FileStream
                Dim sqlQuery As String = "Select dsdocumento FROM [DOCUMENTOS] Where dsid = @dsid "
                ' A separate connection in Using is opened explicitly, because ExecuteReader,
                ' unlike Fill, needs an open connection. It is closed when the block ends.
                Using sqlConnection1 As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
                    Using cmd As New SqlClient.SqlCommand(sqlQuery, sqlConnection1)
                        cmd.Parameters.AddWithValue("@dsid", ELproid)
                        sqlConnection1.Open()
                        ' SingleRow reads at most one row. When no document has this DSID, bytes
                        ' stays Nothing and bytes.Length throws; a NULL DSDOCUMENTO fails the
                        ' cast. The Catch reports both.
                        Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                            If reader.Read Then
                                bytes = CType(reader("dsdocumento"), Byte())
                            End If
                        End Using

                    End Using

                    lfs = New System.IO.FileStream("\\" & AsignacionVariables.rutacapIP & "\datos\fotos\TUFICHERO" & AsignacionVariables.NOMBREACCESO.Trim & ".PDF", System.IO.FileMode.CreateNew, System.IO.FileAccess.Write)


                    lfs.Write(bytes, 0, bytes.Length)
                    lfs.Close()

                End Using

                If lfs Is Nothing Then
                    MsgBox("No tiene atrasos")

                Else
                    Dim startinfos As New ProcessStartInfo()

                    Dim p As New Process()

                    startinfos.FileName = "\\" & AsignacionVariables.rutacapIP & "\datos\fotos\TUFICHERO" & AsignacionVariables.NOMBREACCESO.Trim & ".PDF"

                    p = Process.Start(startinfos)

                End If

            Catch ex As Exception
                MessageBox.Show((ex.Message), "xxx", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Marks every document listed in DataGridViewformaAtrasos as paid, not only selected rows,
    ''' after confirming with the worker name from the first DataGridViewAtras row. It then reloads
    ''' the list so that the Pagado column turns to SI.
    ''' </summary>
    Private Sub ButtonPago_Click(sender As Object, e As EventArgs) Handles ButtonPago.Click

        'Vamos a poner en pagado todas los documentos de atrsso

        'Preguntamos

        If DataGridViewAtras.Rows.Count = 0 Then
            MsgBox("No hay atrasos para ese DNI/NIE")
            Exit Sub
        End If

        ' Only Yes continues; any other answer shows a cancellation message and writes nothing.
        Dim lapregunta = MsgBox("Vas a pagar a " & Trim(DataGridViewAtras.Rows(0).Cells("Nombre Trabajador").Value) & ". ¿Es correcto? ", MsgBoxStyle.YesNo, "Pago Trabajador")

        If lapregunta = vbYes Then
        Else
            MsgBox("Pago cancelado")
            Exit Sub
        End If

        ' One UPDATE per listed document, by DSID. DATFECHAPAGO gets this PC's clock as text,
        ' unlike the server time used when sending. With no document rows the loop runs zero times
        ' and the success message still appears. A failure stops the loop, and the rows already
        ' updated stay marked paid.
        For x = 0 To CInt(DataGridViewformaAtrasos.Rows.Count - 1)

            Dim sql_commandDetalleAtrasos As New SqlClient.SqlCommand("update DETALLEATRASOS set DATPAGADO = 1, DATFECHAPAGO = @fechapago
                WHERE DATIDDOCUMENTO = @iddocumento", ConexionPrivavia)
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@fechapago", CStr(Date.Now))
            sql_commandDetalleAtrasos.Parameters.AddWithValue("@iddocumento", Trim(DataGridViewformaAtrasos.Rows(x).Cells("DSID").Value))

            Dim adapterDetalleAtrasos As New SqlClient.SqlDataAdapter(sql_commandDetalleAtrasos)
            Dim datatableDetalleAtrasos As New DataTable

            Try
                adapterDetalleAtrasos.Fill(datatableDetalleAtrasos)
            Catch ex As Exception
                Cursor = Cursors.Default
                MsgBox("Error al insertr EL PAGO del ATRASO" & vbLf & ex.Message)
                Exit Sub
            End Try

        Next

        MsgBox("Pago Contabilizado con exito")


        Dim elidtrabajador = DataGridViewAtras.Rows(0).Cells("Trabajador").Value


        ' Same document query as in the other two handlers, except that this copy has no DISTINCT.
        Dim estadodocsherco = "SELECT [DSFECHAINI],[DSFECHAFIN],TINOMBRE,[DSIDTRABAJADOR] as SYDANIA,
        trnombrecompleto as trabajador ,Nombre as mandado_por
        ,[DSNOMBREDOC] as Documento ,[DSFECHAACC] as Enviado ,[DSESTADODOC] as Estado ,[DSVISUALIZADO] as Visualizado,DSID, datpagado,'' as Pagado
        FROM [DOCUMENTOS] inner join TIPOSDOCUMENTOS on TIID = DSTIPODOC
        inner join EMPLEADO on DSIDEMPLEADO = Id
        inner join no3" & AsignacionVariables.ModoSG & ".dbo.trabajador on trempresa = DSEMPRESA and trtrabajador = DSIDTRABAJADOR
        inner join detalleatrasos on datiddocumento = DSID
        where dsempresa = 1 and dscentro = 1 and DSIDTRABAJADOR = @trabajador and DSTIPODOC = 7
        order by DSFECHAFIN"

        Dim estadodocSQL As New SqlClient.SqlCommand(estadodocsherco, ConexionPrivavia)
        estadodocSQL.Parameters.AddWithValue("@trabajador", elidtrabajador)

        Dim estadodocAdapter As New SqlClient.SqlDataAdapter(estadodocSQL)
        Dim estadodoctabla As New DataTable
        Try
            estadodocAdapter.Fill(estadodoctabla)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar pagos", vbCritical)
            Cursor = Cursors.Default
            Exit Sub

        End Try


        DataGridViewformaAtrasos.DataSource = estadodoctabla

        If primertp2 = 0 Then
            DataGridViewformaAtrasos.Columns.Insert(0, BotVER)
            primertp2 = 1
        End If

        DataGridViewformaAtrasos.Columns(1).HeaderText = "Inicio"
        DataGridViewformaAtrasos.Columns(1).Width = 75
        DataGridViewformaAtrasos.Columns(2).HeaderText = "Fin"
        DataGridViewformaAtrasos.Columns(2).Width = 75
        DataGridViewformaAtrasos.Columns(3).HeaderText = "Tipo"
        DataGridViewformaAtrasos.Columns(3).Width = 120
        DataGridViewformaAtrasos.Columns(4).HeaderText = "SYDANIA"
        DataGridViewformaAtrasos.Columns(4).Width = 50
        DataGridViewformaAtrasos.Columns(5).HeaderText = "Trabajador"
        DataGridViewformaAtrasos.Columns(5).Width = 200
        DataGridViewformaAtrasos.Columns(6).HeaderText = "Env. por"
        DataGridViewformaAtrasos.Columns(6).Width = 100
        DataGridViewformaAtrasos.Columns(7).HeaderText = "Nombre Doc"
        DataGridViewformaAtrasos.Columns(7).Width = 200
        DataGridViewformaAtrasos.Columns(8).HeaderText = "Fecha Env."
        DataGridViewformaAtrasos.Columns(8).Width = 100
        DataGridViewformaAtrasos.Columns(9).HeaderText = "Est"
        DataGridViewformaAtrasos.Columns(9).Width = 25
        DataGridViewformaAtrasos.Columns(10).HeaderText = "Visualizado"
        DataGridViewformaAtrasos.Columns(10).Width = 100
        DataGridViewformaAtrasos.Columns(11).Visible = False
        DataGridViewformaAtrasos.Columns(12).Visible = False
        DataGridViewformaAtrasos.Columns(13).HeaderText = "Pagado"
        DataGridViewformaAtrasos.Columns(13).Width = 35


        For i As Integer = 0 To 13
            DataGridViewformaAtrasos.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next


        For Each fila As DataGridViewRow In DataGridViewformaAtrasos.Rows
            If fila.Cells("Estado").Value IsNot DBNull.Value Then
                If Trim(fila.Cells("Estado").Value) = "E" Then
                    fila.Cells("Estado").Style.BackColor = Color.IndianRed
                End If
                If Trim(fila.Cells("Estado").Value) = "F" Then
                    fila.Cells("Estado").Style.BackColor = Color.LightGreen
                End If
            End If

            If Trim(fila.Cells("datpagado").Value) = "1" Then
                fila.Cells("pagado").Style.BackColor = Color.LightGreen
                fila.Cells("pagado").Value = "SI"
            Else
                fila.Cells("pagado").Style.BackColor = Color.IndianRed
                fila.Cells("pagado").Value = "NO"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Turns a grid cell into an amount. DBNull, which the PIVOT gives for a concept with no lines,
    ''' becomes 0; any other value goes through CDbl, which throws if the value is not numeric.
    ''' </summary>
    Private Function ImporteCelda(valor As Object) As Double
        If IsDBNull(valor) Then Return 0
        Return CDbl(valor)
    End Function

    ''' <summary>
    ''' Left and right x limits, in points, for the ColumnText rectangle in Button2_Click. Only
    ''' element 0 of PrevLines is set there.
    ''' </summary>
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure
End Class
