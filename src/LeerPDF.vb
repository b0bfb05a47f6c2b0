Imports System
Imports System.Text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports iTextSharp.text.pdf.parser
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient


''' <summary>
''' Reads a PDF's text and writes code pairs into TextBox1.
''' </summary>
Public Class LeerPDF
  Dim POSICION As Object
  Dim Paginaestoy As Object = 1
  Dim SSPDF As Object
  Dim SSPDF2 As Object
  Dim SSPDF3 As Object
  Dim primera As Object = 0
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    recorrePaginas("c:\BelteLio\ssett.pdf")
  End Sub
  Public Sub recorrePaginas(archivo As String)
    Dim regexSSPDF As New Regex("\d{8}[A-Z]")
    Dim regexnavision As New Regex("[A-Z]\d{8}")

    Dim lectorPdf As New PdfReader(archivo)
    Dim numeroPaginas As Integer = lectorPdf.NumberOfPages
    Dim cadenaTexto As String

    Dim texto As String
    RichTextBox1.Clear()
    TextBox1.Clear()
    For pageCont = 1 To numeroPaginas
      texto = PdfTextExtractor.GetTextFromPage(lectorPdf, pageCont)
      ' The round trip through UTF-8 keeps every character of the extracted text.
      texto = Encoding.UTF8.GetString(
      Encoding.Convert(Encoding.UTF8, Encoding.UTF8, Encoding.UTF8.GetBytes(texto)))


      ' All pages are joined into one text, so the offsets below count from the start of the
      ' document, not the page.
      RichTextBox1.Text += texto



    Next
    lectorPdf.Close()

0:
    ' Paginaestoy starts at 1, so a file with at least one page is scanned.
    Do Until numeroPaginas < Paginaestoy
      cadenaTexto = RichTextBox1.Text
      For j = 1 To Len(cadenaTexto)
        ' The scan runs up to the last character of the text.
        If Mid(cadenaTexto, j, 9) = "DIAS COT." Then
          SSPDF = Mid(cadenaTexto, j + 10, 2)
          SSPDF2 = Mid(cadenaTexto, j + 13, 10)

          SSPDF3 = SSPDF + SSPDF2
          primera = 1
          Dim v As Integer
          For v = 1 To 500
            If (Mid(cadenaTexto, j + v, 4) = "ALTA" Or Mid(cadenaTexto, j + v, 4) = "BAJA") Then
              ' The code is read from the PDF text just after the status word.
              Dim NAVISION3 As String = Mid(cadenaTexto, j + v + 5, 10)

              ' The text is appended, so every pair stays visible.
              TextBox1.Text += SSPDF3 + " " + NAVISION3 & vbNewLine


              Exit For
            End If




          Next
          'Primer SSPDF, es obligatorio que se ultiliza al principio para el resto


          For jj = 1 To 500
            If Mid(cadenaTexto, j + jj, 1) = vbLf Then
              SSPDF = Mid(cadenaTexto, j + jj + 10, 2)

              SSPDF2 = Mid(cadenaTexto, j + jj + 13, 10)

              SSPDF3 = SSPDF + SSPDF2
            End If
          Next
          'PASA LOS NAVISION Y SSPDF A PARTIR DE LA PRIMERA VEX YA QUE SI LOS SSPDF EMPIEZAN DESDE EL PRIMER ULTIMO
          ' Starts after the pair written above and stops at the next "DIAS COT.", so each pair is
          ' written once.
          For z = If(v > 500, 501, v + 1) To 500000
            If Mid(cadenaTexto, j + z, 9) = "DIAS COT." Then Exit For

            If (Mid(cadenaTexto, j + z, 4) = "ALTA" Or Mid(cadenaTexto, j + z, 4) = "BAJA") Then
              Dim NAVISION2 As String = Mid(cadenaTexto, j + z + 5, 10)
              If primera = 0 Then
                SSPDF = Mid(cadenaTexto, j + 10, 2)
                SSPDF2 = Mid(cadenaTexto, j + 13, 10)

                SSPDF3 = SSPDF + SSPDF2
              End If

              TextBox1.Text += SSPDF3 + " " + NAVISION2 & vbNewLine

              If Mid(cadenaTexto, j + z, 14) = "CODIFICACIONES" Then
                Paginaestoy = Paginaestoy + 1
                ' Restarts the scan from the beginning of the text with the page counter
                ' increased. The loop ends once the counter passes the page count.
                GoTo 0
              End If

            End If

            For z1 = 1 To 50
              If Mid(txtFichero.Text, j + z1, 14) = "CODIFICACIONES" Then
                Dim FIND As Integer = 0

              End If
            Next

          Next


        End If
      Next
      Exit Do
    Loop
  End Sub

End Class
