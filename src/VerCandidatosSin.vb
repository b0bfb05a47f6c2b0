Imports System.Data.SqlClient

''' <summary>
''' Candidates (trabajador rows with no SYDANIA number, trtrabajador null) who have not been
''' interviewed (trentrevista other than 'S', the mark DatosTrabajadorConFiltros filters on with
''' "Con Entrevista"), registered (trfecha) between the two dates, both days included.
''' </summary>
Public Class VerCandidatosSin
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim comando As New SqlCommand("SELECT trnombrecompleto,trcodigo,trempresa,trnif,trtelefmovil,tremail,trpoblacion,trfecha
        FROM trabajador
        where trtrabajador is null and (trentrevista <> 'S' or trentrevista is null)
        and trfecha >= @desde and trfecha < @hasta
        order by trfecha desc, trnombrecompleto", ConexionSYDANIA)
        comando.Parameters.AddWithValue("@desde", DateTimePicker1.Value.Date)
        comando.Parameters.AddWithValue("@hasta", DateTimePicker2.Value.Date.AddDays(1))
        Dim da As New SqlDataAdapter(comando)
        Dim dt As New DataTable()
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los candidatos", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Label2.Text = dt.Rows.Count
        DataGridView1.DataSource = dt
        DataGridView1.Columns(0).HeaderText = "Nombre"
        DataGridView1.Columns(0).Width = 250
        DataGridView1.Columns(1).HeaderText = "Candidato"
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).HeaderText = "EM"
        DataGridView1.Columns(2).Width = 30
        DataGridView1.Columns(3).HeaderText = "DNI"
        DataGridView1.Columns(3).Width = 90
        DataGridView1.Columns(4).HeaderText = "Teléfono"
        DataGridView1.Columns(4).Width = 90
        DataGridView1.Columns(5).HeaderText = "Email"
        DataGridView1.Columns(5).Width = 200
        DataGridView1.Columns(6).HeaderText = "Población"
        DataGridView1.Columns(6).Width = 150
        DataGridView1.Columns(7).HeaderText = "Fecha"
        DataGridView1.Columns(7).Width = 80
        Me.Cursor = Cursors.Default
    End Sub
End Class
