' Builds and opens a PDF preview of a free-form document for one worker. The preview button
' validates the form, looks the worker up in the trabajador table, asks for any start, end or
' return dates that the body text calls for, fills the remaining # placeholders into a second rich
' text box and writes that text to an A4 PDF on a network share. Two checkbox handlers keep the
' two signer options exclusive, and the checked one decides which hidden signature marker follows
' the body. The preview shares state with the rest of the class through fields such as empandt,
' valorCentroDL, PorraDoc and FECHADL. Buttonmesant and BtnMasivo are shown only after a preview
' has been written, and two small helpers colour one word and copy a range of lines between text
' boxes.
Imports System.IO
Imports System.Text.RegularExpressions
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class DocumentoLibre
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking one signer box clears the other and unchecking one checks the other, so after any
    ''' change exactly one of the two is checked. The nested event finds the first box already in
    ''' the matching state, so the toggling stops after one round.
    ''' </summary>
    Private Sub CheckBoxfirtra_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxfirtra.CheckedChanged
        If CheckBoxfirtra.Checked = True Then
            CheckBoxfirtraemp.Checked = False
        Else
            CheckBoxfirtraemp.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the handler above; together the pair keep the two signer options exclusive.
    ''' </summary>
    Private Sub CheckBoxfirtraemp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxfirtraemp.CheckedChanged
        If CheckBoxfirtraemp.Checked = True Then
            CheckBoxfirtra.Checked = False
        Else
            CheckBoxfirtra.Checked = True
        End If
    End Sub

    Private Sub Buttonmesant_Click(sender As Object, e As EventArgs) Handles Buttonmesant.Click
        individual1 = 0
        envioDocumento()
    End Sub
    ''' <summary>
    ''' Colours only the first match of palabra in RichTextBoxcuerpo2. Find with no options ignores
    ''' case, and when nothing matches the text is left untouched.
    ''' </summary>
    Private Sub CambiarColorPalabra(palabra As String, colorPalabra As Color)
        ' Guarda la posición inicial del cursor
        Dim posInicial As Integer = RichTextBoxcuerpo2.SelectionStart

        ' Encuentra la primera ocurrencia de la palabra en el texto
        Dim pos As Integer = RichTextBoxcuerpo2.Find(palabra)
        If pos >= 0 Then
            ' Selecciona la palabra y cambia su color
            RichTextBoxcuerpo2.Select(pos, palabra.Length)
            RichTextBoxcuerpo2.SelectionColor = colorPalabra
            ' Putting back a zero-length selection at the saved position restores the caret that
            ' the temporary selection moved.
            RichTextBoxcuerpo2.Select(posInicial, 0)
        End If
    End Sub
    ''' <summary>
    ''' Validation runs first. Each failure shows a message, restores the default cursor and leaves
    ''' before anything is queried or written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Buttonvisualiza.Click
        Dim pdfDoc As iTextSharp.text.Document
        Dim pdfWrite As PdfWriter
        Dim doc As CClassPDFPageuf

        ' Reset on every preview so a new PDF never starts from a value left by an earlier one.
        contapag = 0

        ' Once either box has changed, the handlers above never leave both unchecked, so this
        ' catches a form where no signer option was chosen yet.
        If (CheckBoxfirtraemp.Checked = False And CheckBoxfirtra.Checked = False) Then
            MsgBox("No se ha puesto quien tiene que firmar el documento")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If ComboBoxTipoDoc.Text.Trim = "" Then
            MsgBox("No se ha puesto el tipo de documento")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If RichTextBoxtitulo.Text.Trim = "" Then
            MsgBox("No se ha puesto el titulo del documento")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If RichTextBoxcuerpo.Text.Trim = "" Then
            MsgBox("No se ha puesto el cuerpo del documento")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The logo choice starts as the company code and becomes "0" below when the no-logo box is
        ' checked.
        quelogousar = empandt
        Dim empresadoc2
        ' Any code not listed leaves empresadoc2 as Nothing, and String.Replace with a null value
        ' then simply removes #Empresa from the text.
        Select Case empandt
            Case "1"
                empresadoc2 = "PRIVAVIA STAFF HOTEL E.T.T."
            Case "3"
                empresadoc2 = "PRIVAVIA OUTSOURCING"
            Case "5"
                empresadoc2 = "PRIVAVIA AL DETALLE"
            Case "6"
                empresadoc2 = "GALVONOR DREAMS"
            Case "4"
                empresadoc2 = "APRENDE Y CRECE"
            Case "9"
                empresadoc2 = "GESTION HOSTELERA INTEGRAL"
        End Select

        If CheckBoxsinlogo.Checked = True Then
            quelogousar = "0"
        End If

        Dim sql22
        ' Filters by the centre parameter unless the structure box is checked. In that case the
        ' centre is fixed to 99, and @centro, though still supplied, is not referenced.
        sql22 = " and trcentro = @centro"
        If CheckBoxestruc.Checked = True Then
            sql22 = "and trcentro = 99 "
        End If

        Dim connection11 As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        connection11.Open()
        Dim Sqlinss As New SqlClient.SqlCommand("SELECT * FROM no3001.dbo.trabajador
                WHERE trtrabajador = @trabajador and trempresa = @empresa " & sql22 & "", connection11)
        Sqlinss.Parameters.AddWithValue("@trabajador", TextBoxdocttitra.Text.Trim)
        ' Concatenating with an empty string turns Nothing into "", so the parameter always has a
        ' value.
        Sqlinss.Parameters.AddWithValue("@empresa", empandt & "")
        Sqlinss.Parameters.AddWithValue("@centro", valorCentroDL & "")
        Dim dat As New SqlClient.SqlDataAdapter(Sqlinss)
        Dim result2 As New DataTable
        ' The Finally block closes the connection both after a successful fill and when the Catch
        ' exits early.
        Try
            dat.Fill(result2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador. Operación cancelada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        Finally
            connection11.Close()
        End Try

        ' Only the first matching row is read later, so extra rows are ignored.
        If result2.Rows.Count = 0 Then
            MsgBox("Trabajador no valido. Operación cancelada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        ' Find ignores case while Replace matches exactly, so a placeholder typed in a different
        ' case prompts for a date but stays in the text.
        Dim posicion As Integer = RichTextBoxcuerpo.Find("#finicio")
        If posicion <> -1 Then
            Do While True
                Fechadeinicio = InputBox("Esctibe la fecha de inicio en formato DDMMAAAA (Ejemp. 01012024)", "", "")
                ' Only the length is checked. Cancelling the box returns an empty string, so the
                ' prompt repeats until eight characters are entered.
                If Len(Fechadeinicio) = 8 Then
                    Exit Do
                Else
                    MsgBox("Fecha inicio incorrecta")
                End If
            Loop
            ' The pieces are cut by position and rejoined with slashes, so 01012024 becomes
            ' 01/01/2024 and the output keeps the order of the input.
            Dim anodoc As String = Mid(Fechadeinicio, 1, 2)
            Dim mesdoc As String = Mid(Fechadeinicio, 3, 2)
            Dim diadoc As String = Mid(Fechadeinicio, 5, 4)
            Fechadeinicio = anodoc & "/" & mesdoc & "/" & diadoc
            ' The placeholder is replaced in the source box itself, so a later preview of the same
            ' text finds no #finicio and does not ask again.
            RichTextBoxcuerpo.Text = RichTextBoxcuerpo.Text.Replace("#finicio", Fechadeinicio)
        End If

        Dim posicion2 As Integer = RichTextBoxcuerpo.Find("#ffin")
        If posicion2 <> -1 Then
            Do While True
' The GoTo jumps back to the prompt just as the loop would, so this block behaves like the
' start-date one.
FFIN:
                Fechadefin = InputBox("Esctibe la fecha de fin en formato DDMMAAAA (Ejemp. 01012024)", "", "")
                If Len(Fechadefin) = 8 Then
                    Exit Do
                Else
                    MsgBox("Fecha fin incorrecta")
                    GoTo FFIN
                End If
            Loop
            Dim anodoc As String = Mid(Fechadefin, 1, 2)
            Dim mesdoc As String = Mid(Fechadefin, 3, 2)
            Dim diadoc As String = Mid(Fechadefin, 5, 4)
            Fechadefin = anodoc & "/" & mesdoc & "/" & diadoc
            RichTextBoxcuerpo.Text = RichTextBoxcuerpo.Text.Replace("#ffin", Fechadefin)
        End If

        Dim posicion7 As Integer = RichTextBoxcuerpo.Find("#fregreso")
        If posicion7 <> -1 Then
' Unlike the two blocks above there is no loop here; the GoTo alone repeats the prompt until the
' length is eight.
FREGRESO:
            Fechaderegreso = InputBox("Esctibe la fecha de regreso en formato DDMMAAAA (Ejemp. 01012024)", "", "")
            If Len(Fechaderegreso) = 8 Then
            Else
                MsgBox("Fecha de regreso incorrecta")
                GoTo FREGRESO
            End If
            Dim anodoc As String = Mid(Fechaderegreso, 1, 2)
            Dim mesdoc As String = Mid(Fechaderegreso, 3, 2)
            Dim diadoc As String = Mid(Fechaderegreso, 5, 4)
            Fechaderegreso = anodoc & "/" & mesdoc & "/" & diadoc
            RichTextBoxcuerpo.Text = RichTextBoxcuerpo.Text.Replace("#fregreso", Fechaderegreso)
        End If


        ' Convert.ToString gives an empty string for a DBNull column, so missing worker data
        ' leaves the placeholders blank rather than failing.
        Dim dni3 As String = Convert.ToString(result2.Rows(0)("trnif"))
        Dim nom3 As String = Convert.ToString(result2.Rows(0)("trnombre"))
        Dim nomem3 As String = Convert.ToString(result2.Rows(0)("trnombrecompleto"))
        Dim dnisinco3 As String = Convert.ToString(result2.Rows(0)("trnif"))

        ' The date is cut from its string form by position, which assumes a format like dd/MM/yyyy
        ' HH:mm:ss. For 15/03/2024 10:25:37 this gives 15, 03, 2024 and, from positions 18-19, the
        ' seconds 37.
        Dim diaTexto = Mid(DateTimePickerdocfech.Value, 1, 2)
        Dim mesTexto = Mid(DateTimePickerdocfech.Value, 4, 2)
        Dim annoTexto = Mid(DateTimePickerdocfech.Value, 7, 4)
        Dim annoTexto2 = Mid(DateTimePickerdocfech.Value, 18, 2)

        Dim Fechamasiva = diaTexto & "/" & mesTexto & "/" & annoTexto

        FECHADL = Fechamasiva

        ' The first replace reads the original body and the rest build on RichTextBoxcuerpo2, so
        ' the source box keeps #Nombre, #Fecha, #DNI, #Empresa and #Completo for the next preview.
        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo.Text.Replace("#Nombre", nom3)
        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Fecha", Fechamasiva)
        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#DNI", dni3)
        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Empresa", empresadoc2)
        RichTextBoxcuerpo2.Text = RichTextBoxcuerpo2.Text.Replace("#Completo", nomem3)

        ' File name key: worker 123, company 1, IDEmpleado 7 and the date above give
        ' 123-1Doc71503202437.
        PorraDoc = Trim(TextBoxdocttitra.Text.Trim) & "-" & empandt & "Doc" & Trim(IDEmpleado) & Trim(diaTexto) & Trim(mesTexto) & Trim(annoTexto) & annoTexto2
        tituloDL = RichTextBoxtitulo.Text

        Dim valorempresa2 As Integer = Convert.ToInt32(empandt)
        Dim valorcentro2 As Integer = Convert.ToInt32(valorCentroDL)

        Dim srcFile As String = My.Application.Info.DirectoryPath
        ' FileMode.Create below overwrites any earlier preview with the same name on this share.
        Dim rutica As String = "\\" & rutacapIP & "\datos\fotos\" & PorraDoc & ".pdf"

        Dim color1 As New BaseColor(218, 141, 27)
        Dim color2 As New BaseColor(0, 74, 75)
        Dim color3 As New BaseColor(139, 18, 2)

        pdfDoc = New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)

        ' With FileShare.None this throws if the PDF is already open in a viewer. The error is
        ' shown here and the preview stops.
        Try
            pdfWrite = PdfWriter.GetInstance(pdfDoc, New FileStream(rutica, FileMode.Create, FileAccess.Write, FileShare.None))
        Catch ex As Exception
            MsgBox("No se ha podido crear el documento de visualización" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        'Titulo, autor , fecha y tema del PDF
        pdfDoc.AddTitle("DOCUMENTO")
        pdfDoc.AddAuthor("")
        pdfDoc.AddCreationDate()
        pdfDoc.AddSubject("")
        ' Margins of 45 left, 28.5 right, 120 top and 100 bottom points keep body text out of the
        ' top and bottom bands.
        pdfDoc.SetMargins(45, 28.5, 120, 100)

        'Fuerte para imprimir texto
        Dim cat As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        Dim ccc As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, color3)
        Dim cif As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, color2)
        Dim cpd As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)

        Dim pdfTable As PdfPTable = New PdfPTable(10)

        Dim dni As Object() = New Object(10) {}

        doc = New CClassPDFPageuf
        ' A failure while attaching the page event ends the preview here.
        Try
            ' Set before pdfDoc.Open so the page event also receives the events of the first page.
            pdfWrite.PageEvent = doc
        Catch ex As Exception
            MsgBox("Tienes abierto el documento de visualización, cierralo antes de darle visualizar" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'Abrir el documento de PDF
        pdfDoc.Open()

        Dim emp As BaseColor
        emp = New BaseColor(218, 141, 27)

        'Establece el width del pdfTable
        pdfTable.WidthPercentage = 100

        'Establece el ancho de las columnas
        Dim columnWidths As Single() = New Single(9) {20, 12, 80, 50, 16, 30, 15, 30, 15, 60}
        pdfTable.SetWidths(columnWidths)


        Dim ValorDeTotales = 0
        'FUNCIONES PARA URL
        Dim chunk1 As New Chunk("Android")
        chunk1.SetAnchor("https://play.google.com/store/apps/details?id=com.example.trabajador")

        Dim chunk2 As New Chunk("Iphone")
        chunk2.SetAnchor("https://apps.apple.com/es/app/example/id0000000000")
        chunk1.Font.IsItalic()
        chunk2.Font.IsItalic()
        chunk1.Font.Size = 8
        chunk2.Font.Size = 8
        chunk2.Font.Color = BaseColor.BLUE
        chunk1.Font.Color = BaseColor.BLUE
        ' Contador de página
        Dim pageCount As Integer = 1
        Dim TodasVariables = ""
        Dim ValorSeparador As Integer = 0


        Dim ultimopasoreal = ""

        Dim cb As PdfContentByte = pdfWrite.DirectContent

        Dim cl As New iTextSharp.text.pdf.ColumnText(cb)
        Dim cl2 As New iTextSharp.text.pdf.ColumnText(cb)
        Dim fontNormal = iTextSharp.text.FontFactory.GetFont("Helvetica", 10, iTextSharp.text.Font.NORMAL)
        Dim fontWhite = iTextSharp.text.FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.WHITE)
        Dim fontBlue = New iTextSharp.text.Font(iTextSharp.text.Font.HELVETICA, 10, iTextSharp.text.Font.NORMAL, BaseColor.BLUE)

        Dim textoCuerpo As String = RichTextBoxcuerpo2.Text
        Dim pattern As String = "(http|https)://[^\s]+"
        Dim regexEnlace As New Regex(pattern)

        ' Crear un objeto Paragraph
        Dim parrafo As New Paragraph()

        ' Variable para realizar un seguimiento de la última posición del enlace agregado
        Dim ultimaPosicion As Integer = 0

        ' Buscar los enlaces web en el texto
        For Each coincidencia As Match In regexEnlace.Matches(textoCuerpo)
            ' Agregar el texto antes del enlace
            If coincidencia.Index > ultimaPosicion Then
                parrafo.Add(New Chunk(textoCuerpo.Substring(ultimaPosicion, coincidencia.Index - ultimaPosicion), fontNormal))
            End If

            ' Agregar el enlace con estilo diferente
            parrafo.Add(New Chunk(coincidencia.Value, fontBlue))

            ' Actualizar la última posición del enlace agregado
            ultimaPosicion = coincidencia.Index + coincidencia.Length
        Next

        ' Agregar cualquier texto restante
        If ultimaPosicion < textoCuerpo.Length Then
            ' Covers the text after the last address, or the whole body when no address matched.
            parrafo.Add(New Chunk(textoCuerpo.Substring(ultimaPosicion), fontNormal))
        End If

        ' Agregar el párrafo al documento
        pdfDoc.Add(parrafo)

        ' The same single-newline paragraph is added four times to leave four blank lines before
        ' the signature marker.
        Dim doblesaltolinea As New Paragraph()
        doblesaltolinea.Add(Chunk.NEWLINE)
        pdfDoc.Add(doblesaltolinea)
        pdfDoc.Add(doblesaltolinea)
        pdfDoc.Add(doblesaltolinea)
        pdfDoc.Add(doblesaltolinea)

        If CheckBoxfirtra.Checked = True Then
            ' White text keeps the marker invisible on the page while it remains in the PDF text;
            ' the leading spaces move it to the right.
            pdfDoc.Add(New Paragraph("                             ##Trabajador", fontWhite))
        Else
            pdfDoc.Add(New Paragraph("                   ##Sellos", fontWhite))
        End If

        Dim StColu() As stColumna = New stColumna(1) {}
        ' DATOS PARA EMPLEADO AREA SEPARACION
        StColu(0).MargenIzquierdo = 35.0
        StColu(0).MargenDerecho = 570.0

        ' Indicamos la zona del ColumnText en la que se tiene que escribir en el PDF
        ' Indicamos también que el texto se justificará.
        'PRIMER RECTUANGULO
        cl.SetSimpleColumn(StColu(0).MargenDerecho, 80, StColu(0).MargenIzquierdo, pdfDoc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)

        'Vamos  imprimiendo el contenido mientras haya texto y espacio en la columna
        Dim i As Integer = 0

        Dim variRetFl1 As Integer = 0

        'Utilizamos el ColumnText.Go() para comprobar si existe más texto por escribir
        'En el caso de que ya no exista más texto que escribir, Go() nos devuelve el valor
        'ColumnText.NO_MORE_TEXT

        variRetFl1 = cl.Go()

        ' Closing finishes the PDF on the share before it is opened, so the viewer never reads a
        ' half-written file.
        pdfDoc.Close()

        ' Opens the finished PDF with the application Windows associates with .pdf files.
        Process.Start(rutica)
        Buttonmesant.Visible = True
        BtnMasivo.Visible = True

    End Sub

    ''' <summary>
    ''' Lines are numbered from 1, so startLine 2 and endLine 3 append source Lines(1) and Lines(2),
    ''' each ending in vbCrLf, to the destination. An out-of-range start or end returns without
    ''' appending anything, and a start beyond the end appends an empty string.
    ''' </summary>
    Private Sub TransferLines(ByVal sourceRichTextBox As RichTextBox, ByVal destinationRichTextBox As RichTextBox, ByVal startLine As Integer, ByVal endLine As Integer)
        If startLine < 1 Or endLine > sourceRichTextBox.Lines.Count() Then
            ' La primera línea debe ser la 1 y no la 0
            Return
        End If

        Dim textoSeleccionado As String = ""

        For i As Integer = startLine To endLine
            ' Every copied line gets vbCrLf, so the appended block always ends with a line break,
            ' including after the last line.
            textoSeleccionado &= sourceRichTextBox.Lines(i - 1) & vbCrLf
        Next

        destinationRichTextBox.AppendText(textoSeleccionado)
    End Sub


End Class
