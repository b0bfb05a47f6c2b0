''' <summary>
''' Mono's DataGridView makes no column for a byte-array field (an image, a PDF, a signature), where
''' .NET makes an image column, and the screens read those fields by name and count them in their
''' column indexes. A grid's DataBindingComplete runs PonerColumnasBinarias to put each missing
''' column after the field that precedes it in the table, where .NET puts it; on .NET none is missing.
''' </summary>
Module ColumnasBinarias
    Public Sub PonerColumnasBinarias(sender As Object, e As DataGridViewBindingCompleteEventArgs)
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        Dim tabla As DataTable = TryCast(grid.DataSource, DataTable)
        If tabla Is Nothing Then Exit Sub
        For Each campo As DataColumn In tabla.Columns
            ' A column put in for an earlier table stays where it was, before the new table's columns: it is put in again.
            If campo.DataType Is GetType(Byte()) AndAlso grid.Columns.Contains(campo.ColumnName) AndAlso Equals(grid.Columns(campo.ColumnName).Tag, "ColumnasBinarias") Then grid.Columns.Remove(campo.ColumnName)
            If campo.DataType Is GetType(Byte()) AndAlso Not grid.Columns.Contains(campo.ColumnName) Then
                Dim posicion As Integer = 0
                If campo.Ordinal > 0 AndAlso grid.Columns.Contains(tabla.Columns(campo.Ordinal - 1).ColumnName) Then
                    posicion = grid.Columns(tabla.Columns(campo.Ordinal - 1).ColumnName).Index + 1
                End If
                RemoveHandler grid.CellFormatting, AddressOf SinImagen
                AddHandler grid.CellFormatting, AddressOf SinImagen
                grid.Columns.Insert(posicion, New DataGridViewImageColumn With {.Name = campo.ColumnName, .DataPropertyName = campo.ColumnName, .Tag = "ColumnasBinarias"})
            End If
        Next
    End Sub

    ''' <summary>An empty field shows no image, as on .NET (Mono's image cell cannot convert DBNull).</summary>
    Private Sub SinImagen(sender As Object, e As DataGridViewCellFormattingEventArgs)
        If e.Value Is DBNull.Value AndAlso TypeOf DirectCast(sender, DataGridView).Columns(e.ColumnIndex) Is DataGridViewImageColumn Then
            e.Value = Nothing
            e.FormattingApplied = True
        End If
    End Sub
End Module
