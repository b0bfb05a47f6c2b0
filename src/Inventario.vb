' Loads every device row of INVDETALLES into a read-only grid when the form opens, then relabels
' the columns for display. The data load and the header labels are tied together by column
' position, and the only other action is closing the form.
Imports System.Data.SqlClient

''' <summary>
''' Lists the devices of the inventory (INVDETALLES), the rows IngInventario shows after an entry.
''' </summary>
Public Class Inventario

    Private Sub Inventario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Dim SQLconect As New SqlConnection(CadenaConexionPrivavia)
        ' There is no WHERE or ORDER BY, so all rows come back in whatever order the server
        ' returns them.
        Dim sqlcomm As New SqlCommand("SELECT INVDETALLES.INVDETNUMSERIE, INVDETALLES.INVDETIMEI1, INVDETALLES.INVDETIMEI2, INVDETALLES.INVDETANYDESK, INVDETALLES.INVDETCORREO, INVDETALLES.INVDETOBSERVACION, INVDETALLES.INVDETFECHA,
                                INVDETALLES.INVDETNUMTLF FROM INVDETALLES ", SQLconect)
        Dim acc As New SqlDataAdapter(sqlcomm)
        Dim dtVar As New DataTable()

        Try
            ' Fill opens and closes the connection itself, so the connection is never opened by
            ' hand.
            acc.Fill(dtVar)
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
            ' On failure the grid stays unbound and no headers are set.
            Exit Sub
        End Try

        DataGridView1.DataSource = dtVar
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' Headers are set by index, so these eight lines must follow the SELECT's column order.
        DataGridView1.Columns(0).HeaderText = "Nº Serie"
        DataGridView1.Columns(1).HeaderText = "EMAI 1"
        DataGridView1.Columns(2).HeaderText = "EMAI 2"
        DataGridView1.Columns(3).HeaderText = "Anydesk"
        DataGridView1.Columns(4).HeaderText = "Correo"
        DataGridView1.Columns(5).HeaderText = "Observación"
        DataGridView1.Columns(6).HeaderText = "Fecha"
        DataGridView1.Columns(7).HeaderText = "Teléfono"

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
