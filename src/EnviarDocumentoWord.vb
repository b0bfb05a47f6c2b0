' Lets a user pick a Word template from a folder tree and choose a worker from the TRABAJADOR
' table. It previews the template with that worker's data filled in, then stores the result as a
' PDF in the DOCUMENTOS tables. Selecting a tree node sets plantillaPath and, for .doc/.docx
' files, renders a filled copy as HTML in the browser control. Worker lookup by name (list box) or
' by ID (Enter in the ID box) fills the form-level worker fields, which both the preview and
' GenerarPDF read when replacing the template's markers. The send button needs a worker loaded
' first; it calls GenerarPDF, which writes the PDF to a network share, then records it, adds a
' detail row and loads the file bytes into the database.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Public Class EnviarDocumentoWord
    ''' <summary>
    ''' Shared by the name search, CargarDatosTrabajador and BuscarTrabajadorPorID; each opens it
    ''' only if it is not already open and closes it when done.
    ''' </summary>
    Private ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Company code used to filter every worker query; starts as the integer 1 and is replaced by a
    ''' string code whenever the combo or the name search maps a known company label.
    ''' </summary>
    Dim EmpresaDW = 1
    ''' <summary>
    ''' TRTRABAJADOR of the loaded worker; 0 until one is loaded.
    ''' </summary>
    Dim TTIDW = 0
    Dim NombrecompDW = ""
    Dim Ape1DW = ""
    Dim Ape2DW = ""
    ''' <summary>
    ''' "0" is the no-worker-loaded value checked by ButtonEnviarBD_Click; loading a worker
    ''' overwrites it with the trimmed TRNIF.
    ''' </summary>
    Dim DNIDW = "0"
    Dim FechaDW = ""
    Dim NombreDW = ""
    Dim CentroDW = 0
    ''' <summary>
    ''' Base name of the generated PDF, built in GenerarPDF and reused afterwards, with ".pdf"
    ''' appended, as DSNOMBREDOC in every DOCUMENTOS query.
    ''' </summary>
    Dim PorraDocDW = ""
    Dim FechanacDW = ""
    ''' <summary>
    ''' Tag of the last selected tree node; it may be a folder, which GenerarPDF rejects through
    ''' File.Exists.
    ''' </summary>
    Private plantillaPath As String = ""

    Private Sub EnviarDocumentoWord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DateTimePickerDW.Value = DateTime.Today
        ' Setting index 0 raises ComboBoxEmpDW_SelectedIndexChanged when the index actually
        ' changes, so EmpresaDW is mapped from the first entry's label.
        ComboBoxEmpDW.SelectedIndex = 0
        CargarDirectorio("M:\Plantillas_SYDANIA\Documentos Privavia")
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch under one root whose Tag is the base folder, so selecting the
    ''' root sets plantillaPath to a directory.
    ''' </summary>
    Private Sub CargarDirectorio(ruta As String)
        TreeViewDW.Nodes.Clear()
        Dim rootNode As New TreeNode("Documentos para enviar")
        rootNode.Tag = ruta
        TreeViewDW.Nodes.Add(rootNode)
        LoadTreeView(ruta, rootNode)
        rootNode.Expand()
    End Sub
    ''' <summary>
    ''' Recursively adds subfolders before files at each level and stores the full path in each
    ''' node's Tag. Errors are caught per folder, so an unreadable subfolder shows a message while
    ''' its parent and siblings still load.
    ''' </summary>
    Private Sub LoadTreeView(folderPath As String, parentNode As TreeNode)
        Try
            For Each subDir As String In Directory.GetDirectories(folderPath)
                Dim dirName As String = Path.GetFileName(subDir)
                Dim dirNode As New TreeNode(dirName)
                dirNode.Tag = subDir
                parentNode.Nodes.Add(dirNode)
                LoadTreeView(subDir, dirNode)
            Next
            For Each file As String In Directory.GetFiles(folderPath)
                Dim fileName As String = Path.GetFileName(file)
                ' Names starting with ~$ are Word's temporary owner files and are left out of the
                ' tree.
                If Not fileName.StartsWith("~$") Then
                    Dim fileNode As New TreeNode(fileName)
                    fileNode.Tag = file
                    parentNode.Nodes.Add(fileNode)
                End If
            Next
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("No se pudo acceder a: " & folderPath & vbCrLf & ex.Message)
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Both buttons only rebuild the tree, picking up files added or removed since the form loaded.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CargarDirectorio("M:\Plantillas_SYDANIA\Documentos Privavia")
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CargarDirectorio("M:\Plantillas_SYDANIA\Documentos Privavia")
    End Sub

    Private Sub TreeViewDW_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeViewDW.AfterSelect
        Dim selectedItemPath As String = e.Node.Tag
        plantillaPath = e.Node.Tag.ToString()
        ' plantillaPath is set for every selection, but the preview only runs for existing files
        ' whose name ends with .docx or .doc, compared case-sensitively.
        If File.Exists(selectedItemPath) Then
            If selectedItemPath.EndsWith(".docx") OrElse selectedItemPath.EndsWith(".doc") Then
                DisplayDocxInWebBrowser(selectedItemPath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Previews the template without touching it: the file is copied to the local Temp folder and
    ''' the copy is opened in a hidden Word instance. Its markers are replaced with the current
    ''' worker fields, and it is saved as filtered HTML that the browser control then loads.
    ''' </summary>
    Private Sub DisplayDocxInWebBrowser(filePath As String)
        Dim wordApp As Microsoft.Office.Interop.Word.Application = Nothing
        Try
            If Not File.Exists(filePath) Then
                MessageBox.Show($"El archivo no existe: {filePath}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' The copy keeps the template's file name and overwrites any earlier copy of the same
            ' name.
            Dim tempDocxPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Temp", Path.GetFileName(filePath))
            File.Copy(filePath, tempDocxPath, True)
            ' Fixed name, so each preview overwrites the previous HTML.
            Dim tempHtmlPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Temp", "tempDoc.html")
            wordApp = New Microsoft.Office.Interop.Word.Application()
            With wordApp.Documents
                Dim doc As Microsoft.Office.Interop.Word.Document = .Open(tempDocxPath, False, False, Format:=WdOpenFormat.wdOpenFormatXMLDocument, Visible:=False, OpenAndRepair:=True, NoEncodingDialog:=True)
                ReemplazarTextoEnWord(doc)
                doc.SaveAs2(tempHtmlPath, Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatFilteredHTML)
                ' Closing without saving leaves the temp .docx unchanged; only the HTML carries
                ' the replacements.
                doc.Close(SaveChanges:=False)
            End With
            wordApp.Quit()
            wordApp = Nothing
            WebBrowserDW.Navigate(New Uri(tempHtmlPath).AbsoluteUri)
        Catch ex As Exception
            ' A failure after Word was created still tries to quit it; errors from Quit are
            ' swallowed so the original error message is the one shown.
            If wordApp IsNot Nothing Then
                Try
                    wordApp.Quit(SaveChanges:=False)
                Catch
                End Try
            End If
            MessageBox.Show($"Error al mostrar/converter el documento: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each key is matched literally over the whole document body, and wdReplaceAll with
    ''' wdFindContinue replaces every occurrence. Before any worker is loaded, DNIDW markers become
    ''' "0" and name markers become empty. The two date markers use the picker's short and long date
    ''' formats of the current culture.
    ''' </summary>
    Private Sub ReemplazarTextoEnWord(ByRef doc As Microsoft.Office.Interop.Word.Document)
        Dim reemplazos As New Dictionary(Of String, String) From {
            {"«M098»", DNIDW},
            {"«M038»", DNIDW},
            {"«M100»", NombrecompDW},
            {"«M037»", NombrecompDW},
            {"«M044»", DateTimePickerDW.Value.ToShortDateString},
            {"«M035»", Ape1DW},
            {"«M036»", Ape2DW},
            {"«M034»", NombreDW},
            {"«M046»", FechanacDW},
            {"«M057»", DateTimePickerDW.Value.ToLongDateString}
        }

        For Each reemplazo In reemplazos
            With doc.Content.Find
                .Text = reemplazo.Key
                .Replacement.Text = reemplazo.Value
                .Forward = True
                .Wrap = WdFindWrap.wdFindContinue
                .Execute(Replace:=WdReplace.wdReplaceAll)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Releases a COM wrapper, then forces a full collection and waits for pending finalizers
    ''' before returning.
    ''' </summary>
    Private Sub ReleaseComObject(obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch
            obj = Nothing
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    Private Sub TextBoxTraDW_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTraDW.TextChanged
        ' The search runs only once the text is longer than three characters: typing "GARC"
        ' searches, "GAR" does not and leaves the list as it was.
        If Len(TextBoxTraDW.Text) > 3 Then
            ListBoxDW.Visible = True

            Me.Cursor = Cursors.WaitCursor

            ' Re-maps the company here so the search uses the combo's current label; an unlisted
            ' label keeps the previous EmpresaDW.
            Select Case ComboBoxEmpDW.Text
                Case "ETT"
                    EmpresaDW = "1"
                Case "OUTSOURCING"
                    EmpresaDW = "3"
                Case "ALDETALLE"
                    EmpresaDW = "5"
                Case "RIARYS"
                    EmpresaDW = "6"
                Case "HORECA"
                    EmpresaDW = "9"
                Case "EDUCA"
                    EmpresaDW = "4"
            End Select

            If ConexionSYDANIA.State <> ConnectionState.Open Then ConexionSYDANIA.Open()
            ' Lists workers of the chosen company that are not blocked (trbloqueado NULL or 'N')
            ' and whose full name contains the typed text anywhere, ordered by name.
            Dim SqlComandovalidacion As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trbloqueado IS NULL OR trbloqueado = 'N') AND trempresa = @empresa AND TRNOMBRECOMPLETO LIKE @nombre ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            SqlComandovalidacion.Parameters.AddWithValue("@empresa", EmpresaDW)
            SqlComandovalidacion.Parameters.AddWithValue("@nombre", "%" & TextBoxTraDW.Text & "%")

            Dim Adaptador As New SqlDataAdapter(SqlComandovalidacion)
            Dim DTTT As New DataTable
            Adaptador.Fill(DTTT)

            ' The binding shows full names and exposes TRTRABAJADOR as SelectedValue, which
            ' ListBoxDW_Click reads.
            ListBoxDW.DataSource = DTTT
            ListBoxDW.DisplayMember = ("TRNOMBRECOMPLETO")
            ListBoxDW.ValueMember = ("TRTRABAJADOR")
            ConexionSYDANIA.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub ListBoxDW_Click(sender As Object, e As EventArgs) Handles ListBoxDW.Click
        ' SelectedValue is the TRTRABAJADOR of the clicked row, set up by the binding in
        ' TextBoxTraDW_TextChanged.
        TTIDW = ListBoxDW.SelectedValue
        TextBoxTTIDW.Text = TTIDW
        CargarDatosTrabajador()
    End Sub
    ''' <summary>
    ''' Loads the clicked worker's record for the current company into the form-level fields that
    ''' the preview, GenerarPDF and the send button read.
    ''' </summary>
    Private Sub CargarDatosTrabajador()
        Me.Cursor = Cursors.WaitCursor
        If ConexionSYDANIA.State <> ConnectionState.Open Then ConexionSYDANIA.Open()

        Dim SqlComandoSelect As New SqlCommand("SELECT TOP 1 * FROM TRABAJADOR WHERE TRTRABAJADOR = @id AND trempresa = @empresa", ConexionSYDANIA)
        SqlComandoSelect.Parameters.AddWithValue("@id", TTIDW)
        SqlComandoSelect.Parameters.AddWithValue("@empresa", EmpresaDW)

        Dim Adaptador As New SqlDataAdapter(SqlComandoSelect)
        Dim Datos As New DataTable
        Adaptador.Fill(Datos)

        If Datos.Rows.Count > 0 Then
            Dim tra As DataRow = Datos.Rows(0)

            NombrecompDW = tra("TRNOMBRECOMPLETO").ToString.Trim
            Ape1DW = tra("TRAPELLIDO1").ToString.Trim
            Ape2DW = tra("TRAPELLIDO2").ToString.Trim
            DNIDW = tra("TRNIF").ToString.Trim
            NombreDW = tra("TRNOMBRE").ToString.Trim
            CentroDW = Convert.ToInt32(tra("TRCENTRO"))
            FechanacDW = tra("TRFECHANAC").ToString.Trim
            ' Setting this text fires TextBoxTraDW_TextChanged again. That runs a new search,
            ' shows the list, and closes the shared connection, so nothing after this line may use
            ' ConexionSYDANIA.
            TextBoxTraDW.Text = NombrecompDW
        End If
        ' Close on an already closed connection does nothing, so this call is harmless after the
        ' re-search has closed it.
        ConexionSYDANIA.Close()
        ' Hidden after the name assignment above, because that assignment's re-search makes the
        ' list visible again.
        ListBoxDW.Visible = False
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub TextBoxTTIDW_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxTTIDW.KeyPress
        ' Enter (character 13) triggers the lookup; marking it handled keeps the key from reaching
        ' the text box.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            BuscarTrabajadorPorID()
        End If
    End Sub
    ''' <summary>
    ''' Same lookup as CargarDatosTrabajador but keyed by the typed ID. TTIDW is read back from the
    ''' record as an integer, so the ID box is normalised: typed " 42 " is shown as "42".
    ''' </summary>
    Private Sub BuscarTrabajadorPorID()
        If ConexionSYDANIA.State <> ConnectionState.Open Then ConexionSYDANIA.Open()

        Dim SqlComandoSelect As New SqlCommand("SELECT TOP 1 * FROM TRABAJADOR WHERE TRTRABAJADOR = @id AND trempresa = @empresa", ConexionSYDANIA)
        SqlComandoSelect.Parameters.AddWithValue("@id", TextBoxTTIDW.Text.Trim)
        SqlComandoSelect.Parameters.AddWithValue("@empresa", EmpresaDW)

        Dim Adaptador As New SqlDataAdapter(SqlComandoSelect)
        Dim Datos As New DataTable
        Adaptador.Fill(Datos)

        If Datos.Rows.Count > 0 Then
            Dim tra As DataRow = Datos.Rows(0)

            TTIDW = Convert.ToInt32(tra("TRTRABAJADOR"))
            NombrecompDW = tra("TRNOMBRECOMPLETO").ToString.Trim
            Ape1DW = tra("TRAPELLIDO1").ToString.Trim
            Ape2DW = tra("TRAPELLIDO2").ToString.Trim
            DNIDW = tra("TRNIF").ToString.Trim
            NombreDW = tra("TRNOMBRE").ToString.Trim
            CentroDW = Convert.ToInt32(tra("TRCENTRO"))
            FechanacDW = tra("TRFECHANAC").ToString.Trim

            ' This assignment fires the name search, which reopens and closes the shared
            ' connection and shows the list; the list is hidden again just below.
            TextBoxTraDW.Text = NombrecompDW
            TextBoxTTIDW.Text = TTIDW.ToString
            ListBoxDW.Visible = False

        Else
            ' With no match, the previously loaded worker fields stay as they were.
            MessageBox.Show("No se encontró un trabajador con ese ID.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ConexionSYDANIA.Close()
    End Sub

    ''' <summary>
    ''' Opens the template itself in a hidden Word instance and replaces the same markers as the
    ''' preview. It saves the result to a temp .docx so the template is not overwritten, exports
    ''' that to a temp PDF and copies it to the network share. Returns the share path, or an empty
    ''' string after showing a message on any failure, which the caller tests.
    ''' </summary>
    Private Function GenerarPDF() As String
        If String.IsNullOrEmpty(plantillaPath) OrElse Not File.Exists(plantillaPath) Then
            MessageBox.Show("No se ha seleccionado una plantilla válida.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If

        ' Fixed temp names, so each run overwrites the previous temp files.
        Dim tempWordPath As String = Path.Combine(Path.GetTempPath(), "temp_document.docx")
        Dim tempPdfPath As String = Path.Combine(Path.GetTempPath(), "temp_document.pdf")
        Dim Dia As String = DateTimePickerDW.Value.ToString("dd")
        Dim Mes As String = DateTimePickerDW.Value.ToString("MM")
        Dim Ano As String = DateTimePickerDW.Value.ToString("yyyy")
        Dim Segundos As String = DateTime.Now.Second.ToString("D2")
        ' Example: DNI "A1", company "3", worker 42, picker digits DDMMYYYY and current second 7
        ' give "A1-3PRL42DDMMYYYY07". Only the seconds vary within a day, so two runs for the same
        ' worker and date in the same second produce the same name.
        PorraDocDW = $"{DNIDW}-{EmpresaDW}PRL{TTIDW}{Dia}{Mes}{Ano}{Segundos}"
        ' The share host comes from AsignacionVariables.rutacapIP; this path is also the one the
        ' database later reads the file from.
        Dim rutaGuardado = "\\" + AsignacionVariables.rutacapIP + "\datos\Documentos para enviar\" + PorraDocDW + ".pdf"
        If Not File.Exists(plantillaPath) Then
            MessageBox.Show("No se encontró la plantilla: " & plantillaPath, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If
        Dim wordApp As Microsoft.Office.Interop.Word.Application = Nothing
        Try
            wordApp = New Microsoft.Office.Interop.Word.Application()
            With wordApp.Documents
                Dim doc As Microsoft.Office.Interop.Word.Document = .Open(plantillaPath)
                Dim reemplazos As New Dictionary(Of String, String) From {
                    {"«M098»", DNIDW},
                    {"«M038»", DNIDW},
                    {"«M100»", NombrecompDW},
                    {"«M037»", NombrecompDW},
                    {"«M044»", DateTimePickerDW.Value.ToShortDateString},
                    {"«M035»", Ape1DW},
                    {"«M036»", Ape2DW},
                    {"«M034»", NombreDW},
                    {"«M046»", FechanacDW},
                    {"«M057»", DateTimePickerDW.Value.ToLongDateString}
                }

                For Each reemplazo In reemplazos
                    With doc.Content.Find
                        .Text = reemplazo.Key
                        .Replacement.Text = reemplazo.Value
                        .Forward = True
                        .Wrap = WdFindWrap.wdFindContinue
                        .Execute(Replace:=WdReplace.wdReplaceAll)
                    End With
                Next

                ' Saving under the temp name moves the open document away from the template file
                ' before it is closed.
                doc.SaveAs2(tempWordPath)
                ' Exports for print quality, without bookmarks, with structure tags and bitmaps
                ' for fonts that cannot be embedded, and not as PDF/A.
                doc.ExportAsFixedFormat(
                OutputFileName:=tempPdfPath,
                ExportFormat:=WdExportFormat.wdExportFormatPDF,
                OpenAfterExport:=False,
                OptimizeFor:=WdExportOptimizeFor.wdExportOptimizeForPrint,
                Range:=WdExportRange.wdExportAllDocument,
                Item:=WdExportItem.wdExportDocumentContent,
                CreateBookmarks:=WdExportCreateBookmarks.wdExportCreateNoBookmarks,
                DocStructureTags:=True,
                BitmapMissingFonts:=True,
                UseISO19005_1:=False
            )
                doc.Close(SaveChanges:=False)
            End With
            wordApp.Quit()
            wordApp = Nothing
            ' Overwrites any file of the same name already on the share.
            File.Copy(tempPdfPath, rutaGuardado, True)
            Return rutaGuardado
        Catch ex As Exception
            If wordApp IsNot Nothing Then
                Try
                    wordApp.Quit(SaveChanges:=False)
                Catch
                End Try
            End If
            MessageBox.Show("Error al generar el PDF: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Needs a loaded worker and builds the PDF through GenerarPDF. It then uses its own connection
    ''' to register the PDF in DOCUMENTOS, add a DETALLEDOCUMENTOS row and load the file into the
    ''' record.
    ''' </summary>
    Private Sub ButtonEnviarBD_Click(sender As Object, e As EventArgs) Handles ButtonEnviarBD.Click
        If DNIDW = "0" Then
            MessageBox.Show("No hay trabajador seleccionado.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim pdfPath As String = GenerarPDF()
        ' An empty result means GenerarPDF has already shown its own error, so this message
        ' follows it.
        If String.IsNullOrEmpty(pdfPath) OrElse Not File.Exists(pdfPath) Then
            MessageBox.Show("No se pudo generar el PDF correctamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim ConexionDB As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionDB.Open()
        Dim FechaActual As String = ""
        Try
            Dim cmdFecha As New SqlCommand("SELECT GETDATE() AS FECHASERVER", ConexionDB)
            Dim readerFecha As SqlDataReader = cmdFecha.ExecuteReader()
            If readerFecha.Read() Then
                ' Server time formatted as ISO 8601 with milliseconds in the invariant culture, so
                ' the string parameters below convert to a date whatever the client culture; the
                ' same value fills every date column.
                FechaActual = Convert.ToDateTime(readerFecha("FECHASERVER")).ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture)
            End If
            readerFecha.Close()
        Catch ex As Exception
            MessageBox.Show("Error obteniendo fecha del servidor: " & ex.Message)
            ConexionDB.Close()
            Return
        End Try

        Try
            ' The PDF name is the key: if a row with that name exists, it is flagged with
            ' DSCONTADOR = '1' and no second row is inserted.
            Dim checkCmd As New SqlCommand("SELECT COUNT(*) FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc", ConexionDB)
            checkCmd.Parameters.AddWithValue("@nombredoc", PorraDocDW & ".pdf")
            Dim count As Integer = Convert.ToInt32(checkCmd.ExecuteScalar())
            If count = 0 Then
                ' Start, end and access dates all receive the same server time.
                Dim queryInsertDoc As New SqlCommand(
              "INSERT INTO DOCUMENTOS (DSFECHAINI, DSTIPODOC, DSIDTRABAJADOR, DSIDEMPLEADO, DSNOMBREDOC, DSEMPRESA, DSCENTRO, DSFECHAFIN, DSFECHAACC) " &
              "VALUES (@fecha, 22, @trabajador, @empleado, @nombredoc, @empresa, @centro, @fecha, @fecha)", ConexionDB)
                queryInsertDoc.Parameters.AddWithValue("@fecha", FechaActual)
                queryInsertDoc.Parameters.AddWithValue("@trabajador", Convert.ToString(TTIDW))
                queryInsertDoc.Parameters.AddWithValue("@empleado", AsignacionVariables.IDEmpleado)
                queryInsertDoc.Parameters.AddWithValue("@nombredoc", PorraDocDW & ".pdf")
                queryInsertDoc.Parameters.AddWithValue("@empresa", Convert.ToString(EmpresaDW))
                queryInsertDoc.Parameters.AddWithValue("@centro", Convert.ToString(CentroDW))
                queryInsertDoc.ExecuteNonQuery()
            Else
                Dim queryUpdateDoc As New SqlCommand("UPDATE DOCUMENTOS SET DSCONTADOR = '1' WHERE DSNOMBREDOC = @nombredoc", ConexionDB)
                queryUpdateDoc.Parameters.AddWithValue("@nombredoc", PorraDocDW & ".pdf")
                queryUpdateDoc.ExecuteNonQuery()
            End If
            ' DSID is read back by name, so this covers both the freshly inserted row and an
            ' existing one; if several rows share the name, ExecuteScalar returns the first row's
            ' value.
            Dim obtenerIDCmd As New SqlCommand("SELECT DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombredoc", ConexionDB)
            obtenerIDCmd.Parameters.AddWithValue("@nombredoc", PorraDocDW & ".pdf")
            Dim iddocumento As String = Convert.ToString(obtenerIDCmd.ExecuteScalar())
            ' A detail row is added on every send, including repeats of an existing name.
            Dim queryDetalleDoc As New SqlCommand(
          "INSERT INTO DETALLEDOCUMENTOS (DDPIDDOCUMENTO, DDPIDPETICIONSG, DDPIDTRABAJADOR, DDPTIPOESTADO, DDPFECHAMOV, DDPIDEMPLEADO) " &
          "VALUES (@iddocumento, '0', @trabajador, '1', @fecha, @empleado)", ConexionDB)
            queryDetalleDoc.Parameters.AddWithValue("@iddocumento", iddocumento)
            queryDetalleDoc.Parameters.AddWithValue("@trabajador", Convert.ToString(TTIDW))
            queryDetalleDoc.Parameters.AddWithValue("@fecha", FechaActual)
            queryDetalleDoc.Parameters.AddWithValue("@empleado", AsignacionVariables.IDEmpleado)
            queryDetalleDoc.ExecuteNonQuery()
            ' OPENROWSET BULK runs on SQL Server, so the share path must be reachable from the
            ' database server. Single quotes in the path are doubled to keep it a valid T-SQL
            ' literal.
            Dim updateBlobCmd As New SqlCommand(
          "UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & pdfPath.Replace("'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO) WHERE DSID = @iddocumento", ConexionDB)
            updateBlobCmd.Parameters.AddWithValue("@iddocumento", iddocumento)
            updateBlobCmd.ExecuteNonQuery()
            MessageBox.Show("Documento enviado a la base de datos correctamente.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Error durante el guardado en BD: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ConexionDB.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Keeps EmpresaDW in step with the combo; an unlisted label leaves the previous code, and
    ''' already loaded worker fields are not cleared when the company changes.
    ''' </summary>
    Private Sub ComboBoxEmpDW_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEmpDW.SelectedIndexChanged
        Select Case ComboBoxEmpDW.Text
            Case "ETT"
                EmpresaDW = "1"
            Case "OUTSOURCING"
                EmpresaDW = "3"
            Case "ALDETALLE"
                EmpresaDW = "5"
            Case "RIARYS"
                EmpresaDW = "6"
            Case "HORECA"
                EmpresaDW = "9"
            Case "EDUCA"
                EmpresaDW = "4"
        End Select
    End Sub

End Class
