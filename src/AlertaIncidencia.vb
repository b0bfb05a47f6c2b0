' On load, the form reads every incident whose SSTRABAJADOR equals NumSS, oldest first, and shows
' them in DataGridView1ALIN with Spanish headers and fixed widths; the button only closes the
' form.
Imports System.Data.SqlClient

Public Class AlertaIncidencia
    Private Sub AlertaIncidencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim sqlConnectionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        sqlConnectionPrivavia.Open()

        If sqlConnectionPrivavia.State = ConnectionState.Open Then

            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

        End If
        Dim sqlComand As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @NumSS ORDER BY FECHA ", sqlConnectionPrivavia)
        ' A Nothing NumSS is sent as an empty string, so the parameter always carries a value.
        sqlComand.Parameters.AddWithValue("@NumSS", If(NumSS, String.Empty))
        Dim da As New SqlDataAdapter(sqlComand)
        Dim dt As New DataTable

        ' An empty result still yields the six selected columns with no rows, so the column setup
        ' below still finds indexes 0 to 5.
        da.Fill(dt)
        da.Dispose()
        sqlComand.Dispose()
        sqlConnectionPrivavia.Dispose()
        ' Lets long text, mainly observations, wrap inside its cell.
        DataGridView1ALIN.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        DataGridView1ALIN.DataSource = dt

        ' Indexes follow the SELECT column order, so reordering the query needs these updated.
        DataGridView1ALIN.Columns(0).HeaderText = "Fecha"
        DataGridView1ALIN.Columns(0).Width = 100

        DataGridView1ALIN.Columns(1).HeaderText = "Tipo"
        DataGridView1ALIN.Columns(1).Width = 80

        DataGridView1ALIN.Columns(2).HeaderText = "Departamento"
        DataGridView1ALIN.Columns(2).Width = 100

        DataGridView1ALIN.Columns(3).HeaderText = "Observaciones"
        DataGridView1ALIN.Columns(3).Width = 480

        DataGridView1ALIN.Columns(4).HeaderText = "Cliente"
        DataGridView1ALIN.Columns(4).Width = 80

        DataGridView1ALIN.Columns(5).HeaderText = "Usuario"
        DataGridView1ALIN.Columns(5).Width = 80
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1ALIN.Click

        Me.Close()


    End Sub
End Class
