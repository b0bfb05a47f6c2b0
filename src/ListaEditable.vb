''' <summary>
''' The editable lists of Salones and Responsables (ID and one text column). Mono's grid cannot add its new
''' row to a bound table, so the grid is filled row by row, each row keeping in its Tag the DataRow it shows,
''' and GUARDAR puts the grid's rows back into the table before writing it.
''' </summary>
Module ListaEditable
    Sub LlenarLista(grid As DataGridView, dt As DataTable, columna As String)
        grid.Rows.Clear()
        If grid.Columns.Count = 0 Then
            grid.Columns.Add("ID", "ID")
            grid.Columns.Add(columna, columna)
        End If
        For Each fila As DataRow In dt.Rows
            grid.Rows(grid.Rows.Add(fila("ID"), fila(columna))).Tag = fila
        Next
    End Sub

    ''' <summary>A read row gone from the grid is deleted, a changed text is set, a row typed into the grid's
    ''' new row is added; a blank text is not written.</summary>
    Sub VolcarLista(grid As DataGridView, dt As DataTable, columna As String)
        For Each fila As DataRow In dt.Select()
            Dim enGrid = grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) r.Tag Is fila)
            If enGrid Is Nothing Then
                fila.Delete()
                Continue For
            End If
            Dim texto = Convert.ToString(enGrid.Cells(columna).Value)
            If Trim(texto) <> "" AndAlso texto <> Convert.ToString(fila(columna)) Then fila(columna) = texto
        Next
        For Each r As DataGridViewRow In grid.Rows
            If Not r.IsNewRow AndAlso r.Tag Is Nothing AndAlso Trim(Convert.ToString(r.Cells(columna).Value)) <> "" Then r.Tag = dt.Rows.Add(DBNull.Value, r.Cells(columna).Value)
        Next
    End Sub
End Module
