' Maintains the list of dates kept in the FECHASPREGUNTAS table through a grid. Loading the form
' fills the grid newest date first, with the hidden dpregid column carried along as the row key.
' The add handler inserts the date chosen in the picker unless that day already exists. The remove
' handler deletes each selected row by its dpregid. Both then rebuild the grid with the same query
' and formatting the load uses, and each handler opens its own connection and shows a message box
' when a database call fails.
Imports System.Data.SqlClient
Public Class DiasPreguntas
    ''' <summary>
    ''' Holds the table last bound to the grid so its rows can be cleared before a freshly queried
    ''' table replaces it; the assignment relies on the grid's DataSource being a DataTable.
    ''' </summary>
    Dim dtLimpia As New DataTable

    Private Sub DiasPreguntas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SqlConnection1 As New SqlConnection(CadenaConexionPrivavia)
        SqlConnection1.Open()
        Dim SqlCommand5 As New SqlCommand("SELECT dpregfecha,dpregid FROM PRIVAVIA.dbo.FECHASPREGUNTAS order by dpregfecha desc", SqlConnection1)
        Dim DataAdapter5 As New SqlDataAdapter(SqlCommand5)
        Dim DataTable5 As New DataTable
        Try
            DataAdapter5.Fill(DataTable5)
        Catch ex As Exception
            MsgBox("No se ha podido sacar los dias", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            SqlConnection1.Close()
            Exit Sub
        End Try
        Dim contadorDiasPreg As Integer = DataTable5.Rows.Count

        Me.DataGridViewDPreg.DataSource = DataTable5
        ' Column indexes follow the SELECT order: 0 is the date shown as Dia, and 1 is dpregid,
        ' which is hidden here but read by name in the remove handler.
        Me.DataGridViewDPreg.Columns(0).HeaderText = "Dia"
        Me.DataGridViewDPreg.Columns(0).Width = 100
        Me.DataGridViewDPreg.Columns(1).Visible = False
        Dim i As Integer
        ' Indexes 0 and 1 cover both query columns, so the header of the hidden id column is
        ' styled too.
        For i = 0 To 1
            Me.DataGridViewDPreg.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        SqlConnection1.Close()
    End Sub

    Private Sub PictureBoxadia_Click(sender As Object, e As EventArgs) Handles PictureBoxadia.Click
        Dim SqlConnection25 As New SqlConnection(CadenaConexionPrivavia)
        SqlConnection25.Open()
        Dim SqlCommand25 As New SqlCommand("SELECT dpregfecha,dpregid FROM PRIVAVIA.dbo.FECHASPREGUNTAS
        where dpregfecha = @dia1 ", SqlConnection25)
        ' Taking .Date drops the time of day, so a picker set to 14:30 on a day is checked, and
        ' later stored, as midnight of that day.
        SqlCommand25.Parameters.AddWithValue("@dia1", DateTimePickerDpreg.Value.Date)
        Dim DataAdapter25 As New SqlDataAdapter(SqlCommand25)
        Dim DataTable25 As New DataTable
        Try
            DataAdapter25.Fill(DataTable25)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar la fecha", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            SqlConnection25.Close()
            Exit Sub
        End Try
        ' Any matching row means the day already exists, so the message is shown and nothing is
        ' inserted.
        If DataTable25.Rows.Count > 0 Then
            MsgBox("Esta fecha esta repetida", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            SqlConnection25.Close()

        Else
            Dim SqlCommand251 As New SqlCommand("INSERT INTO PRIVAVIA.dbo.FECHASPREGUNTAS (dpregfecha)
        VALUES (@dia1)", SqlConnection25)
            SqlCommand251.Parameters.AddWithValue("@dia1", DateTimePickerDpreg.Value.Date)

            Dim DataAdapter251 As New SqlDataAdapter(SqlCommand251)
            Dim DataTable251 As New DataTable
            Try
                ' Fill is used here only to execute the INSERT; it returns no rows, and only the
                ' date column is supplied.
                DataAdapter251.Fill(DataTable251)
            Catch ex As Exception
                MsgBox("No se ha podido añadir la fecha", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                SqlConnection25.Close()
                Exit Sub
            End Try
            ' Empties the previously bound table before the reload; the null check covers a grid
            ' that was never bound, for example when the load query failed.
            dtLimpia = DataGridViewDPreg.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If
            Dim SqlCommand5 As New SqlCommand("SELECT dpregfecha,dpregid FROM PRIVAVIA.dbo.FECHASPREGUNTAS order by dpregfecha desc", SqlConnection25)
            Dim DataAdapter5 As New SqlDataAdapter(SqlCommand5)
            Dim DataTable5 As New DataTable
            Try
                DataAdapter5.Fill(DataTable5)
            Catch ex As Exception
                MsgBox("No se ha podido sacar los dias", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                SqlConnection25.Close()
                Exit Sub
            End Try
            Dim contadorDiasPreg As Integer = DataTable5.Rows.Count

            Me.DataGridViewDPreg.DataSource = DataTable5
            Me.DataGridViewDPreg.Columns(0).HeaderText = "Dia"
            Me.DataGridViewDPreg.Columns(0).Width = 100
            Me.DataGridViewDPreg.Columns(1).Visible = False
            Dim i As Integer
            For i = 0 To 1
                Me.DataGridViewDPreg.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
            SqlConnection25.Close()
        End If
    End Sub

    Private Sub PictureBoxqdis_Click(sender As Object, e As EventArgs) Handles PictureBoxqdis.Click
        ' Counts the selection so that an empty selection returns with a message before any
        ' connection is opened.
        Dim contador As Integer = 0
        For Each filaSeleccionada As DataGridViewRow In DataGridViewDPreg.SelectedRows()
            contador = contador + 1
        Next
        If contador = 0 Then
            MsgBox("No has seleccionado nada")
            Exit Sub
        End If
        Dim SqlConnection25 As New SqlConnection(CadenaConexionPrivavia)
        SqlConnection25.Open()
        Dim diaborrar As Object
        For Each filaSeleccionada As DataGridViewRow In DataGridViewDPreg.SelectedRows()
            ' The key comes from the hidden dpregid column by name and passes through Trim, so it
            ' reaches the parameter as text.
            diaborrar = Trim(filaSeleccionada.Cells("dpregid").Value())
            Dim SqlCommand26 As New SqlCommand("delete from PRIVAVIA.dbo.FECHASPREGUNTAS where dpregid = @dpregid", SqlConnection25)
            SqlCommand26.Parameters.AddWithValue("@dpregid", diaborrar)
            Dim DataAdapter26 As New SqlDataAdapter(SqlCommand26)
            Dim DataTable26 As New DataTable
            Try
                DataAdapter26.Fill(DataTable26)
            Catch ex As Exception
                ' A failure stops the loop: rows deleted on earlier passes stay deleted, and the
                ' grid is not refreshed.
                MsgBox("No se ha podido eliminar la fecha", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                SqlConnection25.Close()
                Exit Sub
            End Try
        Next
        dtLimpia = DataGridViewDPreg.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        ' Rebuilds the grid exactly as the load handler does, so removed dates disappear from
        ' view.
        Dim SqlCommand5 As New SqlCommand("SELECT dpregfecha,dpregid FROM PRIVAVIA.dbo.FECHASPREGUNTAS order by dpregfecha desc", SqlConnection25)
        Dim DataAdapter5 As New SqlDataAdapter(SqlCommand5)
        Dim DataTable5 As New DataTable
        Try
            DataAdapter5.Fill(DataTable5)
        Catch ex As Exception
            MsgBox("No se ha podido sacar los dias", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            SqlConnection25.Close()
            Exit Sub
        End Try
        Dim contadorDiasPreg As Integer = DataTable5.Rows.Count

        Me.DataGridViewDPreg.DataSource = DataTable5
        Me.DataGridViewDPreg.Columns(0).HeaderText = "Dia"
        Me.DataGridViewDPreg.Columns(0).Width = 100
        Me.DataGridViewDPreg.Columns(1).Visible = False
        Dim i As Integer
        For i = 0 To 1
            Me.DataGridViewDPreg.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        SqlConnection25.Close()
    End Sub
End Class
