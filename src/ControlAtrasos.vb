' Searches arrears payments for a client, shows the matching signed documents, opens or exports
' them and flags them as delivered to the client. The search button runs two queries over a
' payment-date range. The first uses the payroll database and fills DataGridViewAtras with pivoted
' arrears amounts per worker and period. The second uses the document database and fills
' DataGridViewformaAtrasos with signed type 7 documents linked to paid DETALLEATRASOS rows. Load
' prepares the image column BotVER; the first search inserts it at column 0. The cell-click, Excel
' export and delivery handlers all read the grids that the search filled, by fixed column
' positions or names.
Imports System.Data.SqlClient
Imports System.IO


Public Class ControlAtrasos
    ''' <summary>
    ''' The SqlDataAdapter calls below are given these connections while they are closed, so Fill
    ''' opens and closes them on each call.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim ELMail = ""
    Dim ElCifEmpresa
    Dim ElDNI
    Dim ElNombre
    Dim ELMes
    Dim ElAno
    Dim nombreMes
    Dim nombrecli
    ''' <summary>
    ''' Holds whichever table is currently bound to a grid, so that the table's rows can be cleared
    ''' before a new search.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' Is 0 until the first search has inserted BotVER. Adding the same column object to the grid a
    ''' second time would throw, so the insert runs only once.
    ''' </summary>
    Dim primertp2 = 0
    ''' <summary>
    ''' The "VerDoc" image column. Clicking it opens the stored PDF for that row.
    ''' </summary>
    Dim BotVER As New DataGridViewImageColumn

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor
        ' Grid DataSource is Nothing on the first click, so there is nothing to clear then.
        dtLimpia3 = DataGridViewformaAtrasos.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        dtLimpia3 = DataGridViewAtras.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        ' Takes the first ten characters of the date's text form in the current culture, for
        ' example "05/03/2023". These strings go straight into SQL date literals. The upper bound
        ' is compared with "<", so payments made on the "hasta" day itself are excluded.
        Dim Eldesdepaga = Mid(DateTimePickeratd.Value, 1, 10)
        Dim Elhastapaga = Mid(DateTimePickerath.Value, 1, 10)

        ' The delivery filter is added only when exactly one box is checked. With both boxes or
        ' neither checked, delivered and undelivered rows are both returned. It applies only to
        ' the document query.
        Dim cuantos = ""
        If (CheckBoxatsinenviar.Checked And CheckBoxatenviados.Checked = False) Then
            cuantos = " AND DATENTREGADOCLI = 0"
        End If
        If (CheckBoxatsinenviar.Checked = False And CheckBoxatenviados.Checked) Then
            cuantos = " AND DATENTREGADOCLI = 1"
        End If

        ' Text "99999" removes both client conditions, so every client's rows come back. @cliente
        ' is still added as a parameter but is then not referenced.
        Dim Elctcliente = " and ctcliente = @cliente "
        Dim ELDATIDCLIENTE = " and DATIDCLIENTE = @cliente "
        If TextBoxNIFabuscar.Text.Trim() = "99999" Then
            Elctcliente = ""
            ELDATIDCLIENTE = ""
        End If

        '*******  ATRASOS
        If TextBoxNIFabuscar.Text.Trim() = "" Then
            ' The empty-text check runs before any query, so an empty box never reaches the
            ' database.
            MsgBox("No has puesto el DNI/NIE")
            Cursor = Cursors.Default
            Exit Sub

        End If
        ' Two pivoted blocks are joined with UNION ALL. One takes contracts ending in 2023 that
        ' started by 31/5/2023. The other takes contracts ending in 2022 that started before
        ' 31/12/2022. Each block carries the fixed period labels written in its SELECT list. Both
        ' blocks keep only workers who have a DETALLEATRASOS payment in the chosen range (and for
        ' the client, unless "99999" is used). PIVOT sums hnimporte for each of the three concepts
        ' into its own column. A concept with no rows for a worker gives NULL in that column.
        Dim cadena2 As String = "SELECT  trnombrecompleto AS [Nombre Trabajador],trnif,trnumss,clnombre, canombre AS Nombre,
'1/1/2023' AS [Fecha desde], '31/03/2023' AS [Fecha hasta],
cttrabajador AS Trabajador, [90952] as Concepto90952, [90900] as Concepto90950, [90951] as Concepto90943,clcodigo

FROM    (   SELECT  trnombrecompleto ,trnif,trnumss,clnombre,canombre,
hnimporte,cttrabajador ,hnconcepto as concepto,clcodigo
  FROM [no3001].[dbo].[hiscon]
  inner join contra on [hncontrato] = ctcontrato and ctempresa = hnempresa and ctcentro = hncentro
  left join dbo.clientes ON ctcliente = dbo.clientes.clcodigo and ctcentro = clcentro and ctempresa = clempresa LEFT OUTER JOIN
  dbo.cencli ON ctcliente = dbo.cencli.cclcodigo AND ctcencli = dbo.cencli.cclcentrocliente 
  inner join dbo.trabajador ON cttrabajador = trtrabajador and trempresa = ctempresa
  left join dbo.catego ON ctcatepuesto = dbo.catego.cacodigo
  --LEFT OUTER JOIN PRIVAVIA.dbo.DETALLEATRASOS on trtrabajador = DATIDTRABAJADOR
  where  dbo.hiscon.hntiponom = 'R'  " & Elctcliente & "
   and hnconcepto in (90900, 90951,90952)
   and 2023 = YEAR(ctfechafinreal)
   and  ctfechaini <= '31/5/2023'
   and trtrabajador in ( select distinct DATIDTRABAJADOR from  [PRIVAVIA].[dbo].DETALLEATRASOS where  (DATFECHAPAGO >= '" & Eldesdepaga & "' and DATFECHAPAGO < '" & Elhastapaga & "')
   " & ELDATIDCLIENTE & " )) s

 PIVOT (sum (hnimporte) for concepto in ( [90952], [90900], [90951])) pb

 union all

 SELECT  trnombrecompleto AS [Nombre Trabajador],trnif,trnumss,clnombre, canombre AS Nombre,
'1/4/2022' AS [Fecha desde], '31/12/2022' AS [Fecha hasta],
cttrabajador AS Trabajador, [90952] as Concepto90952, [90900] as Concepto90950, [90951] as Concepto90943,clcodigo

FROM    (   SELECT  trnombrecompleto ,trnif,trnumss,clnombre,canombre,
hnimporte,cttrabajador ,hnconcepto as concepto,clcodigo
  FROM [no3001].[dbo].[hiscon]
  inner join contra on [hncontrato] = ctcontrato and ctempresa = hnempresa and ctcentro = hncentro
  left join dbo.clientes ON ctcliente = dbo.clientes.clcodigo and ctcentro = clcentro and ctempresa = clempresa LEFT OUTER JOIN
  dbo.cencli ON ctcliente = dbo.cencli.cclcodigo AND ctcencli = dbo.cencli.cclcentrocliente 
  inner join dbo.trabajador ON cttrabajador = trtrabajador and trempresa = ctempresa
  left join dbo.catego ON ctcatepuesto = dbo.catego.cacodigo
  where   dbo.hiscon.hntiponom = 'R' " & Elctcliente & "
   and hnconcepto in (90900, 90951,90952)
   and 2022 =YEAR(ctfechafinreal)
   and ctfechaini < '31/12/2022'
   and trtrabajador in ( select distinct DATIDTRABAJADOR from  [PRIVAVIA].[dbo].DETALLEATRASOS where (DATFECHAPAGO >= '" & Eldesdepaga & "' and DATFECHAPAGO < '" & Elhastapaga & "')
   " & ELDATIDCLIENTE & " )) s

 PIVOT (sum (hnimporte) for concepto in ( [90952], [90900], [90951])) pb


 order by [Nombre Trabajador],clnombre,[Fecha hasta] desc"

        Dim Command2 As New SqlCommand(cadena2, ConexionSYDANIA)
        ' The same trimmed text is matched against ctcliente here and against DATIDCLIENTE in the
        ' subquery.
        Command2.Parameters.AddWithValue("@cliente", TextBoxNIFabuscar.Text.Trim())
        Dim adapter2 As New SqlDataAdapter(Command2)
        Dim dtLimpia2 As New DataTable
        adapter2.Fill(dtLimpia2)


        DataGridViewAtras.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

        DataGridViewAtras.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewAtras.AlternatingRowsDefaultCellStyle.BackColor = Color.White


        ' The new table is bound before the empty check, so the grid shows the empty result. The
        ' document grid stays cleared.
        DataGridViewAtras.DataSource = dtLimpia2
        If dtLimpia2.Rows.Count = 0 Then
            MsgBox("No hay atrasos para ese cliente")
            Cursor = Cursors.Default
            Exit Sub
        End If


        Dim ELTRABAJADORCITO = DataGridViewAtras.Rows(0).Cells("Trabajador").Value


        Dim ELDATIDCLIENTE2 = " and DATIDCLIENTE = @cliente "
        If TextBoxNIFabuscar.Text.Trim() = "99999" Then
            ELDATIDCLIENTE2 = ""
        End If

        ' Returns signed documents (state F, type 7, content present) linked to paid
        ' DETALLEATRASOS rows for company 1, centre 1, within the same payment range. GROUP BY
        ' merges duplicate join rows and keeps the highest DSID and the highest DATID (aliased
        ' "a"). The delivery-flag handler later uses "a". The '' column "Pagado" is a placeholder
        ' that the row loop below fills.
        Dim Command As New SqlCommand("SELECT distinct [DSFECHAINI],[DSFECHAFIN],TINOMBRE,[DSIDTRABAJADOR] as SYDANIA,
        trnombrecompleto as trabajador ,Nombre as mandado_por
        ,[DSNOMBREDOC] as Documento ,[DSESTADODOC] as Estado ,max(DSID), datpagado,'' as Pagado,max(DATID) a,FECHAENTREGA
        FROM [DOCUMENTOS] inner join TIPOSDOCUMENTOS on TIID = DSTIPODOC
        inner join EMPLEADO on DSIDEMPLEADO = Id
        inner join no3001.dbo.trabajador on trempresa = DSEMPRESA and trtrabajador = DSIDTRABAJADOR
        inner join detalleatrasos on datiddocumento = DSID and DSESTADODOC = 'F'  
        where dsempresa = 1 and dscentro = 1  and DSESTADODOC = 'F'
       " & ELDATIDCLIENTE2 & " and DSTIPODOC = 7 and DSDOCUMENTO is not null  and DATPAGADO = 1 " & cuantos & "
         and (DATFECHAPAGO >= '" & Eldesdepaga & "' and DATFECHAPAGO < '" & Elhastapaga & "')
         group by [DSFECHAINI],[DSFECHAFIN],TINOMBRE,[DSIDTRABAJADOR] ,   
        trnombrecompleto ,Nombre ,[DSNOMBREDOC]  ,[DSESTADODOC]  , datpagado,FECHAENTREGA
        order by trnombrecompleto", ConexionPrivavia)
        Command.Parameters.AddWithValue("@cliente", TextBoxNIFabuscar.Text.Trim())

        Dim adapter As New SqlDataAdapter(Command)
        Dim dtLimpia As New DataTable
        Try
            adapter.Fill(dtLimpia)
        Catch ex As Exception
            ' If this query fails, the arrears grid keeps its rows and the counters are not
            ' updated.
            MsgBox("No se ha podido encontrar pagos", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridViewformaAtrasos.DataSource = dtLimpia
        If primertp2 = 0 Then
            ' The header settings below assume VerDoc sits at index 0, which shifts each query
            ' column one place to the right. Index 9 is the unnamed max(DSID), 10 is datpagado, 11
            ' is Pagado, 12 is "a" and 13 is FECHAENTREGA.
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
        DataGridViewformaAtrasos.Columns(8).HeaderText = "Est"
        DataGridViewformaAtrasos.Columns(8).Width = 25
        DataGridViewformaAtrasos.Columns(9).Visible = False
        DataGridViewformaAtrasos.Columns(10).Visible = False
        DataGridViewformaAtrasos.Columns(11).HeaderText = "Pagado"
        DataGridViewformaAtrasos.Columns(11).Width = 35
        DataGridViewformaAtrasos.Columns(12).Visible = False
        DataGridViewformaAtrasos.Columns(13).HeaderText = "Fecha entrega"
        DataGridViewformaAtrasos.Columns(13).Width = 90

        ' Covers VerDoc plus the 13 query columns, so indices 0 to 13 must all exist.
        For i = 0 To 13

            DataGridViewformaAtrasos.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        For Each add As DataGridViewRow In DataGridViewformaAtrasos.Rows
            ' Rows whose Estado is null are skipped completely, so their Pagado cell stays blank.
            If add.Cells("Estado").Value IsNot DBNull.Value Then
                ' The query keeps only state F and DATPAGADO = 1. In practice, then, each row gets
                ' the green state colour, and the E branch is reached only if the data differs.
                If Trim(add.Cells("Estado").Value) = "E" Then
                    add.Cells("Estado").Style.BackColor = Color.IndianRed
                End If
                If Trim(add.Cells("Estado").Value) = "F" Then
                    add.Cells("Estado").Style.BackColor = Color.LightGreen
                End If
                If Trim(add.Cells("datpagado").Value) = "1" Then
                    add.Cells("pagado").Style.BackColor = Color.LightGreen
                    add.Cells("pagado").Value = "SI"
                Else
                    add.Cells("pagado").Style.BackColor = Color.IndianRed
                    add.Cells("pagado").Value = "NO"
                End If

            End If
        Next

        ' These counts are the row totals of the two result tables. The first counts arrears rows
        ' (one per worker and period), not distinct workers.
        Labeltraatra.Text = dtLimpia2.Rows.Count
        Labeltradocatra.Text = dtLimpia.Rows.Count
        Cursor = Cursors.Default
    End Sub

    Private Sub ControlAtrasos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The name "VerDoc" only labels the column. The click handler finds it by index 0, not by
        ' this name.
        BotVER.Name = "VerDoc"
        BotVER.HeaderText = "V"
        BotVER.Image = My.Resources.OK2
        BotVER.Width = 25

    End Sub

    Private Sub DataGridViewformaAtrasos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewformaAtrasos.CellClick
        ' RowIndex is -1 for the header cell, so header clicks are ignored.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            ' Column 0 is VerDoc. Cell 7 is the document name and cell 4 the worker (SYDANIA), per the
            ' shifted column order.
            Dim ELJADESLI = Trim(Convert.ToString(DataGridViewformaAtrasos.CurrentRow.Cells(9).Value))
            Dim ELCONCEPTO = Trim(Convert.ToString(DataGridViewformaAtrasos.CurrentRow.Cells(7).Value))
            Dim ELCONCEPTOOO = Trim(Convert.ToString(DataGridViewformaAtrasos.CurrentRow.Cells(4).Value))
            Try
                ' All PDFs are written to one fixed file per user name on the share. It is deleted
                ' first because the FileStream below uses FileMode.CreateNew, which throws when
                ' the file already exists.
                If My.Computer.FileSystem.FileExists("\\" & rutacapIP & "\datos\fotos\TUFICHERO" & NOMBREACCESO.Trim & ".PDF") Then
                    My.Computer.FileSystem.DeleteFile("\\" & rutacapIP & "\datos\fotos\TUFICHERO" & NOMBREACCESO.Trim & ".PDF")
                End If
                Dim imgdata As Byte() = Nothing
                Dim fs As FileStream
                ' The document is found by its name and worker id. With CommandBehavior.SingleRow
                ' only the first match is read.
                Dim DATOS As String = "Select dsdocumento FROM [DOCUMENTOS] Where DSNOMBREDOC = @nombredoc and DSIDTRABAJADOR  = @trabajador and DSESTADODOC = 'F'"
                Using con2 As New SqlConnection(CadenaConexionPrivavia)
                    Using cmd2 As New SqlCommand(DATOS, con2)
                        cmd2.Parameters.AddWithValue("@nombredoc", ELCONCEPTO)
                        cmd2.Parameters.AddWithValue("@trabajador", ELCONCEPTOOO)
                        con2.Open()
                        Using dr2 As SqlDataReader = cmd2.ExecuteReader(CommandBehavior.SingleRow)
                            ' With no matching row, imgdata stays Nothing, so the Write call
                            ' raises an error and the Catch below shows its message.
                            If dr2.Read Then
                                imgdata = DirectCast(dr2("dsdocumento"), Byte())
                            End If
                        End Using
                    End Using
                    fs = New FileStream("\\" & rutacapIP & "\datos\fotos\TUFICHERO" & NOMBREACCESO.Trim & ".PDF", FileMode.CreateNew, FileAccess.Write)
                    fs.Write(imgdata, 0, imgdata.Length)
                    fs.Close()

                End Using
                If fs Is Nothing Then
                    MsgBox("No tiene atrasos")
                    Exit Sub
                End If
                Dim info As New ProcessStartInfo()
                Dim pro As New Process()
                info.FileName = "\\" & rutacapIP & "\datos\fotos\TUFICHERO" & NOMBREACCESO.Trim & ".PDF"
                ' Process.Start is given the PDF path, so the shell opens it with the program
                ' registered for that file type.
                pro = Process.Start(info)


            Catch ojo As Exception
                ' Any failure here (delete, query, write or launch) ends the click with this
                ' message box.
                MessageBox.Show(ojo.Message, "xxx", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try

        End If
    End Sub

    Private Sub PictureBox1CCLI_Click(sender As Object, e As EventArgs) Handles PictureBox1CCLI.Click
        Cursor = Cursors.WaitCursor
        Dim appExcel As New Microsoft.Office.Interop.Excel.Application 'Creamos un objeto de tipo Excel/Aplicación
        Dim libro As Microsoft.Office.Interop.Excel.Workbook 'Creamos un libro de trabajo.
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet 'Creamos una hoja de  trabajo.

        libro = appExcel.Workbooks.Add() 'Añadimos el libro de trabajo al Objeto Aplicación de Excel.
        hoja = libro.Worksheets.Add() 'Añadimos hoja de trabajo.

        Dim totalColumnas As Integer
        Dim totalFilas As Integer
        Dim guardarColumna As Integer

        totalColumnas = DataGridViewAtras.ColumnCount
        totalFilas = DataGridViewAtras.RowCount
        guardarColumna = 1

        'Recorremos todas las filas y por cada fila todas las columnas
        'y vamos escribiendo.

        For j = 1 To totalColumnas Step 1
            ' Only visible columns are written, and guardarColumna packs them to the left, so
            ' hidden grid columns leave no empty sheet columns. Headers go in sheet row 7.
            If DataGridViewAtras.Columns(j - 1).Visible Then
                hoja.Cells.Item(7, guardarColumna) = DataGridViewAtras.Columns(j - 1).HeaderText.ToString
                hoja.Cells.Item(7, guardarColumna).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hoja.Cells.Item(7, guardarColumna).Font.Bold = True
                guardarColumna += 1
            End If
        Next
        Dim guardarFila As Integer

        guardarFila = 1
        ' Grid row i goes to sheet row i + 8, just under the headers. guardarFila is used as the
        ' column counter and restarts at 1 for each row. For example, grid row 0 with 12 visible
        ' columns fills row 8, columns 1 to 12.
        For i = 0 To (totalFilas - 1) Step 1
            For j = 0 To (totalColumnas - 1) Step 1
                'Código necesario para controlar las columnas contenidas

                If DataGridViewAtras.Columns(j).Visible Then
                    hoja.Cells.Item(i + 8, guardarFila) = DataGridViewAtras.Rows(i).Cells(j).Value
                    guardarFila += 1
                End If
            Next

            guardarFila = 1

        Next
        hoja.Rows.Item(7).Font.Bold = 1
        hoja.Rows.Item(7).HorizontalAlignment = 3
        hoja.Columns.AutoFit()
        Dim valorUno = hoja.Cells(1, 1)
        Dim anchocolumna As Double = (valorUno.Offset(0, 1).Left - valorUno.Left)
        Dim izquierda As Single = valorUno.Left + anchocolumna / 2 + 120
        If izquierda < 1 Then izquierda = 1
        Dim altofila As Double = (valorUno.Offset(1, 0).Top - valorUno.Top)
        Dim arriba As Single = valorUno.Top + altofila / 2 + 77.5
        If arriba < 1 Then arriba = 1

        ' The title goes in D4, between the logo and the header row.
        With hoja.Cells(4, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        hoja.Cells(4, 4).value = "Atrasos " & TextBoxNIFabuscar.Text
        ' AÑADIR UNA IMAGEN A EXCEL CON LA IMAGEN EN FORMATO RESOURCE
        Dim rutaImagen3 As String = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture needs a file path, so the resource image is written to the temporary folder
        ' first, overwriting any earlier copy.
        My.Resources.logopegatina2.Save(rutaImagen3) ' Guarda temporalmente la imagen
        hoja.Shapes.AddPicture(rutaImagen3, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        'Making Excel Visible(if Excel is visible in the first place no need for these 2 lines)
        appExcel.Application.Visible = True
        ' With UserControl set, the visible Excel window belongs to the user and stays open after
        ' the references below are released.
        appExcel.UserControl = True
        ' Releasing these references only drops the .NET variables. The workbook is left unsaved
        ' in the open Excel window.
        hoja = Nothing
        libro = Nothing
        appExcel = Nothing
        Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim respuesta1 As MsgBoxResult
        respuesta1 = MsgBox("CON ESTA ACCIÓN SE MARCA QUE VAS HA ENVIAR AL CLIENTE LOS PDF FIRMADOS POR LOS TRABAJADORES", MsgBoxStyle.YesNo, "¿MARCAMOS?")
        If respuesta1 = MsgBoxResult.No Then
            MsgBox("OPERACIÓN CANCELADA")
            Exit Sub
        End If
        Dim respuesta As MsgBoxResult
        respuesta = MsgBox("Estas seguro que los quieres marcar como enviados al cliente?", MsgBoxStyle.YesNo, "¿Seguro?")
        If respuesta = MsgBoxResult.No Then
            MsgBox("OPERACIÓN CANCELADA")
            Exit Sub
        End If
        FolderBrowserDialogat.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialogat.ShowNewFolderButton = True
        If FolderBrowserDialogat.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            MsgBox("OPERACIÓN CANCELADA")
            Exit Sub
        End If
        Dim rutacarpetita = FolderBrowserDialogat.SelectedPath
        ' This connection is opened only to test that the server can be reached. The loop below
        ' uses its own connections and ConexionPrivavia.
        Dim ConexionPrivavia_1 As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia_1.Open()
        If ConexionPrivavia_1.State = ConnectionState.Open Then
            'empezamos a insertar


        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If

        ' Every row in the grid is processed, not just the selected ones, so the current search
        ' filters decide what gets marked.
        For Each linexyz As DataGridViewRow In DataGridViewformaAtrasos.Rows
            Dim ELNOMBREDOC = Trim(linexyz.Cells("Documento").Value)
            Try
                Dim imgdata As Byte() = Nothing
                ' The lookup uses only the document name and type 7, so if several documents share
                ' a name, the first row read is the one saved.
                Dim DATOS As String = "Select dsdocumento FROM [DOCUMENTOS] where DSNOMBREDOC = @nombredoc and DSTIPODOC = 7"
                Using con2 As New SqlConnection(CadenaConexionPrivavia)
                    Using cmd2 As New SqlCommand(DATOS, con2)
                        cmd2.Parameters.AddWithValue("@nombredoc", ELNOMBREDOC)
                        con2.Open()
                        Using dr2 As SqlDataReader = cmd2.ExecuteReader(CommandBehavior.SingleRow)
                            If dr2.Read Then
                                imgdata = DirectCast(dr2("dsdocumento"), Byte())
                                Dim MemoryStreamPdf As New System.IO.MemoryStream(imgdata)
                                ' The file takes the document name inside the chosen folder.
                                ' FileMode.Create overwrites any file with the same name.
                                Dim la_ruta_pdf As String = rutacarpetita & "\" & ELNOMBREDOC
                                Dim FileStreamPdf As New System.IO.FileStream(la_ruta_pdf, System.IO.FileMode.Create)
                                MemoryStreamPdf.WriteTo(FileStreamPdf)
                                FileStreamPdf.Close()
                            End If
                        End Using
                    End Using
                End Using
                ' The UPDATE runs even when no document row was found and no file was written.
                ' Date.Now is written into the SQL as text in the current culture's format.
                Dim Command2 As New SqlCommand("UPDATE DETALLEATRASOS SET DATENTREGADOCLI = 1, FECHAENTREGA = '" & Date.Now & "'
                        where DATID = @datid", ConexionPrivavia)
                ' "a" is the grouped max(DATID), so only one DETALLEATRASOS row is flagged for
                ' each grid row.
                Command2.Parameters.AddWithValue("@datid", Trim(linexyz.Cells("a").Value))
                Dim adapter2 As New SqlDataAdapter(Command2)
                Dim dtLimpia2 As New DataTable
                Try
                    ' Fill runs the UPDATE and returns no rows. It opens and closes
                    ' ConexionPrivavia itself.
                    adapter2.Fill(dtLimpia2)
                Catch ex As Exception
                    ' Any failure stops the loop. Rows already processed keep their files and
                    ' delivery flag, and later rows are left unchanged.
                    MsgBox("No se ha podido encontrar pagos", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
            Catch ex As Exception
                MsgBox("No se ha podido encontrar el documento" & vbLf & ex.Message, vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

        Next
        ' The grid is not refreshed here, so its Fecha entrega column still shows the values from
        ' the last search.
        ConexionPrivavia_1.Close()

    End Sub
End Class
