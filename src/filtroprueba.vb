' Form that, on opening, reads the ID and name columns of the AG2TIPOS table through SqlClient and
' shows them in a grid with set headers and widths, while two buttons each flip the visibility of
' one panel.
Imports System.Data.SqlClient

Public Class filtroprueba
    Private textnombre As New DataGridViewTextBoxCell

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each click inverts the panel's current visibility, so repeated clicks alternate between
        ' showing and hiding it.
        If Panel2.Visible = True Then
            Panel2.Visible = False
        Else
            Panel2.Visible = True
        End If
    End Sub

    Private Sub filtroprueba_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both queries run on this one connection, which the Using block closes and disposes when
        ' loading ends.
        Using conn As SqlConnection = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conn.Open()

        If conn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        Dim da As SqlClient.SqlDataAdapter
        Dim ds As DataTable
        Dim sql As String = ""
        Dim cmd As SqlClient.SqlCommand


        ' Ordering by AG2TID lists the grid rows in ascending ID order.
        sql = "SELECT  [AG2TID],[AG2TNOMBRE] FROM [PRIVAVIA].[dbo].[AG2TIPOS] order by [AG2TID]"
        cmd = New SqlCommand(sql, conn)
        ds = New DataTable
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds)

        DataGridView2.DataSource = ds
        ' Index 0 is AG2TID and index 1 is AG2TNOMBRE, following the SELECT column order.
        DataGridView2.Columns(0).HeaderText = "ID"
        DataGridView2.Columns(0).Width = 45
        DataGridView2.Columns(1).HeaderText = "Nombre"
        DataGridView2.Columns(1).Width = 185

        sql = "SELECT top 1  [AG2TID],[AG2TNOMBRE] FROM [PRIVAVIA].[dbo].[AG2TIPOS] order by [AG2TID]"
        cmd = New SqlCommand(sql, conn)
        ds = New DataTable
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds)

        End Using
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Same toggle as Button1, applied to the filter panel.
        If Panelfiltro.Visible = True Then
            Panelfiltro.Visible = False
        Else
            Panelfiltro.Visible = True
        End If
    End Sub

End Class
