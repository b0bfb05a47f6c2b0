' Event handlers for a client schedule form that total the hours in the DataGridVPCUA grid and
' show the results in labels. A column-header click sizes and aligns the day columns. It then
' writes each row's sum into its total cell, colours the row's day cells by its PARTEOK flag, and
' adds those values to verified and unverified totals shown in Label8 and Label10. The combo boxes
' reset those labels, and the checkboxes clear Label12. Releasing the mouse over the grid sums the
' selected cells into Label16totales. The header click reads and writes the shared fields seis,
' siete, cinco, treintaysiete, treintayseis, total and lineas.
Imports Microsoft.Reporting.WinForms

Partial Public Class Cuadrantecliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are typed Object, so each += on a cell value is late-bound and follows the type of
    ''' that value.
    ''' </summary>
    Dim totalverifi, totalsinverifi As Object

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7CCLI.SelectedIndexChanged
        ' Resetting to 0 keeps totals from an earlier selection from staying on screen until the
        ' next header click.
        Label8.Text = 0
        Label10.Text = 0
        Label12.Visible = False
        Label12.Text = ""

    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5CCLI.SelectedIndexChanged
        Label8.Text = 0
        Label10.Text = 0
        Label12.Visible = False
        Label12.Text = ""

    End Sub
    Private Sub DataGridVPCUA_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridVPCUA.ColumnHeaderMouseClick
        Label12.Text = ""
        totalverifi = 0 : totalsinverifi = 0
        ' CheckBox10CCLI shifts every column bound right by one. Unchecked, the day range is 6 to
        ' 36, which is 31 columns; checked, it is 7 to 37.
        If CheckBox10CCLI.Checked Then
            seis = 7 : siete = 8 : cinco = 6 : treintaysiete = 38 : treintayseis = 37
        Else
            seis = 6 : siete = 7 : cinco = 5 : treintaysiete = 37 : treintayseis = 36
        End If
        Try
            ' CheckBox2CCLI adds a further one-column shift: the checked branch uses siete to
            ' treintaysiete. With both boxes checked, that is 8 to 38.
            If CheckBox2CCLI.Checked = False Then
                For i = seis To treintayseis
                    DataGridVPCUA.Columns(i).Width = 45
                Next
                For h = 5 To treintayseis
                    DataGridVPCUA.Columns(h).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
                For k = 0 To treintayseis
                    DataGridVPCUA.Columns(k).HeaderCell.Style.BackColor = Color.Orange
                Next

                For Each row As DataGridViewRow In DataGridVPCUA.Rows
                    For j = seis To treintayseis
                        ' DBNull cells are skipped, so an empty day adds nothing to the row sum.
                        If Not row.Cells(j).Value Is System.DBNull.Value Then
                            total += row.Cells(j).Value
                        End If
                    Next
                    ' Resetting total here makes each row's sum start from zero. lineas restarts
                    ' at 1 so that DiasMes(lineas) steps along in time with column index i.
                    row.Cells("total").Value = total : total = 0 : lineas = 1
                    For i = seis To treintayseis
                        ' VB And evaluates both conditions. The colour test reads the cell named
                        ' by DiasMes(lineas), but the amount added comes from the cell at index i.
                        If row.Cells("PARTEOK").Value = "N" And Not row.Cells(DiasMes(lineas)).Value Is System.DBNull.Value Then
                            row.Cells(DiasMes(lineas)).Style.BackColor = Color.Orange : row.Cells(DiasMes(lineas)).Style.ForeColor = Color.Black
                            row.Cells("TOTAL").Style.BackColor = Color.Orange : row.Cells("TOTAL").Style.ForeColor = Color.Black
                            ' The totals are Object fields that this handler clears at the start
                            ' of each header click, so each click sums the grid afresh.
                            totalsinverifi += row.Cells(i).Value
                        End If

                        ' A row flagged S is painted dark green, and its values go to the verified
                        ' total instead.
                        If row.Cells("PARTEOK").Value = "S" And Not row.Cells(DiasMes(lineas)).Value Is System.DBNull.Value Then
                            row.Cells("TOTAL").Style.BackColor = Color.DarkGreen : row.Cells("TOTAL").Style.ForeColor = Color.White
                            row.Cells(DiasMes(lineas)).Style.BackColor = Color.DarkGreen : row.Cells(DiasMes(lineas)).Style.ForeColor = Color.White
                            totalverifi += row.Cells(i).Value
                        End If

                        lineas = lineas + 1
                    Next
                    lineas = 1
                Next

                ' Both branches write the running totals to the labels.
                Label8.Text = totalverifi : Label10.Text = totalsinverifi
            Else
                ' This branch aligns columns from siete onward, while the other branch starts
                ' alignment at the fixed column 5.
                For i = siete To treintaysiete
                    DataGridVPCUA.Columns(i).Width = 45
                Next
                For h = siete To treintaysiete
                    DataGridVPCUA.Columns(h).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
                For k = 0 To treintaysiete
                    DataGridVPCUA.Columns(k).HeaderCell.Style.BackColor = Color.Orange
                Next

                For Each row As DataGridViewRow In DataGridVPCUA.Rows
                    For j = siete To treintaysiete
                        If Not row.Cells(j).Value Is System.DBNull.Value Then
                            total += row.Cells(j).Value
                        End If
                    Next
                    row.Cells("total").Value = total : total = 0 : lineas = 1
                    For i = siete To treintaysiete
                        If row.Cells("PARTEOK").Value = "N" And Not row.Cells(DiasMes(lineas)).Value Is System.DBNull.Value Then
                            row.Cells(DiasMes(lineas)).Style.BackColor = Color.Orange : row.Cells(DiasMes(lineas)).Style.ForeColor = Color.Black
                            row.Cells("TOTAL").Style.BackColor = Color.Orange : row.Cells("TOTAL").Style.ForeColor = Color.Black
                            totalsinverifi += row.Cells(i).Value
                        End If
                        If row.Cells("PARTEOK").Value = "S" And Not row.Cells(DiasMes(lineas)).Value Is System.DBNull.Value Then
                            row.Cells("TOTAL").Style.BackColor = Color.DarkGreen : row.Cells("TOTAL").Style.ForeColor = Color.White
                            row.Cells(DiasMes(lineas)).Style.BackColor = Color.DarkGreen : row.Cells(DiasMes(lineas)).Style.ForeColor = Color.White
                            totalverifi += row.Cells(i).Value
                        End If
                        lineas = lineas + 1
                    Next
                    lineas = 1
                Next
                Label8.Text = totalverifi : Label10.Text = totalsinverifi
            End If
        Catch ex As Exception
            ' Any exception, such as an index outside the grid's columns, ends the pass quietly.
            ' The labels keep their earlier text because they are only written after the loops
            ' finish.
            Dim codigo = 0
        End Try
    End Sub
    ''' <summary>
    ''' Checkbox changes clear only Label12; Label8 and Label10 keep their last totals.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2CCLI.CheckedChanged
        Label12.Text = ""
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1CCLI.CheckedChanged
        Label12.Text = ""
    End Sub
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6CCLI.CheckedChanged
        Label12.Text = ""
    End Sub
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5CCLI.CheckedChanged
        Label12.Text = ""
    End Sub
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4CCLI.CheckedChanged
        Label12.Text = ""
    End Sub
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3CCLI.CheckedChanged
        Label12.Text = ""
    End Sub
    Private Sub DataGridVPCUA_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridVPCUA.MouseUp
        ' SumCol starts at 0 on each mouse release. For example, selecting cells holding 8, 7.5
        ' and DBNull shows 15.5.
        Dim SumCol As Double
        Try
            For Each singleCell As DataGridViewCell In DataGridVPCUA.SelectedCells
                If singleCell.Value IsNot DBNull.Value Then
                    SumCol = SumCol + System.Convert.ToDouble(singleCell.Value)
                End If
            Next
            Label16totales.Text = SumCol.ToString()
        Catch ex As Exception
            MsgBox("No se puede sumar" & vbCrLf & ex.Message
             )
        End Try
    End Sub

End Class
