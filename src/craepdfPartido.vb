' Splits one combined PDF into one PDF per person ID found in its text. It then lists those files
' against the worker table and stores the selected ones, with their bytes, in the DOCUMENTOS
' tables. btnAbrirPDF_Click sets rutaPDF and NombreCompleto, and both the extraction and the final
' move depend on them. btnExtraer_Click runs ExtraerYDividirPDF in the background, which groups
' page numbers by ID and builds file names; it then copies those pages into a Doc_Extraidos_
' folder for the chosen type. btnCargar_Click reads company, centre and ID from fixed positions in
' each file name and looks up the worker. btnGuardarPDF_Click inserts the records for the selected
' rows, loads each file, moves it to an Enviados folder, and moves the original once every row has
' been stored.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Net.Dns
Imports System.Text.Encoding
Imports System.IO
Imports System.IO.Directory
Imports System.Text.RegularExpressions
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.parser

Public Class craepdfPartido

    ''' <summary>
    ''' Full path of the combined PDF chosen in btnAbrirPDF_Click. Extraction reads it, and
    ''' btnGuardarPDF_Click moves it at the end.
    ''' </summary>
    Dim rutaPDF As String = ""
    ''' <summary>
    ''' File name with extension of that PDF, used as the target name when the original is moved to
    ''' "Completos enviados".
    ''' </summary>
    Dim NombreCompleto As Object = ""
    ''' <summary>
    ''' Folder last listed in the grid; the double-click handler joins it with the first column to
    ''' open a file.
    ''' </summary>
    Dim rutaCarpetaVer As String = ""

    ' Para Central
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)

    ' Para Privavia
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    ''' <summary>
    ''' Stores the chosen PDF in the shared fields and checks that the name starts with the company
    ''' and centre prefix.
    ''' </summary>
    Private Sub btnAbrirPDF_Click(sender As Object, e As EventArgs) Handles btnAbrirPDF.Click

        OpenFileDialog1.Filter = "Archivos PDF|*.pdf"
        ' The dialog starts on the share folder built from rutacapIP, the same base folder the
        ' other handlers use.
        OpenFileDialog1.InitialDirectory = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            rutaPDF = OpenFileDialog1.FileName
            lblRuta.Text = "PDF seleccionado: " & rutaPDF
            ' Kept apart from rutaPDF because the final move needs the bare name as the
            ' destination file name.
            NombreCompleto = IO.Path.GetFileName(rutaPDF)
        Else
            ' On cancel, any earlier rutaPDF stays in place and still drives extraction.
            Exit Sub
        End If

        Dim strNombreCompleto As String
        strNombreCompleto = IO.Path.GetFileNameWithoutExtension(rutaPDF)

        'comprobamos si tiene el formato correcto, tiene que tener al principio el codigo de empresa y centro
        Dim FicheroCodEmpresa As String
        ' Takes up to the first two characters; a one-character name gives only one.
        FicheroCodEmpresa = Microsoft.VisualBasic.Mid(strNombreCompleto, 1, 2)
        ' This is a string comparison, so "05" passes, while "ab" fails because letters sort after
        ' "99". rutaPDF and the label are already set when the message shows.
        If FicheroCodEmpresa < "0" Or FicheroCodEmpresa > "99" Then
            MessageBox.Show("El fichero no ha sido renombrado. Tiene que tener el formato de empresa y centro al principio, la forma es empresa 2 cifras y el centro 4, ejemplo 010001nombreficero.pdf")
            Exit Sub
        Else

        End If


    End Sub

    ' Metodo division asincrono
    ' Estructura que define cada trabajo
    Private Class TrabajoPdf
        ''' <summary>
        ''' The ID text exactly as first matched on a page, for example "12345678Z" or "X1234567L".
        ''' </summary>
        Public Property DNI As String
        ''' <summary>
        ''' One-based page numbers in ascending order, each listed once, because pages are scanned
        ''' from first to last.
        ''' </summary>
        Public Property Paginas As List(Of Integer)
        ''' <summary>
        ''' File name only; the copy step joins it with the destination folder.
        ''' </summary>
        Public Property NombreArchivo As String
    End Class
    ''' <summary>
    ''' Carries the jobs from the reading phase to the copying phase, with the step count for the
    ''' progress bar.
    ''' </summary>
    Private Class ResultadoDivision
        Public Property Trabajos As List(Of TrabajoPdf)
        ''' <summary>
        ''' Sum of the page counts over all IDs. A page that holds two IDs counts once for each,
        ''' since it is copied into both files.
        ''' </summary>
        Public Property TotalPasos As Integer
    End Class
    ''' <summary>
    ''' Reads the whole PDF and returns the planned output files without writing any; it runs on a
    ''' worker thread through Task.Run. It throws when no ID is found. The file names it builds keep
    ''' the six-character prefix followed by "_" and the nine-character ID, which is the layout
    ''' btnCargar_Click and btnGuardarPDF_Click parse.
    ''' </summary>
    Private Function ExtraerYDividirPDF(rutaPDF As String,
                                    carpetaDestino As String,
                                    tipoDocPDF As String,
                                    periodo As String,
                                    incluirNombre As Boolean,
                                    incluirCodigo As Boolean) As ResultadoDivision

        ' 1) Preparar estructura final
        Dim trabajos As New List(Of TrabajoPdf)

        '2) Extraer parte del nombre del archivo
        Dim FicheroCodEmpresa As String ' empresa_ + centro_
        Dim nombreSinExt As String
        ' The first six characters (two for company, four for centre) become the prefix of every
        ' output name; a shorter name is used whole.
        nombreSinExt = IO.Path.GetFileNameWithoutExtension(rutaPDF)
        ' Cogo las 6 primeras letras (Empresa 2 + centro 4 )
        FicheroCodEmpresa = If(nombreSinExt.Length > 6, nombreSinExt.Substring(0, 6), nombreSinExt)
        ' Como codEmpresa es numerico ejemplo el "05" -> 5
        Dim nCodEmp As Integer
        ' Turns the company digits into a number for the worker lookup, for example "05" becomes
        ' 5. If parsing fails, nCodEmp stays 0.
        Integer.TryParse(If(FicheroCodEmpresa.Length >= 2, FicheroCodEmpresa.Substring(0, 2), "0"), nCodEmp)

        '3) Agrupa las paginas por DNI
        Dim gruposPorDni As New Dictionary(Of String, List(Of Integer))(StringComparer.OrdinalIgnoreCase)
        '3.1) Abro el pdf
        '3.2) Leemos el pdf pagina a pagina
        '3.3) Miramos si la pagina contiene un DNI/NIE: X, Y o Z y 7 cifras, o bien 8 cifras, seguido de una letra
        '3.4) Si lo encuentra, comprueba si ya esta en el grupoPorDni, sino existe, crea una linea con el DNI y asigna la lista de paginas
        '3.5) y si ya existia, añade el numero de pagina
        Dim dniVision As New Regex("\b([XxYyZz]\d{7}|\d{8})[A-Za-z]\b", RegexOptions.Compiled)

        ' The reader is only used to extract text here; the copy phase opens its own reader on the
        ' same path.
        Using lectorTotal As New PdfReader(rutaPDF)
            Dim totalPaginas As Integer = lectorTotal.NumberOfPages
            ' iTextSharp numbers pages from 1, and these numbers are stored as is for
            ' GetImportedPage.
            For nPag = 1 To totalPaginas
                Dim textoDesde As String = PdfTextExtractor.GetTextFromPage(lectorTotal, nPag)
                ' The regex needs word boundaries on both sides, so an ID inside a longer run of
                ' digits or letters is not matched. Every match is nine characters long.
                Dim coincidenciasDni As MatchCollection = dniVision.Matches(textoDesde)
                For Each m As Match In coincidenciasDni
                    Dim dniHallado As String = m.Value
                    ' The dictionary ignores case, so "x1234567l" and "X1234567L" share one group,
                    ' whose key is the spelling seen first.
                    If Not gruposPorDni.ContainsKey(dniHallado) Then
                        gruposPorDni(dniHallado) = New List(Of Integer)()
                    End If
                    ' The check stops a page from being listed twice when the same ID appears more
                    ' than once on it.
                    If Not gruposPorDni(dniHallado).Contains(nPag) Then gruposPorDni(dniHallado).Add(nPag)
                Next
            Next

        End Using

        ' The caller's Catch shows this message; no folder content is written because copying has
        ' not started.
        If gruposPorDni.Count = 0 Then
            Throw New ApplicationException("No se encontró ningún DNI en el documento.")
        End If

        ' 4) Preparar datos de trabajo
        For Each kvp In gruposPorDni
            ' Dictionary order decides the job order, and so the order in which files are written.
            Dim dni As String = kvp.Key
            Dim paginas As List(Of Integer) = kvp.Value

            ' Opcional: añadir nombre/código al nombre final
            Dim sufijo As String = ""
            ' The database is queried once per distinct ID, and only when at least one suffix
            ' option is checked.
            If incluirNombre Or incluirCodigo Then

                ' Uses only the company number; the centre from the prefix is not part of this
                ' lookup.
                Dim datos = BuscarTrabajadorPorDni(dni, nCodEmp)

                If datos IsNot Nothing Then
                    ' With both options on, the name comes before the code, for example
                    ' "_NAME_123".
                    If incluirNombre AndAlso Not String.IsNullOrWhiteSpace(datos.Nombre) Then
                        sufijo &= "_" & SaneadoArchivo(datos.Nombre)
                    End If
                    ' The code is appended only when it is not blank; Convert.ToString of a null
                    ' column gives an empty string, which is skipped.
                    If incluirCodigo AndAlso Not String.IsNullOrWhiteSpace(datos.Codigo) Then
                        sufijo &= "_" & SaneadoArchivo(datos.Codigo)
                    End If
                Else
                    ' No se encontró el trabajador por DNI
                End If
            End If

            ' Nombre del archivo final, con el tipo de doc y la fecha
            Dim nombreArchivo As String = $"{SaneadoArchivo(FicheroCodEmpresa)}_{SaneadoArchivo(dni)}{sufijo}_{SaneadoArchivo(tipoDocPDF)}_{SaneadoArchivo(periodo)}.pdf"

            ' Añadir a la lista de trabajos
            trabajos.Add(New TrabajoPdf With {
            .DNI = dni,
            .Paginas = paginas,
            .NombreArchivo = nombreArchivo
        })
        Next

        ' 5) Calcular pasos para la barra (=nº de páginas totales que vamos a copiar)
        Dim totalPasos As Integer = gruposPorDni.Values.Sum(Function(lst) lst.Count)

        ' 6) Devolver resultado
        Dim res As New ResultadoDivision With {
        .Trabajos = trabajos,
        .TotalPasos = totalPasos
    }

        ' The caller reads TotalPasos to set the bar's Maximum before any page is copied.
        Return res
    End Function
    ' Clase interna para devolver datos del trabajador
    Private Class DatosTrabajador
        ''' <summary>
        ''' Worker code read from trtrabajador, as text.
        ''' </summary>
        Public Property Codigo As String
        ''' <summary>
        ''' Full name read from trnombrecompleto, as text.
        ''' </summary>
        Public Property Nombre As String
    End Class
    ''' <summary>
    ''' Returns the first matching worker for the ID and company, or Nothing. It runs on the
    ''' extraction worker thread and uses the shared ConexionPrivavia field. Fill opens that
    ''' connection when it is closed and closes it again afterwards.
    ''' </summary>
    Private Function BuscarTrabajadorPorDni(dni As String, empresa As Integer) As DatosTrabajador
        Dim sql As String =
        "SELECT TOP 1 trtrabajador, trnombrecompleto 
               FROM no3001.dbo.trabajador 
               WHERE trnif = @dni AND trempresa = @empresa"

        Using cmdDatos As New SqlCommand(sql, ConexionPrivavia)
            ' The ID is trimmed, although regex matches never carry spaces.
            cmdDatos.Parameters.AddWithValue("@dni", dni.Trim())
            cmdDatos.Parameters.AddWithValue("@empresa", empresa)
            Using adp As New SqlDataAdapter(cmdDatos)
                Dim tbDatos As New DataTable()
                adp.Fill(tbDatos)

                ' No row means no suffix for that file; the split still goes ahead.
                If tbDatos.Rows.Count = 0 Then
                    Return Nothing
                Else
                    ' Convert.ToString turns a database null into an empty string, so the caller's
                    ' blank checks skip it.
                    Return New DatosTrabajador With {
                    .Codigo = System.Convert.ToString(tbDatos.Rows(0)("trtrabajador")),
                    .Nombre = System.Convert.ToString(tbDatos.Rows(0)("trnombrecompleto"))
                }
                End If
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Replaces each character that Windows does not allow in a file name with "_" and trims the
    ''' result. For example, "A/B " becomes "A_B". The nombre argument must not be Nothing, because
    ''' its Length is read first.
    ''' </summary>
    Private Function SaneadoArchivo(nombre As String) As String
        Dim invalidos As Char() = IO.Path.GetInvalidFileNameChars()
        Dim sb As New StringBuilder(nombre.Length)
        For Each c As Char In nombre
            If invalidos.Contains(c) Then
                sb.Append("_")
            Else
                sb.Append(c)
            End If
        Next
        ' Trimming comes after the replacement, so outer spaces go but underscores that stand in
        ' for invalid characters stay.
        Return sb.ToString().Trim()
    End Function
    ''' <summary>
    ''' Lists every file in a chosen folder and adds one grid row per file with the worker found for
    ''' the company, centre and ID encoded in its name.
    ''' </summary>
    Private Sub btnCargar_Click(sender As Object, e As EventArgs) Handles btnCargar.Click

        ' Para ruta
        FolderBrowserDialog1.SelectedPath = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo"
        Dim nombreCompleto As String
        nombreCompleto = IO.Path.GetFileNameWithoutExtension(rutaPDF)

        Dim nombrefinal As String = nombreCompleto
        If nombreCompleto.Length > 6 Then
            nombrefinal = nombreCompleto.Substring(0, 6)
        End If
        ' The folder dialog is preset to the share base, and the user normally picks one of the
        ' Doc_Extraidos_ folders.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Dim rutaCarpeta As String = FolderBrowserDialog1.SelectedPath
            ' Stored so that a double-click can rebuild the full path of a listed file.
            rutaCarpetaVer = rutaCarpeta

            'Configuramos las columnas del datagriview
            DataGridViewVerPDF.Rows.Clear()
            ' Columns are rebuilt on every load. btnGuardarPDF_Click reads the cell "Nombre" by
            ' this column name.
            DataGridViewVerPDF.Columns.Clear()
            ' Agregar columnas
            DataGridViewVerPDF.Columns.Add("Nombre", "Nombre")
            ' Shows the name from trnombrecompleto, or "Trabajador no encontrado".
            DataGridViewVerPDF.Columns.Add("NombreTrabajador", "Nombre trabajador")
            ' Shows trtrabajador, or "0" when no worker matched.
            DataGridViewVerPDF.Columns.Add("SYDANIA", "Nº SYDANIA")
            ' Shows trbloqueado, with "N" when it is null or no worker matched.
            DataGridViewVerPDF.Columns.Add("BLQ", "BLQ")

            ' Obtener todos los archivos de la carpeta
            Dim archivos As String() = Directory.GetFiles(rutaCarpeta)
            ' Counts listed files, including those without a matching worker.
            Dim totalArchivos As Integer = 0 ' Contador para totalizar las filas cargadas

            ' Buscamos cada archivo
            For Each archivo As String In archivos
                ' Only the file name is parsed; the folder is not part of the lookup.
                Dim fileInfo As New FileInfo(archivo)

                Dim FicheroCodEmpresa As Integer
                ' The two-character string is converted to Integer on assignment, so "01" becomes
                ' 1. A name that does not start with digits raises a conversion error here.
                FicheroCodEmpresa = Mid(fileInfo.Name, 1, 2)

                Dim FicheroNif As String
                ' Characters 8 to 16 give the nine-character ID. For
                ' "010001_12345678Z_Nomina_X.pdf", that is "12345678Z", the part right after the
                ' underscore.
                FicheroNif = Microsoft.VisualBasic.Mid(fileInfo.Name, 8, 9)
                Dim FicheroCodCentro As Integer
                ' Characters 3 to 6 give the centre, so "0001" becomes 1.
                FicheroCodCentro = Microsoft.VisualBasic.Mid(fileInfo.Name, 3, 4)

                ' The query matches on ID, company and centre. It skips the ID 'Y0000000Z' and
                ' rows with no worker code.
                Dim sqlcod As New SqlCommand("select trtrabajador, trnombrecompleto, ISNULL(trbloqueado,'N') AS trbloqueado from no3001.dbo.trabajador where trnif = @nif and trempresa = @empresa  and trcentro = @centro and trnif not in ('Y0000000Z') and trtrabajador is not null", ConexionPrivavia)
                sqlcod.Parameters.AddWithValue("@nif", FicheroNif)
                ' CStr of the parsed number drops leading zeros, so the company is sent as "1",
                ' not "01".
                sqlcod.Parameters.AddWithValue("@empresa", CStr(FicheroCodEmpresa))
                sqlcod.Parameters.AddWithValue("@centro", CStr(FicheroCodCentro))
                ' A new command and adapter are made per file on the shared field connection; Fill
                ' opens and closes that connection.
                Dim adaptersqltrabajador As New SqlDataAdapter(sqlcod) ' orden sql
                Dim dttrabajador As New DataTable ' tabla pagos
                Try
                    ' If a query fails, the grid keeps the rows added so far, the method exits,
                    ' and the file count label is not updated.
                    adaptersqltrabajador.Fill(dttrabajador) ' rellenos sql adap
                Catch ex As Exception
                    MsgBox("No se ha podido encontrar pagos", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try


                ' Only the first matching worker is shown when several rows match.
                If dttrabajador.Rows.Count > 0 Then
                    'Si encontro trabajador
                    DataGridViewVerPDF.Rows.Add(fileInfo.Name, dttrabajador.Rows(0)("trnombrecompleto").ToString(), dttrabajador.Rows(0)("trtrabajador").ToString(), dttrabajador.Rows(0)("trbloqueado").ToString())
                Else
                    ' Placeholder values keep every file visible so it can still be selected and
                    ' sent.
                    DataGridViewVerPDF.Rows.Add(fileInfo.Name, "Trabajador no encontrado", "0", "N")
                End If

                ' Sumar 1 al contador por cada fila agregada
                totalArchivos += 1

            Next

            ' Asignar el total al label
            CuantosLB.Text = totalArchivos


        End If

    End Sub
    ' Si damos dos click al archivo
    Private Sub DataGridView1_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewVerPDF.CellMouseDoubleClick
        ' Verificamos que el clic sea sobre una celda válida (no en el encabezado)
        If e.RowIndex >= 0 Then
            ' Obtenemos la ruta completa del archivo a partir de la carpeta cargada y la primera columna
            Dim rutaArchivo As String = IO.Path.Combine(rutaCarpetaVer, DataGridViewVerPDF.Rows(e.RowIndex).Cells(0).Value.ToString())

            ' Intentamos abrir el archivo en la aplicación predeterminada
            If IO.File.Exists(rutaArchivo) Then
                ' Opens the file with whatever program the system associates with PDFs.
                Process.Start(rutaArchivo)
            Else
                ' The file may have been moved after the grid was loaded, for example by a send.
                MessageBox.Show("El archivo no existe: " & rutaArchivo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each selected grid row, this loads the matching file from the folder of the chosen type
    ''' into DOCUMENTOS and DETALLEDOCUMENTOS. It then moves the file to a sent folder. When every
    ''' row succeeds, it also moves the original combined PDF. It runs on the UI thread and keeps
    ''' the bar moving with DoEvents.
    ''' </summary>
    Private Sub btnGuardarPDF_Click(sender As Object, e As EventArgs) Handles btnGuardarPDF.Click

        ' Validación: Debe seleccionar el tipo de documento
        If CheckBoxIRPF.Checked = False And CheckBoxNomina.Checked = False And CheckBoxnomatras.Checked = False And
       CheckBoxnomliqui.Checked = False And CheckBoxnompaga.Checked = False Then
            ' The type decides both the source folder and the code stored in DSTIPODOC.
            MessageBox.Show("No se ha seleccionado que tipo de documento es en nombre archivo de salida.")
            Exit Sub
        End If

        ' Definir el tipo de documento basado en la selección
        Dim ContadorArchivosEnviados As Integer = 0    'Contador de archivos
        ' The code is written to DSTIPODOC. The check boxes are exclusive, but if several were
        ' checked the last matching If would win.
        Dim TipoDocumento As Integer = 0
        If CheckBoxIRPF.Checked = True Then TipoDocumento = 23
        If CheckBoxNomina.Checked = True Then TipoDocumento = 24
        If CheckBoxnomliqui.Checked = True Then TipoDocumento = 27
        If CheckBoxnomatras.Checked = True Then TipoDocumento = 28
        If CheckBoxnompaga.Checked = True Then TipoDocumento = 29
        Dim RutaDocumentoCarga As String
        Dim NombreDocumento As String = ""
        Dim NombreTrabajador As String = ""
        Dim empresa As Integer = 0
        Dim centro As Integer = 0
        ' First counts the selected rows; it is later reused as the number of rows processed.
        Dim Contador As Integer = 0
        ' Stays 0 when no worker is found, and is stored as is.
        Dim codTrabaj As Integer = 0

        ' SelectedRows only holds fully selected rows, so a cell-only selection counts as zero.
        For Each row As DataGridViewRow In DataGridViewVerPDF.SelectedRows
            Contador = Contador + 1
        Next

        ' Nothing is opened or changed when no row is selected.
        If Contador = 0 Then
            MessageBox.Show("No se ha seleccionado ningun trabajador")
            Exit Sub
        End If

        ' Configurar la barra de progreso
        ProgressBar1.Value = 0
        ' Each selected row is one step of the bar.
        ProgressBar1.Maximum = Contador
        Cursor = Cursors.WaitCursor

        ' From here it counts rows processed. At the end it equals the selected count, which is
        ' compared with the number of files stored.
        Contador = 0
        For Each row As DataGridViewRow In DataGridViewVerPDF.SelectedRows

            ' The file name in the grid is the key in DOCUMENTOS and also the name looked up in
            ' the type folder.
            NombreDocumento = Trim(row.Cells("Nombre").Value)
            ' Company and centre are parsed from the same positions as in btnCargar_Click, and the
            ' assignment to Integer drops leading zeros.
            empresa = Mid(row.Cells("Nombre").Value, 1, 2)
            centro = Mid(row.Cells("Nombre").Value, 3, 4)
            ' Despite the variable name, this is the nine-character ID used to look up the worker
            ' code.
            NombreTrabajador = Mid(row.Cells("Nombre").Value, 8, 9)

            ' Leer conforme el tipo de documento
            RutaDocumentoCarga = ""
            ' The file is read from the fixed share folder for the chosen type, not from the
            ' folder shown in the grid. These folder names must match "Doc_Extraidos_" &
            ' tipoDocPDF in btnExtraer_Click, letter case included.
            If TipoDocumento = 24 Then RutaDocumentoCarga = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Doc_Extraidos_Nomina\" & NombreDocumento
            If TipoDocumento = 23 Then RutaDocumentoCarga = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Doc_Extraidos_IRPF\" & NombreDocumento
            If TipoDocumento = 27 Then RutaDocumentoCarga = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Doc_Extraidos_Nomina_Liquidacion\" & NombreDocumento
            If TipoDocumento = 28 Then RutaDocumentoCarga = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Doc_Extraidos_Nomina_Atrasos\" & NombreDocumento
            If TipoDocumento = 29 Then RutaDocumentoCarga = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Doc_Extraidos_Nomina_Paga_Extra\" & NombreDocumento

            ' Incremented before the file check, so a row that fails counts as processed but not
            ' as sent.
            Contador = Contador + 1

            ' Nombre del archivo
            Dim nombreArchivo As String = NombreDocumento

            ' Verificar si hubo algún error en la lectura del archivo
            If String.IsNullOrEmpty(RutaDocumentoCarga) OrElse Not IO.File.Exists(RutaDocumentoCarga) Then
                ' Leaving here skips the remaining rows, the move of the original, and the
                ' clearing of the grid.
                MessageBox.Show("No se pudo abrir el PDF correctamente.",
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' Conectar a la base de datos
            Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
            ' This local connection hides the class field inside the loop, and each row opens its
            ' own.
            ConexionPrivavia.Open()

            'Obtenemos la fecha del servidor
            Dim FechaDoc As String = ""
            ' The time is taken from the database server, so every date stored for this row
            ' follows the server clock.
            Try
                Dim sqlFechaServer As String = "SELECT GETDATE() AS FECHASERVER"
                Dim cmdFechaServer As New SqlCommand(sqlFechaServer, ConexionPrivavia)
                Dim readerFechaServer As SqlDataReader = cmdFechaServer.ExecuteReader()

                If readerFechaServer.Read() Then
                    ' Formatted with the invariant culture as year-month-day, a "T", then the time
                    ' with milliseconds. The same string fills every date parameter below.
                    FechaDoc = CDate(readerFechaServer("FECHASERVER")).ToString("yyyy-MM-ddTHH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture)
                End If

                readerFechaServer.Close()
            Catch ex As Exception
                MessageBox.Show("Error obteniendo fecha del servidor: " & ex.Message)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            'Sacamos el trabajador a traves del DNI/NIE y obtenemos el SYDANIA
            codTrabaj = 0
            ' The worker code is looked up again with the company and centre; the grid column is
            ' not reused.
            Try
                ' Unlike the grid query, this one does not skip the ID 'Y0000000Z'.
                Dim sqlcod As String = "SELECT TRTRABAJADOR FROM NO3001.DBO.TRABAJADOR WHERE TRNIF = @nif and trempresa = @empresa and trcentro = @centro and TRTRABAJADOR is not null"
                Dim sqlCodigoTrabajador As New SqlCommand(sqlcod, ConexionPrivavia)
                sqlCodigoTrabajador.Parameters.AddWithValue("@nif", NombreTrabajador.Trim())
                sqlCodigoTrabajador.Parameters.AddWithValue("@empresa", empresa)
                sqlCodigoTrabajador.Parameters.AddWithValue("@centro", centro)

                Dim readercodigoTrabajador As SqlDataReader = sqlCodigoTrabajador.ExecuteReader() 'Leemos la cosulta y la asignamos
                If readercodigoTrabajador.Read() Then
                    ' The text value is converted on assignment to the Integer codTrabaj.
                    codTrabaj = readercodigoTrabajador("TRTRABAJADOR").ToString()
                End If

                readercodigoTrabajador.Close()
            Catch ex As Exception
                MessageBox.Show("Error obteniendo el SYDANIA del trabajador: " & ex.Message)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Proceso de inserción en la base de datos
            Try
                ' Verificar si el documento ya existe en la tabla de documentos
                Dim sqlVerificar As String = "SELECT COUNT(*) FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombre"
                ' A document is identified only by its file name. Sending the same name again
                ' takes the update branch instead of inserting a second row.
                Dim cmdVerificar As New SqlCommand(sqlVerificar, ConexionPrivavia)
                cmdVerificar.Parameters.AddWithValue("@nombre", nombreArchivo)
                ' ExecuteScalar returns the COUNT as the first column of the first row.
                Dim existeDocumento As Integer = System.Convert.ToInt32(cmdVerificar.ExecuteScalar())

                Dim cmdInsertarDocumentos As SqlCommand
                ' For a new name, the server time fills the start, end and access dates.
                If existeDocumento = 0 Then
                    ' Si el documento no existe, lo insertamos
                    Dim sqlInsertarDocumentos As String =
            "INSERT INTO DOCUMENTOS (DSFECHAINI, DSTIPODOC, DSIDTRABAJADOR, DSIDEMPLEADO, DSNOMBREDOC, DSEMPRESA, DSCENTRO, DSFECHAFIN, DSFECHAACC) " &
            "VALUES (@fecha, @tipo, @trabajador, @empleado, @nombre, @empresa, @centro, @fecha, @fecha)"

                    ' The worker code, employee, company and centre are stored only when the row
                    ' is first created.
                    cmdInsertarDocumentos = New SqlCommand(sqlInsertarDocumentos, ConexionPrivavia)
                    cmdInsertarDocumentos.Parameters.AddWithValue("@fecha", FechaDoc)
                    cmdInsertarDocumentos.Parameters.AddWithValue("@tipo", TipoDocumento)
                    cmdInsertarDocumentos.Parameters.AddWithValue("@trabajador", codTrabaj)
                    cmdInsertarDocumentos.Parameters.AddWithValue("@empleado", $"{IDEmpleado}")
                    cmdInsertarDocumentos.Parameters.AddWithValue("@nombre", nombreArchivo)
                    cmdInsertarDocumentos.Parameters.AddWithValue("@empresa", empresa)
                    cmdInsertarDocumentos.Parameters.AddWithValue("@centro", centro)
                    ' The document bytes are not set here; the OPENROWSET update below loads them.
                    cmdInsertarDocumentos.ExecuteNonQuery()
                Else
                    ' Si el documento ya existe, se actualiza el contador
                    Dim sqlUpdateContador As String = "UPDATE DOCUMENTOS SET DSCONTADOR = '1' WHERE DSNOMBREDOC = @nombre"
                    ' For an existing name, only DSCONTADOR is set to '1'. The type, worker and
                    ' dates keep their earlier values.
                    Dim cmdUpdateContador As New SqlCommand(sqlUpdateContador, ConexionPrivavia)
                    cmdUpdateContador.Parameters.AddWithValue("@nombre", nombreArchivo)
                    cmdUpdateContador.ExecuteNonQuery()
                End If

                ' Obtener el ID del documento insertado o existente
                Dim sqlObtenerId As String = "SELECT DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @nombre"
                ' The document id is looked up by name in both branches, so the detail insert and
                ' the file load target the same row.
                Dim cmdId As New SqlCommand(sqlObtenerId, ConexionPrivavia)
                cmdId.Parameters.AddWithValue("@nombre", nombreArchivo)
                ' ExecuteScalar returns the first DSID if the name matches several rows.
                Dim IdDocumentoInsertado As String = System.Convert.ToString(cmdId.ExecuteScalar())

                ' Inserción del documento en los detalles
                Dim sqlInsertarDetalle As String =
        "INSERT INTO DETALLEDOCUMENTOS (DDPIDDOCUMENTO, DDPIDPETICIONSG, DDPIDTRABAJADOR, DDPTIPOESTADO, DDPFECHAMOV, DDPIDEMPLEADO) " &
        "VALUES (@iddoc, '0', @trabajador, '1', @fecha, @empleado)"

                ' A detail row is added on every send, so sending the same name again adds another
                ' detail row.
                Dim cmdInsertarDetalle As New SqlCommand(sqlInsertarDetalle, ConexionPrivavia)
                cmdInsertarDetalle.Parameters.AddWithValue("@iddoc", IdDocumentoInsertado)
                cmdInsertarDetalle.Parameters.AddWithValue("@trabajador", codTrabaj)
                cmdInsertarDetalle.Parameters.AddWithValue("@fecha", FechaDoc)
                cmdInsertarDetalle.Parameters.AddWithValue("@empleado", $"{IDEmpleado}")
                cmdInsertarDetalle.ExecuteNonQuery()

                ' Insertar el archivo PDF
                Dim rutaBulk As String = RutaDocumentoCarga.Replace("'", "''")
                ' OPENROWSET BULK takes a literal file name, so the path goes into the SQL text
                ' with single quotes doubled. The SQL Server instance reads the file itself, so
                ' the share path must be reachable from the server.
                Dim sqlInsertarArchivo As String =
        $"UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '{rutaBulk}', SINGLE_BLOB) AS DSDOCUMENTO) WHERE DSID = @iddoc"


                Dim cmdInsertarArchivo As New SqlCommand(sqlInsertarArchivo, ConexionPrivavia)
                cmdInsertarArchivo.Parameters.AddWithValue("@iddoc", IdDocumentoInsertado)
                ' SINGLE_BLOB loads the whole file as one binary value into DSDOCUMENTO.
                cmdInsertarArchivo.ExecuteNonQuery()
                ' The row counts as sent once its bytes are stored, even if the move below fails.
                ContadorArchivosEnviados += 1

                ' Mover el archivo procesado a carpeta "Enviados..."
                Try
                    ' Definir la ruta de destino según tipo de documento
                    Dim rutaDestino As String = ""
                    ' IRPF goes to Enviados_IRPF; every other type goes to Enviados_nomina.
                    If TipoDocumento = 24 Then
                        rutaDestino = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Enviados_nomina\"
                    ElseIf TipoDocumento = 23 Then
                        rutaDestino = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Enviados_IRPF\"
                    ElseIf TipoDocumento = 27 Then
                        rutaDestino = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Enviados_nomina\"
                    ElseIf TipoDocumento = 28 Then
                        rutaDestino = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Enviados_nomina\"
                    ElseIf TipoDocumento = 29 Then
                        rutaDestino = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Enviados_nomina\"
                    End If

                    ' Si la carpeta de destino no existe, la creamos
                    If Not IO.Directory.Exists(rutaDestino) Then
                        ' CreateDirectory also creates any missing parent folders.
                        IO.Directory.CreateDirectory(rutaDestino)
                    End If

                    ' Definir la ruta completa del archivo destino
                    Dim rutaCompletaDestino As String = IO.Path.Combine(rutaDestino, NombreDocumento)

                    ' Mover el archivo desde el documento individual al directorio de destino
                    IO.File.Move(RutaDocumentoCarga, rutaCompletaDestino)

                Catch ex As Exception
                    ' A failed move only warns, and the loop goes on. File.Move also fails when
                    ' the destination already holds a file of that name.
                    MessageBox.Show("Error al mover el archivo: " & ex.Message, "Error al mover", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Cursor = Cursors.Default
                End Try

            Catch ex As Exception
                ' A database error on one row is shown, the loop goes on, and that row is not
                ' counted as sent.
                MessageBox.Show("Error durante el guardado en BD: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Cursor = Cursors.Default
            Finally
                ' Desconectar
                ConexionPrivavia.Close()
            End Try

            ' Actualizar la barra de progreso
            ProgressBar1.Value = Contador
            ' DoEvents lets the form repaint the bar during this UI-thread loop.
            Application.DoEvents()
        Next
        ' Mover el archivo original a la carpeta de completos enviados
        Dim rutaDestinoOriginal As String = ""
        ' The original goes to a fixed folder, whichever type was chosen.
        rutaDestinoOriginal = "\\" & rutacapIP & "\datos\Documentos para enviar\Documentos Privavia PDF\Documentos completo\Completos enviados\"

        If Not IO.Directory.Exists(rutaDestinoOriginal) Then
            IO.Directory.CreateDirectory(rutaDestinoOriginal)
        End If

        ' The original is moved only when every selected row was stored, and only if rutaPDF still
        ' exists.
        If ContadorArchivosEnviados = Contador AndAlso IO.File.Exists(rutaPDF) Then
            ' NombreCompleto holds the name with its extension, as set when the PDF was opened.
            Dim rutaCompletaOriginal As String = IO.Path.Combine(rutaDestinoOriginal, NombreCompleto)
            IO.File.Move(rutaPDF, rutaCompletaOriginal)
        End If
        ' The message reports the number stored, which may be lower than the number selected.
        MessageBox.Show(ContadorArchivosEnviados & " Documentos enviado a la base de datos correctamente.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The grid is emptied, so it must be loaded again before another send.
        DataGridViewVerPDF.Rows.Clear()
        DataGridViewVerPDF.Columns.Clear()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Together, the five check-box handlers make the type choice exclusive but allow none to be
    ''' checked. Unchecking another box raises its handler, which does nothing because that box is
    ''' now unchecked.
    ''' </summary>
    Private Sub CheckBoxNomina_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNomina.CheckedChanged
        If CheckBoxNomina.Checked = True Then
            CheckBoxIRPF.Checked = False
            CheckBoxnomliqui.Checked = False
            CheckBoxnomatras.Checked = False
            CheckBoxnompaga.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking IRPF clears the other four types.
    ''' </summary>
    Private Sub CheckBoxIRPF_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIRPF.CheckedChanged
        If CheckBoxIRPF.Checked = True Then
            CheckBoxNomina.Checked = False
            CheckBoxnomliqui.Checked = False
            CheckBoxnomatras.Checked = False
            CheckBoxnompaga.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking Nomina_Liquidacion clears the other four types.
    ''' </summary>
    Private Sub CheckBoxnomliqui_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxnomliqui.CheckedChanged
        If CheckBoxnomliqui.Checked = True Then
            CheckBoxNomina.Checked = False
            CheckBoxIRPF.Checked = False
            CheckBoxnomatras.Checked = False
            CheckBoxnompaga.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking Nomina_Atrasos clears the other four types.
    ''' </summary>
    Private Sub CheckBoxnomatras_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxnomatras.CheckedChanged
        If CheckBoxnomatras.Checked = True Then
            CheckBoxNomina.Checked = False
            CheckBoxIRPF.Checked = False
            CheckBoxnomliqui.Checked = False
            CheckBoxnompaga.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking Nomina_Paga_Extra clears the other four types.
    ''' </summary>
    Private Sub CheckBoxnompaga_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxnompaga.CheckedChanged
        If CheckBoxnompaga.Checked = True Then
            CheckBoxNomina.Checked = False
            CheckBoxIRPF.Checked = False
            CheckBoxnomliqui.Checked = False
            CheckBoxnomatras.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Splits the combined PDF into one file per ID. Reading, grouping and copying pages run in
    ''' the background.
    ''' </summary>
    Private Async Sub btnExtraer_Click(sender As Object, e As EventArgs) Handles btnFiltrar.Click

        ' 1) Validar selecciones básicas
        ' -------------------------------------------------------------------------
        If CheckBoxIRPF.Checked = False And CheckBoxNomina.Checked = False And
            CheckBoxnomatras.Checked = False And CheckBoxnomliqui.Checked = False And
            CheckBoxnompaga.Checked = False Then

            ' The type is needed for both the folder name and the output file names.
            MessageBox.Show("No se ha seleccionado qué tipo de documento es.")
            Exit Sub
        End If
        'controlamos que se ha puesto el periodo
        If String.IsNullOrWhiteSpace(TextBoxPeriodo.Text) Then
            ' The period becomes the last part of every output file name.
            MessageBox.Show("No se ha indicado el periodo.")
            Exit Sub
        End If
        ' Necesitamos un PDF seleccionado
        If String.IsNullOrWhiteSpace(rutaPDF) Then
            ' rutaPDF is set only by btnAbrirPDF_Click.
            MessageBox.Show("Primero selecciona un PDF.")
            Exit Sub
        End If

        ' 1.1) Determinar tipoDocPDF para carpeta y para el nombre de archivo
        ' -------------------------------------------------------------------------
        Dim tipoDocPDF As String = If(CheckBoxIRPF.Checked, "IRPF",
                                   If(CheckBoxNomina.Checked, "Nomina",
                                   If(CheckBoxnomliqui.Checked, "Nomina_Liquidacion",
                                   If(CheckBoxnomatras.Checked, "Nomina_Atrasos",
                                   If(CheckBoxnompaga.Checked, "Nomina_Paga_Extra", "")))))

        ' 2) Crear carpeta destino si no existe
        Dim carpetaDestino As String
        ' The folder sits beside the source PDF. A source in "...\Documentos completo" with Nomina
        ' gives "...\Documentos completo\Doc_Extraidos_Nomina".
        carpetaDestino = IO.Path.Combine(
            IO.Path.GetDirectoryName(rutaPDF),
            "Doc_Extraidos_" & tipoDocPDF
        )

        ' The folder exists before the background work starts, so the copy step can create files
        ' directly in it.
        If Not IO.Directory.Exists(carpetaDestino) Then
            IO.Directory.CreateDirectory(carpetaDestino)
        End If

        ' 3) Configurar barra de progreso y bloqueo de controles
        ' -------------------------------------------------------------------------
        ProgressBar1.Value = 0

        'Desactivamos los elementos que sobran mientras se está ejecutando el proceso
        Dim ctrlBloquear() As Control = {
            btnFiltrar,
            CheckBoxIRPF,
            CheckBoxNomina,
            CheckBoxnomliqui,
            CheckBoxnomatras,
            CheckBoxnompaga,
            CheckBoxPDFNomTra,
            CheckBoxPDFTTI,
            TextBoxPeriodo
        }
        ' The controls that feed the extraction are disabled for the whole run; Finally enables
        ' them again, even after an error.
        For Each c As Control In ctrlBloquear
            c.Enabled = False
        Next

        ' Exceptions from either background task come back at their Await and reach the Catch
        ' below.
        Try
            ' 4) Lanzar extracción + división en segundo plano.
            ' -------------------------------------------------------------------------
            Dim progresoGlobal As New Progress(Of Integer)(
        Sub(valor)
            ' Progress captures the UI context when it is created here, so this lambda runs on the
            ' UI thread. The check keeps Value within Maximum, which the setter requires.
            If valor <= ProgressBar1.Maximum Then
                ProgressBar1.Value = valor
            End If
        End Sub
    )

            ' Control values are read here on the UI thread because the worker threads must not
            ' touch the controls.
            Dim periodo As String = TextBoxPeriodo.Text.Trim()
            Dim incluirNombre As Boolean = CheckBoxPDFNomTra.Checked
            Dim incluirCodigo As Boolean = CheckBoxPDFTTI.Checked
            ' The first task only reads and plans, including any worker lookups; no output file is
            ' written yet.
            Dim resultado As ResultadoDivision = Await Task.Run(Function() ExtraerYDividirPDF(rutaPDF, carpetaDestino, tipoDocPDF, periodo, incluirNombre, incluirCodigo))
            ' Maximum is set from the total pages to copy. Math.Max keeps it at least 1.
            ProgressBar1.Maximum = Math.Max(1, resultado.TotalPasos)
            ' 5) Ahora, solo generamos (copiamos las páginas) los archivos
            '    para cada trabajador detectado.
            ' -------------------------------------------------------------------------
            Dim pasoActual As Integer = 0
            ' The second task writes the files and reports one step per page copied.
            Await Task.Run(Sub()
            ' Jobs run one after another, and each job reopens the source PDF.
            For Each trabajo As TrabajoPdf In resultado.Trabajos

                ' Creamos el PDF con las páginas detectadas
                Using lectorOrigen As New PdfReader(rutaPDF)
                    ' A new Document is made for each output file, because PdfCopy writes into one
                    ' document.
                    Dim docDestino As New iTextSharp.text.Document()
                    Dim rutaArchivoDestino As String = IO.Path.Combine(carpetaDestino, trabajo.NombreArchivo)

                    ' FileMode.Create overwrites an existing file of the same name, so running the
                    ' split again replaces earlier output.
                    Using fsDestino As New FileStream(rutaArchivoDestino, FileMode.Create, FileAccess.Write, FileShare.None),
                                  pdfCpy As New PdfCopy(docDestino, fsDestino)

                        ' The document must be open before PdfCopy accepts pages.
                        docDestino.Open()

                        For Each nPag In trabajo.Paginas
                            ' Page numbers come from the grouping phase and are one-based.
                            pdfCpy.AddPage(pdfCpy.GetImportedPage(lectorOrigen, nPag))
                            ' Only this worker thread changes pasoActual, so the count goes up by
                            ' one per copied page.
                            pasoActual += 1
                            ' Report posts to the UI thread asynchronously, so the bar can lag
                            ' behind the copying.
                            CType(progresoGlobal, IProgress(Of Integer)).Report(pasoActual)
                        Next

                        ' Closing the document finishes the PDF before the stream is disposed.
                        docDestino.Close()
                    End Using
                End Using
            Next
                           End Sub)

            ' Shown only after every file has been written.
            MessageBox.Show("Proceso completado. PDFs guardados en: " & carpetaDestino)
        Catch ex As Exception
            ' This also shows the "no ID found" exception thrown during extraction.
            MessageBox.Show("Error: " & ex.Message)
        Finally
            ' Runs after success or error, so the form is never left locked.
            For Each c As Control In ctrlBloquear
                c.Enabled = True
            Next
        End Try
    End Sub

End Class
