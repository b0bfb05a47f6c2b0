' Reacts to typing in the client search box by rebuilding the row filter on the dt8p4 table's
' default view from the client text plus five other search boxes. It then walks every row of
' DataGridView1VPETT to restyle it. Each row's contract type, confirmation, accounting, state and
' other cells decide the cell colours, the TIPO label, and the images and "disabled" tags in
' columns 2 and 3. Styling runs after filtering because the filter changes which rows the grid
' holds. The handler also adds to the form-level counters totalMarca and totalConf.
Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        ' filtro collects extra conditions that each start with " and ", so it can be appended
        ' straight after the client condition, and empty boxes add nothing. For example, TextBox3
        ' = "abc" and TextBox5 = "12" give " and subcliente LIKE '%abc%' and idtrabajador = '12'".
        Dim filtro As String = ""
        Dim status As Object

        If TextBox3.Text <> "" Then
            filtro = filtro + " and subcliente LIKE '%" + TextBox3.Text + "%'"
        End If
        If TextBoxbproyvp.Text <> "" Then
            filtro = filtro + " and proyecto LIKE '%" + TextBoxbproyvp.Text + "%'"
        End If

        If TextBox5.Text <> "" Then
            ' The worker id is matched exactly, while every other box matches a substring through
            ' LIKE with % on both sides.
            filtro = filtro + " and idtrabajador = '" + TextBox5.Text + "'"
        End If
        If TextBox6.Text <> "" Then
            filtro = filtro + " and  trabajador LIKE '%" + TextBox6.Text + "%'"
        End If
        If TextBox7.Text <> "" Then
            filtro = filtro + " and categoria LIKE '%" + TextBox7.Text + "%'"
        End If

        ' If the expression cannot be applied, the exception is swallowed and the previous filter
        ' stays in place, but the colouring loop below still runs.
        Try
            dt8p4.DefaultView.RowFilter = "cliente LIKE '%" + TextBox4.Text + "%'" + filtro
        Catch ex As Exception
        End Try
        For Each row As DataGridViewRow In DataGridView1VPETT.Rows
            ' A null STATUS is treated as "N", so presence rows without a status get the red TIPO
            ' cell.
            If (row.Cells("STATUS").Value IsNot DBNull.Value) Then
                status = row.Cells("STATUS").Value
            Else
                status = "N"
            End If
            If (row.Cells("TIPOCONTRATO").Value IsNot DBNull.Value) Then
                ' Trim on a DBNull value would fail, hence the outer null check. Later checks use
                ' Convert.ToString instead, which turns null into an empty string.
                If (Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "N") Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If (Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "S") Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If

            End If

            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("TIPO").Value = "Presencia"
                ' Non-short-circuit And evaluates every comparison. Presence rows for clients
                ' other than 520, 199 and 402 that are in department 1 or 2 get imagenLlamadox in
                ' column 3, and all other presence rows get imagenMas.
                If ((row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402") And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2")) Then
                    row.Cells(3).Value = imagenLlamadox
                Else
                    row.Cells(3).Value = imagenMas
                End If

            End If

            ' Null contract types also land here and are labelled "Contrato". PPNS and DASJ rows
            ' have both image columns set to imagenLlamadox and tagged "disabled", while presence
            ' rows only get column 2 disabled in the Else branch.
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" Then
                If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "PPNS" Then
                    row.Cells("TIPO").Value = "PPNS Sin uso"
                    row.Cells(3).Value = imagenLlamadox
                    row.Cells(3).Tag = "disabled"
                    row.Cells(2).Value = imagenLlamadox
                    row.Cells(2).Tag = "disabled"
                Else
                    If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DASJ" Then
                        row.Cells("TIPO").Value = "DASJ Sin uso"
                        row.Cells(3).Value = imagenLlamadox
                        row.Cells(3).Tag = "disabled"
                        row.Cells(2).Value = imagenLlamadox
                        row.Cells(2).Tag = "disabled"
                    Else
                        row.Cells("TIPO").Value = "Contrato"
                    End If
                End If
            Else
                row.Cells(2).Value = imagenLlamadox
                row.Cells(2).Tag = "disabled"
            End If

            ' The client colour checks run in order, so the last match wins. A DIARIO row whose
            ' FECHAFIN is later than its FECHAINICIO is first painted white and then blue.
            If row.Cells("tipocontrato").Value IsNot DBNull.Value Then
                If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.White
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If


                ' AndAlso stops before the date comparison when either date is null.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

            End If


            ' The category cell turns yellow for states C and F and red for P, but only when the
            ' row is marked as accounted with "S".
            If row.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then
                If row.Cells("CONTABILIZADA").Value = "S" Then
                    If (row.Cells("ESTADO").Value IsNot DBNull.Value) Then
                        If (row.Cells("ESTADO").Value = "C") Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If (row.Cells("ESTADO").Value = "F") Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If (row.Cells("ESTADO").Value = "P") Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Red
                        End If
                    End If

                End If
            End If
            ' Presence rows get a dark orange client cell and a white worker cell, and the later
            ' worker checks can still recolour that worker cell.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                row.Cells("trabajador").Style.BackColor = Color.White
            End If
            If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                End If
            End If

            ' Both counters are fields kept between calls and are only increased here. Each
            ' keystroke therefore adds the presence rows currently in the grid, and for totalConf
            ' only the confirmed ones, on top of the previous totals.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                totalMarca = totalMarca + 1
            End If
            If (Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And (Convert.ToString(row.Cells("CONFIRMADO").Value) = "S")) Then
                totalConf = totalConf + 1
            End If
            ' Total and Confirmados are compared as trimmed text. Equal values give dark green
            ' with white text, and anything else gives dark red.
            If (Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value)) Then
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White

            End If

            ' The worker cell colours are applied in sequence: pink when confirmed, olive when
            ' CONTRATO compares above "0", red for state P, then violet for the fixed CPD value.
            ' Each later match overrides the earlier ones.
            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If
            ' An OBSERVACIONPEDAL of "P" marks both the entry and exit hour cells orange.
            If row.Cells("OBSERVACIONPEDAL").Value IsNot DBNull.Value Then
                If row.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If


            ' A CPD equal to the fixed ten-digit value turns both the worker and worker-id cells
            ' dark violet with white text. As the last step, this overrides any earlier worker
            ' colour.
            If row.Cells("CPD").Value IsNot DBNull.Value Then
                If Trim(row.Cells("CPD").Value) = "9999999999" Then
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.DarkViolet
                    row.Cells("TRABAJADOR").Style.ForeColor = Color.White
                    row.Cells("IDTRABAJADOR").Style.ForeColor = Color.White
                    row.Cells("TRABAJADOR").Style.BackColor = Color.DarkViolet
                End If
            End If

        Next


    End Sub
End Class
