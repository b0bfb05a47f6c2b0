' Copies every cell value of one DataGridView1PETT row, in column order, into an ArrayList.
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Runtime.ExceptionServices
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class PuntearETT
    Inherits System.Windows.Forms.Form

    Private Function GetValues(ByVal rowIndex As Integer) As ArrayList
        ' Indexes outside 0 to Rows.Count - 1 return Nothing instead of throwing, so callers must
        ' check.
        If rowIndex < 0 OrElse rowIndex > DataGridView1PETT.Rows.Count - 1 Then
            Return Nothing
        End If

        ' size is the last column index, not the count: with 5 columns it is 4, and the loop reads
        ' cells 0 to 4.
        Dim size As Integer = DataGridView1PETT.ColumnCount - 1

        Dim values As New ArrayList(size)

        For i As Integer = 0 To size
            values.Add(DataGridView1PETT.Rows(rowIndex).Cells(i).Value)
        Next

        Return values
    End Function

End Class
