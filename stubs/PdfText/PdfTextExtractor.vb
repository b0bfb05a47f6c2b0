' Stand-in for iTextSharp.text.pdf.parser.PdfTextExtractor (not in iTextSharp.LGPLv2.Core): the page is copied out of the PdfReader and its text read by PdfPig.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

Namespace iTextSharp.text.pdf.parser

    Public NotInheritable Class PdfTextExtractor

        Private Sub New()
        End Sub

        ''' <summary>The text of one page (from 1), in the order it is drawn, lines separated by a line feed.</summary>
        Public Shared Function GetTextFromPage(reader As PdfReader, pageNumber As Integer) As String
            Dim bytes As Byte()
            Using ms As New MemoryStream()
                Dim doc As New Document(reader.GetPageSizeWithRotation(pageNumber))
                Dim copia As New PdfCopy(doc, ms)
                doc.Open()
                copia.AddPage(copia.GetImportedPage(reader, pageNumber))
                doc.Close()
                bytes = ms.ToArray()
            End Using
            Using pdf = UglyToad.PdfPig.PdfDocument.Open(bytes)
                Return ContentOrderTextExtractor.GetText(pdf.GetPage(1)).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            End Using
        End Function

    End Class

End Namespace
