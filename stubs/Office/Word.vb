' Stand-in for Microsoft.Office.Interop.Word: a document is its paragraphs' text, read from a .docx (or a text file) and saved as .docx, filtered HTML, text or PDF.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Word

    Public Enum WdOpenFormat
        wdOpenFormatXMLDocument = 9
    End Enum

    Public Enum WdSaveFormat
        wdFormatFilteredHTML = 10
    End Enum

    Public Enum WdFindWrap
        wdFindContinue = 1
    End Enum

    Public Enum WdReplace
        wdReplaceNone = 0
        wdReplaceOne = 1
        wdReplaceAll = 2
    End Enum

    Public Enum WdExportFormat
        wdExportFormatPDF = 17
    End Enum

    Public Enum WdExportOptimizeFor
        wdExportOptimizeForPrint = 0
    End Enum

    Public Enum WdExportRange
        wdExportAllDocument = 0
    End Enum

    Public Enum WdExportItem
        wdExportDocumentContent = 0
    End Enum

    Public Enum WdExportCreateBookmarks
        wdExportCreateNoBookmarks = 0
    End Enum

    Public Class Application
        Public ReadOnly Property Documents As New Documents

        ''' <summary>
        ''' SaveChanges is ignored and every open document is simply dropped without being saved,
        ''' whereas Word saves, discards or prompts according to that argument.
        ''' </summary>
        Public Sub Quit(Optional SaveChanges As Object = Nothing)
            Documents.Items.Clear()
        End Sub
    End Class

    Public Class Documents
        Friend ReadOnly Items As New List(Of Document)

        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Visible As Object = Nothing, Optional OpenAndRepair As Object = Nothing,
                             Optional NoEncodingDialog As Object = Nothing) As Document
            ' Every optional argument, ReadOnly and Format included, is ignored in this stub, and
            ' any file that does not start with "PK" is read as plain text lines.
            Dim doc As New Document(WordFile.Read(CStr(FileName)))
            Items.Add(doc)
            Return doc
        End Function
    End Class

    Public Class Document
        Friend ReadOnly Parrafos As List(Of String)

        Friend Sub New(parrafos As List(Of String))
            Me.Parrafos = parrafos
        End Sub

        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me)
            End Get
        End Property

        ''' <summary>Filtered HTML when asked for, else by the file's extension: .docx, .htm/.html, .pdf, or plain text.</summary>
        Public Sub SaveAs2(FileName As Object, Optional FileFormat As Object = Nothing)
            Dim ruta = CStr(FileName)
            Dim ext = Path.GetExtension(ruta).ToLowerInvariant()
            ' The format is picked from the extension here, whereas Word's SaveAs2 without
            ' FileFormat writes its default document format whatever the name ends in.
            If FileFormat IsNot Nothing AndAlso CInt(FileFormat) = WdSaveFormat.wdFormatFilteredHTML OrElse ext = ".htm" OrElse ext = ".html" Then
                WordFile.WriteHtml(Parrafos, ruta)
            ElseIf ext = ".docx" OrElse ext = ".docm" OrElse ext = ".dotx" Then
                WordFile.WriteDocx(Parrafos, ruta)
            ElseIf ext = ".pdf" Then
                WordFile.WritePdf(Parrafos, ruta)
            Else
                File.WriteAllLines(ruta, Parrafos)
            End If
        End Sub

        Public Sub ExportAsFixedFormat(OutputFileName As String, ExportFormat As WdExportFormat, Optional OpenAfterExport As Boolean = False,
                                       Optional OptimizeFor As WdExportOptimizeFor = WdExportOptimizeFor.wdExportOptimizeForPrint,
                                       Optional Range As WdExportRange = WdExportRange.wdExportAllDocument,
                                       Optional Item As WdExportItem = WdExportItem.wdExportDocumentContent,
                                       Optional CreateBookmarks As WdExportCreateBookmarks = WdExportCreateBookmarks.wdExportCreateNoBookmarks,
                                       Optional DocStructureTags As Boolean = True, Optional BitmapMissingFonts As Boolean = True,
                                       Optional UseISO19005_1 As Boolean = False)
            ' ExportFormat and every option are ignored, so the output is always a PDF, whereas
            ' Word can also export XPS.
            WordFile.WritePdf(Parrafos, OutputFileName)
        End Sub

        ''' <summary>
        ''' The empty body leaves the document in Documents.Items and never saves or prompts, unlike
        ''' Word, which removes a closed document from the collection.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public ReadOnly Property Find As New Find(Me)

        Public ReadOnly Property Text As String
            Get
                ' Unlike Word, the last paragraph gets no closing paragraph mark here.
                Return String.Join(vbCr, _doc.Parrafos)
            End Get
        End Property

        Friend ReadOnly Property Documento As Document
            Get
                Return _doc
            End Get
        End Property
    End Class

    Public Class Find
        Private ReadOnly _rango As Range
        Public Property Text As String = ""
        Public ReadOnly Property Replacement As New Replacement
        Public Property Forward As Boolean = True
        Public Property Wrap As WdFindWrap

        Friend Sub New(rango As Range)
            _rango = rango
        End Sub

        ''' <summary>Finds Text in the document's paragraphs and, when asked, puts Replacement.Text in its place (the first or every one).</summary>
        Public Function Execute(Optional FindText As Object = Nothing, Optional ReplaceWith As Object = Nothing, Optional Replace As Object = Nothing) As Boolean
            Dim buscado = If(FindText Is Nothing, Text, CStr(FindText))
            Dim nuevo = If(ReplaceWith Is Nothing, Replacement.Text, CStr(ReplaceWith))
            Dim modo = If(Replace Is Nothing, WdReplace.wdReplaceNone, CType(CInt(Replace), WdReplace))
            If String.IsNullOrEmpty(buscado) Then Return False
            Dim parrafos = _rango.Documento.Parrafos
            Dim hallado = False
            For i = 0 To parrafos.Count - 1
                ' The search is always ordinal and case-sensitive within one paragraph; Forward
                ' and Wrap are ignored, and the range is not moved to the match as it would be in
                ' Word.
                Dim p = parrafos(i).IndexOf(buscado, StringComparison.Ordinal)
                If p < 0 Then Continue For
                hallado = True
                If modo = WdReplace.wdReplaceNone Then Exit For
                If modo = WdReplace.wdReplaceAll Then
                    parrafos(i) = parrafos(i).Replace(buscado, If(nuevo, ""))
                Else
                    parrafos(i) = parrafos(i).Substring(0, p) & nuevo & parrafos(i).Substring(p + buscado.Length)
                    Exit For
                End If
            Next
            Return hallado
        End Function
    End Class

    Public Class Replacement
        Public Property Text As String = ""
    End Class

    Friend Module WordFile
        Private ReadOnly W As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"

        ''' <summary>A .docx gives the text of each paragraph of word/document.xml; any other file, its lines.</summary>
        Friend Function Read(ruta As String) As List(Of String)
            Dim bytes = File.ReadAllBytes(ruta)
            If bytes.Length < 2 OrElse bytes(0) <> AscW("P"c) OrElse bytes(1) <> AscW("K"c) Then
                Return File.ReadAllLines(ruta).ToList()
            End If
            Using zip As New ZipArchive(New MemoryStream(bytes), ZipArchiveMode.Read)
                Using s = zip.GetEntry("word/document.xml").Open()
                    Dim xml = XDocument.Load(s)
                    Dim parrafos As New List(Of String)
                    For Each p In xml.Descendants(W + "p")
                        Dim sb As New StringBuilder
                        For Each e In p.Descendants()
                            If e.Name = W + "t" Then sb.Append(e.Value)
                            If e.Name = W + "tab" Then sb.Append(vbTab)
                            If e.Name = W + "br" Then sb.Append(vbLf)
                        Next
                        parrafos.Add(sb.ToString())
                    Next
                    Return parrafos
                End Using
            End Using
        End Function

        Friend Sub WriteDocx(parrafos As List(Of String), ruta As String)
            Dim cuerpo = New XElement(W + "body", parrafos.Select(Function(t) New XElement(W + "p", New XElement(W + "r", New XElement(W + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), t)))))
            Dim doc = New XDocument(New XElement(W + "document", New XAttribute(XNamespace.Xmlns + "w", W.NamespaceName), cuerpo))
            Using fs = File.Create(ruta), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                Escribe(zip, "[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/></Types>")
                Escribe(zip, "_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>")
                Escribe(zip, "word/document.xml", doc.Declaration?.ToString() & doc.ToString(SaveOptions.DisableFormatting))
            End Using
        End Sub

        Private Sub Escribe(zip As ZipArchive, nombre As String, texto As String)
            Using w As New StreamWriter(zip.CreateEntry(nombre).Open(), New UTF8Encoding(False))
                w.Write(texto)
            End Using
        End Sub

        Friend Sub WriteHtml(parrafos As List(Of String), ruta As String)
            Dim sb As New StringBuilder("<html><head><meta charset=""utf-8""></head><body>")
            For Each t In parrafos
                sb.Append("<p>").Append(WebUtility.HtmlEncode(t)).Append("</p>")
            Next
            sb.Append("</body></html>")
            File.WriteAllText(ruta, sb.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>One PDF paragraph per document paragraph, written with the iTextSharp package.</summary>
        Friend Sub WritePdf(parrafos As List(Of String), ruta As String)
            Using fs = File.Create(ruta)
                Dim pdf As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(pdf, fs)
                pdf.Open()
                For Each t In parrafos
                    pdf.Add(New iTextSharp.text.Paragraph(If(t = "", " ", t)))
                Next
                pdf.Close()
            End Using
        End Sub
    End Module

End Namespace
