Imports System.Data.SqlClient
Imports System.Data
''' <summary>
''' Picks the locations (SALON) of the client's daily-contract rows on FECHAMAIL, as SeleccionarCategoria
''' picks categories, and leaves them in cadenaUbicaciones for the mail and part queries that read it.
''' </summary>
Public Class SelectUbicaciones

    Private Sub SelectUbicaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cadenaUbicaciones = ""
        Me.Cursor = Cursors.WaitCursor
        Dim cmd As New SqlCommand("select DISTINCT RTRIM(SALON) AS SALON from Restauracion
            where FECHAINICIO = @fecha and (RTRIM(TIPOCONTRATO) = 'DIARIO DE CONTRATO') and IDCLIENTE = @cli
            AND (EMPRESA = @empresa AND CENTRO = @centro) and SALON is not null
            order by SALON", New SqlConnection(CadenaConexionPrivavia))
        cmd.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
        cmd.Parameters.AddWithValue("@cli", If(CStr(CLI), ""))
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dataAdapter As New SqlDataAdapter(cmd)
        Dim dt As New DataTable()
        Try
            dataAdapter.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With ListBox1
            .DataSource = dt
            .DisplayMember = "SALON"
            .ValueMember = "SALON"
        End With
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        cadenaUbicaciones = ""
        For Each value As Object In ListBox1.SelectedItems
            Dim fila As DataRowView = TryCast(value, DataRowView)
            Dim COD As String = fila("SALON")
            If cadenaUbicaciones = "" Then
                cadenaUbicaciones = "SALON = '" & Replace(Trim(COD), "'", "''") & "'"
            Else
                cadenaUbicaciones = cadenaUbicaciones & " OR SALON = '" & Replace(Trim(COD), "'", "''") & "'"
            End If
        Next
        ' Two picks give " AND (SALON = 'A' OR SALON = 'B')"; no pick leaves no location filter.
        If cadenaUbicaciones <> "" Then
            cadenaUbicaciones = " AND (" & cadenaUbicaciones & ")"
        End If
        Me.Close()
    End Sub
End Class
