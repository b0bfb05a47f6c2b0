''' <summary>
''' Shows the pisos rows that Copiarunitarios is about to change, with their old and new peso,
''' ratio and hours. Actualizar returns OK and Cancelar returns Cancel to the caller.
''' </summary>
Public Class frmPisosPreview

    Public Sub New(ByVal dt As DataTable)
        InitializeComponent()
        DataGridViewPreview.DataSource = dt
        LabelTotal.Text = dt.Rows.Count & " peticiones"
    End Sub

End Class
