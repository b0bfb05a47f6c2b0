' Recolours each grid row's Resto and DCENVIADODIPLOMA cells after any column-header click: green
' when Resto is "0" or the flag is "S", and coral otherwise.
Partial Public Class ListadoCursos
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2ncul_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2ncul.ColumnHeaderMouseClick
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            ' Rows with a null Resto keep their current colours in both cells.
            If row.Cells("Resto").Value IsNot DBNull.Value Then
                If row.Cells("Resto").Value = "0" Then
                    row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("Resto").Style.BackColor = Color.LightCoral
                End If
                ' AndAlso skips the comparison when the value is null, and a null or any value
                ' besides "S" is coloured coral.
                If row.Cells("DCENVIADODIPLOMA").Value IsNot DBNull.Value AndAlso row.Cells("DCENVIADODIPLOMA").Value = "S" Then
                    row.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightCoral
                End If
            End If
        Next

    End Sub

End Class
