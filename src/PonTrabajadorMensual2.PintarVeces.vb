' On each column header click, greys out zero counts by setting white text on every row whose
' trimmed VECES value is "0".
Partial Public Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    Private Sub DataGridViewRPNPTM_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewRPNPTM.ColumnHeaderMouseClick
        For Each row_i As DataGridViewRow In DataGridViewRPNPTM.Rows
            If Trim(CStr(row_i.Cells("VECES").Value)) = "0" Then
                ' Other cells are not reset here, so they keep whatever text colour they had.
                row_i.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next
    End Sub

End Class
