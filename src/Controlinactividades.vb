' One click handler maps the chosen office name to its centre code, runs a single query that works
' out each worker's status in SQL for the picked date, and binds the result to the grid with fixed
' headers and widths.
Imports System.Data.SqlClient

''' <summary>
''' Lists the fixed-discontinuous workers of company 1 in the chosen office, each marked Inactivo
''' when a FECHASASOCIADASTRA period (the periods Inactividad adds) covers the chosen date, and
''' Activo otherwise.
''' </summary>
Public Class Controlinactividades

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' Any office text outside the cases, including empty, keeps this default and lists centre
        ' 1.
        Dim centro As String = "1"
        Select Case ComboBox1.Text
            Case Is = "Madrid"
                centro = "1"
            Case Is = "Guadalajara"
                centro = "19"
            Case Is = "Malaga"
                centro = "2"
            Case Is = "Sevilla"
                centro = "3"
            Case Is = "Barcelona"
                centro = "8"
            Case Is = "Valencia"
                centro = "46"
            Case Is = "Bilbao"
                centro = "48"
        End Select

        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ' ModoSG is joined into the database name as text, while the date and centre go as
        ' parameters.
        Dim cmd As New SqlCommand("SELECT trtrabajador, trnombrecompleto,
        CASE WHEN EXISTS (SELECT 1 FROM FECHASASOCIADASTRA WHERE FIIDTRABAJADOR = trtrabajador AND FIEMPRESA = trempresa
        AND FIDESDE <= @fecha AND FIHASTA >= @fecha) THEN 'Inactivo' ELSE 'Activo' END AS estado
        FROM no3" & ModoSG & ".dbo.TRABAJADOR
        WHERE trempresa = '1' AND trcentro = @centro AND trfijodiscontinuo = 'S' AND (trbloqueado = 'N' or trbloqueado is null)
        ORDER BY trnombrecompleto", ConexionPrivavia)
        ' Date drops the picker's time part, so the period bounds are compared against midnight of
        ' the picked day.
        cmd.Parameters.AddWithValue("@fecha", DateTimePicker1.Value.Date)
        cmd.Parameters.AddWithValue("@centro", centro)
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("Error al buscar los trabajadores", MsgBoxStyle.Critical)
            ' The cursor is restored here because Exit Sub skips the reset at the end.
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Counts every listed worker, Activo and Inactivo together.
        Label4.Text = dt.Rows.Count
        DataGridView1.DataSource = dt
        ' Column indexes follow the SELECT order, so reordering its columns mislabels the grid.
        DataGridView1.Columns(0).HeaderText = "SYDANIA"
        DataGridView1.Columns(0).Width = 60
        DataGridView1.Columns(1).HeaderText = "Trabajador"
        DataGridView1.Columns(1).Width = 250
        DataGridView1.Columns(2).HeaderText = "Estado"
        DataGridView1.Columns(2).Width = 80
        For col As Integer = 0 To 2
            DataGridView1.Columns(col).HeaderCell.Style.BackColor = Color.Orange
        Next
        Me.Cursor = Cursors.Default
    End Sub

End Class
