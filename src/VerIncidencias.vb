' Loads every incident row into a DataTable when the form opens, binds it to the grid, and then
' labels and sizes the nine columns, showing a message and stopping if the query fails.
Imports System.Data.SqlClient

''' <summary>
''' Lists every worker incident in IncidenciasTrabajador, newest first: the rows that Incidencias
''' writes per worker, here for all workers at once.
''' </summary>
Public Class VerIncidencias

    Private Sub VerIncidencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Dim sqlConnectionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim sqlComand As New SqlCommand(" SELECT FECHA, SSTRABAJADOR, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO, empresa, centro
                                        FROM dbo.IncidenciasTrabajador
                                        ORDER BY FECHA DESC", sqlConnectionPrivavia)
        Dim da As New SqlDataAdapter(sqlComand)
        Dim dt As New DataTable

        Try
            ' Fill opens the connection itself and closes it afterwards, so the connection is
            ' never opened here.
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("Error al intentar encontrar las incidencias", MsgBoxStyle.Critical)
            ' The wait cursor must be restored before this early exit, or it would stay after a
            ' failed query.
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.DataSource = dt
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' The grid creates its columns when DataSource is set, so this must come after binding.
        ' Indexes follow the SELECT list, so reordering that list shifts these labels and widths.
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 100
        DataGridView1.Columns(1).HeaderText = "Nº SS"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "Tipo"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Departamento"
        DataGridView1.Columns(3).Width = 100
        DataGridView1.Columns(4).HeaderText = "Observaciones"
        ' Observaciones gets the widest column, and with WrapMode on, long text wraps inside it.
        DataGridView1.Columns(4).Width = 480
        DataGridView1.Columns(5).HeaderText = "Cliente"
        DataGridView1.Columns(5).Width = 80
        DataGridView1.Columns(6).HeaderText = "Usuario"
        DataGridView1.Columns(6).Width = 80
        DataGridView1.Columns(7).HeaderText = "EMP"
        DataGridView1.Columns(7).Width = 35
        DataGridView1.Columns(8).HeaderText = "CEN"
        DataGridView1.Columns(8).Width = 35

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
