' After any column header click on the grid, rows whose VECES cell reads zero get white text,
' which hides those counts.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Color = System.Drawing.Color

Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    Private Sub DataGridViewRPNPTM_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewRPNPTM.ColumnHeaderMouseClick

        For Each _row As DataGridViewRow In DataGridViewRPNPTM.Rows
            ' Trim turns the cell value into a string before comparing, so "0" with spaces also
            ' matches; rows that don't match keep their current colour.
            If Trim(_row.Cells("VECES").Value) = "0" Then
                _row.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next

    End Sub

End Class
