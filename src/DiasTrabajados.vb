' Counts the distinct days each day-contract worker started work within a chosen date range and
' shows the result in a grid. The two date pickers keep the range ordered, and the search button
' runs the query into a form-level table. Counts at or above set thresholds are highlighted. The
' two text boxes then filter that same table's default view by worker id and name, so a search has
' to run before the filters have rows to act on.
Imports System.Data.SqlClient
Public Class DiasTrabajados
    Dim USUARIOTXTd
    Dim USUARIOTXT2d

    ''' <summary>
    ''' Shared result table: filled by the search and filtered by both text-box handlers.
    ''' </summary>
    Dim dtm6cd As New DataTable()
    Dim dtLimpia As New DataTable()

    Private Sub DateTimePicker1VPETTd_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTd.ValueChanged
        ' Slices the date's string form by position, which expects a dd/MM/yyyy layout. For
        ' example, 05/03/2024 yields "05", "03" and "2024", joined below as "20240305", so plain
        ' string order matches date order.
        Dim DIA2 As String = Mid(DateTimePicker1VPETTd.Value, 1, 2)
        Dim DIA22 As String = Mid(DateTimePicker2VPETTd.Value, 1, 2)

        Dim DIA4 As String = Mid(DateTimePicker1VPETTd.Value, 4, 2)
        Dim DIA44 As String = Mid(DateTimePicker2VPETTd.Value, 4, 2)

        Dim DIA6 As String = Mid(DateTimePicker1VPETTd.Value, 7, 4)
        Dim DIA66 As String = Mid(DateTimePicker2VPETTd.Value, 7, 4)

        Dim DATABUENA11 As String = DIA6 + DIA4 + DIA2
        Dim DATABUENA12 As String = DIA66 + DIA44 + DIA22


        ' A start later than the end pulls the end forward to the start. Setting the other picker
        ' raises its ValueChanged, but that check then finds the dates equal and stops.
        If DATABUENA11 > DATABUENA12 Then
            DATABUENA11 = DIA2 & "/" & DIA4 & "/" & DIA6
            DateTimePicker2VPETTd.Value = DATABUENA11
        End If
    End Sub

    Private Sub DateTimePicker2VPETTd_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTd.ValueChanged

        Dim DIA2 As String = Mid(DateTimePicker1VPETTd.Value, 1, 2)
        Dim DIA22 As String = Mid(DateTimePicker2VPETTd.Value, 1, 2)

        Dim DIA4 As String = Mid(DateTimePicker1VPETTd.Value, 4, 2)
        Dim DIA44 As String = Mid(DateTimePicker2VPETTd.Value, 4, 2)

        Dim DIA6 As String = Mid(DateTimePicker1VPETTd.Value, 7, 4)
        Dim DIA66 As String = Mid(DateTimePicker2VPETTd.Value, 7, 4)

        Dim DATABUENA11 As String = DIA6 + DIA4 + DIA2
        Dim DATABUENA12 As String = DIA66 + DIA44 + DIA22


        ' The mirror case: an end earlier than the start pulls the start back to the end.
        If DATABUENA12 < DATABUENA11 Then
            DATABUENA12 = DIA22 & "/" & DIA44 & "/" & DIA66
            DateTimePicker1VPETTd.Value = DATABUENA12
        End If
    End Sub

    Private Sub Buttonbusdias_Click(sender As Object, e As EventArgs) Handles Buttonbusdias.Click

        USUARIOTXTd = ""
        ' Only the date, without the time, is sent.
        USUARIOTXTd = DateTimePicker1VPETTd.Value.Date
        USUARIOTXT2d = ""
        USUARIOTXT2d = DateTimePicker2VPETTd.Value.Date

        Me.Cursor = Cursors.WaitCursor

        Dim CONEXIONN As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        CONEXIONN.Open()

        ' After the first search the grid's source is dtm6cd itself. Clearing its rows keeps Fill
        ' from appending a second result set to the first.
        dtLimpia = DataGridViewdiastra.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' Counts distinct FECHAINICIO values per worker for company 1 and day contracts. Rows with
        ' ESTADO of F or C are dropped, and a NULL ESTADO is kept. The worker's name is joined
        ' from the trabajador table in another database.
        Dim CONSULTA As New SqlCommand("select COUNT(distinct FECHAINICIO ) as dias, idtrabajador, trnombrecompleto from RESTAURACION
        inner join no3001.dbo.trabajador on trempresa = EMPRESA and IDTRABAJADOR = trtrabajador
        where (FECHAINICIO >= @desde and FECHAINICIO <= @hasta) and EMPRESA = 1
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by   IDTRABAJADOR, trnombrecompleto
        ORDER BY dias DESC", CONEXIONN)
        CONSULTA.Parameters.AddWithValue("@desde", USUARIOTXTd)
        CONSULTA.Parameters.AddWithValue("@hasta", USUARIOTXT2d)

        Dim da2 As New SqlDataAdapter(CONSULTA)

        Try
            da2.Fill(dtm6cd)

        Catch ex As Exception
            MsgBox("Error al buscar los dias de los trabajadores", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ' On failure the grid keeps its cleared table. The Finally block still closes the
            ' connection before the exit.
            Exit Sub
        Finally
            da2.Dispose()
            CONSULTA.Dispose()
            CONEXIONN.Close()
        End Try

        DataGridViewdiastra.DataSource = dtm6cd

        ' Indexes 0 to 2 follow the SELECT column order: dias, idtrabajador, trnombrecompleto.
        DataGridViewdiastra.Columns.Item(0).HeaderText = "Cant"
        DataGridViewdiastra.Columns.Item(0).Width = 45

        DataGridViewdiastra.Columns.Item(1).HeaderText = "SYDANIA"
        DataGridViewdiastra.Columns.Item(1).Width = 70

        DataGridViewdiastra.Columns.Item(2).HeaderText = "Trabajador"
        DataGridViewdiastra.Columns.Item(2).Width = 250


        For cn As Integer = 0 To 2
            DataGridViewdiastra.Columns(cn).HeaderCell.Style.BackColor = Color.Orange
        Next


        Dim xrow As DataGridViewRow
        For Each xrow In DataGridViewdiastra.Rows

            If Not xrow.Cells.Item("dias").Value Is DBNull.Value Then

                ' Both checks run in order, so 260 ends yellow and 275 is turned yellow and then
                ' IndianRed.
                If xrow.Cells.Item("dias").Value >= "250" Then
                    xrow.Cells.Item("dias").Style.BackColor = Color.Yellow
                End If
                If xrow.Cells.Item("dias").Value >= "270" Then
                    xrow.Cells.Item("dias").Style.BackColor = Color.IndianRed
                End If
            End If
        Next


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TextBoxttid_TextChanged(sender As Object, e As EventArgs) Handles TextBoxttid.TextChanged
        Dim FF As String
        FF = ""
        If TextBoxtrad.Text <> "" Then
            FF = FF & " and trnombrecompleto LIKE '%" & TextBoxtrad.Text & "%'"
        End If

        Try
            If TextBoxttid.Text = "" Then
                ' Mid from position 6 drops the leading " and " (five characters), so a name-only
                ' filter starts at "trnombrecompleto".
                dtm6cd.DefaultView.RowFilter = Mid(FF, 6)
            Else
                dtm6cd.DefaultView.RowFilter = "idtrabajador = '" & TextBoxttid.Text & "'" & FF
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxtrad_TextChanged(sender As Object, e As EventArgs) Handles TextBoxtrad.TextChanged
        Dim FF As String
        FF = ""

        If TextBoxttid.Text <> "" Then
            FF = FF & " and idtrabajador = '" & TextBoxttid.Text & "'"
        End If

        Try
            ' An empty name box gives LIKE '%%', which matches every name, so the id condition
            ' alone decides.
            dtm6cd.DefaultView.RowFilter = "trnombrecompleto LIKE '%" & TextBoxtrad.Text & "%'" & FF
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Each assignment fires that box's TextChanged. After both are empty, the id handler sets
        ' an empty RowFilter, and all rows show again.
        TextBoxtrad.Text = ""
        TextBoxttid.Text = ""
    End Sub
End Class
