Imports System.Data.SqlClient

''' <summary>
''' Lists the presences and contracts of the program (RESTAURACION) starting between the two dates
''' whose worker is missing from SYDANIA's trabajador for that company, as ControlContratos lists
''' the contracts and petitions that one side has and the other lacks. Label4 shows the row count.
''' </summary>
Public Class ControlFaltaSYDANIA
    Private ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' Cancelled rows ('C', 'F') and rows with no worker yet are left out. The Hasta day is
        ' included whole: the rows start before the day after it.
        Dim comando As New SqlCommand("SELECT ID, EMPRESA, CENTRO, IDTRABAJADOR, TRABAJADOR, DNI, IDCLIENTE, CLIENTE, CATEGORIA, TIPOCONTRATO, FECHAINICIO, FECHAFIN
        FROM RESTAURACION ff
        WHERE (FECHAINICIO >= @fecha1 AND FECHAINICIO < @fecha2) AND IDTRABAJADOR > 0
        AND ((ESTADO <> 'C' AND ESTADO <> 'F') OR ESTADO IS NULL)
        AND NOT EXISTS (SELECT trtrabajador FROM [no3" & AsignacionVariables.ModoSG & "].[dbo].[trabajador] WHERE trempresa = ff.EMPRESA AND trtrabajador = ff.IDTRABAJADOR)
        ORDER BY IDTRABAJADOR, FECHAINICIO", ConexionPrivavia)
        comando.Parameters.AddWithValue("@fecha1", DateTimePicker1.Value.Date)
        comando.Parameters.AddWithValue("@fecha2", DateTimePicker2.Value.Date.AddDays(1))
        Dim tabla As New DataTable
        Try
            Call New SqlDataAdapter(comando).Fill(tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los trabajadores que faltan en SYDANIA" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1.DataSource = tabla
        Label4.Text = tabla.Rows.Count
        Me.Cursor = Cursors.Default
    End Sub
End Class
