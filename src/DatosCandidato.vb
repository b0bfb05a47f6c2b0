Imports System.Data.SqlClient

''' <summary>
''' The candidate chosen by CodigoCandidato (DatosTrabajadorConFiltros sets it before Show). Load
''' hands the name, DNI and company on to the interview screens, which this form opens; Entrevista
''' closes it once the interview is saved.
''' </summary>
Public Class DatosCandidato

    Private Sub DatosCandidato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim comando As New SqlCommand("SELECT trnombrecompleto,trcodigo,trempresa,trnif,trtelefmovil,tremail,trpoblacion,trfechanac,trentrevista
        FROM trabajador where trcodigo = @codigo order by trempresa", New SqlConnection(CadenaConexionSYDANIA))
        comando.Parameters.AddWithValue("@codigo", CodigoCandidato)
        Dim da As New SqlDataAdapter(comando)
        Dim dt As New DataTable()
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar el candidato", MsgBoxStyle.Critical)
            Exit Sub
        End Try
        DataGridView1.DataSource = dt
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        TRABAJADOR = Trim(Convert.ToString(dt.Rows(0)("trnombrecompleto")))
        DNI = Trim(Convert.ToString(dt.Rows(0)("trnif")))
        emp = Convert.ToString(dt.Rows(0)("trempresa"))
        ' The interview screens take the company by these names, as INFORMACION's buttons give it.
        Select Case emp
            Case "1"
                EMPRESA = "ETT"
            Case "3"
                EMPRESA = "OUT"
            Case "5"
                EMPRESA = "ALD"
            Case "6"
                EMPRESA = "RIA"
            Case "9"
                EMPRESA = "HOR"
        End Select
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Entrevista.ShowDialog()
        Entrevista.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        EntrevistaPro.ShowDialog()
        EntrevistaPro.Dispose()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ConEntrevista.ShowDialog()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
