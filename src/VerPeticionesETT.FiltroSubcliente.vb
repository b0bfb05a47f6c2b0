' Narrows the requests grid to rows whose subcliente contains TextBox3's text, and applies extra
' conditions from the other filter boxes that are filled in. It then restyles every row left in
' DataGridView1VPETT according to its contract type, status and flag columns. TextBox3's
' TextChanged handler builds a RowFilter on dt8p4's default view, then sets labels, images,
' disabled tags and colours row by row, adding to the form-level counters totalMarca and
' totalConf. Button2 empties the filter boxes, and pressing Enter in MaskedTextBox1RNPESC2 moves
' focus to MaskedTextBox2RNPESC2.
Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    Private Sub MaskedTextBox1RNPESC2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1RNPESC2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marking the key handled keeps the Enter character from being processed by the first
            ' masked box before focus moves on.
            e.Handled = True
            Me.ActiveControl = MaskedTextBox2RNPESC2
            MaskedTextBox2RNPESC2.Select()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' TextBox3 is cleared first, so if that fires its TextChanged filter, the filter is built
        ' while the other boxes still hold their old values.
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBoxbproyvp.Text = ""
    End Sub

    ''' <summary>
    ''' Runs on every edit of TextBox3, so it always rebuilds the whole filter and repaints every
    ''' grid row. Styles set on earlier runs are overwritten only where a rule matches again.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Dim status As Object
        ' Every clause starts with " and " so that it can be appended straight after the
        ' subcliente condition built below.
        Dim filtro As String = ""
        If TextBox4.Text <> "" Then
            ' Doubling single quotes keeps typed text inside the quoted RowFilter literal. For
            ' example, O'Brien becomes 'O''Brien'.
            filtro = filtro & " and cliente LIKE '%" & TextBox4.Text.Replace("'", "''") & "%'"
        End If
        If TextBox5.Text <> "" Then
            ' Unlike the other boxes this one uses equality, so only an exact worker id matches:
            ' "12" does not match "123".
            filtro = filtro & " and idtrabajador = '" & TextBox5.Text.Replace("'", "''") & "'"
        End If
        If TextBoxbproyvp.Text <> "" Then
            filtro = filtro & " and proyecto LIKE '%" & TextBoxbproyvp.Text.Replace("'", "''") & "%'"
        End If
        If TextBox6.Text <> "" Then
            filtro = filtro & " and  trabajador LIKE '%" & TextBox6.Text.Replace("'", "''") & "%'"
        End If
        If TextBox7.Text <> "" Then
            filtro = filtro & " and categoria LIKE '%" & TextBox7.Text.Replace("'", "''") & "%'"
        End If
        ' Example: TextBox3 "ABC" and TextBox7 "PEON" give "subcliente LIKE '%ABC%' and categoria
        ' LIKE '%PEON%'". An empty TextBox3 gives LIKE '%%', which matches any non-null
        ' subcliente.
        dt8p4.DefaultView.RowFilter = "subcliente LIKE '%" & TextBox3.Text.Replace("'", "''") & "%'" & filtro
        For Each row As DataGridViewRow In DataGridView1VPETT.Rows
            ' A null STATUS counts as "N", so a DIARIO DE CONTRATO row without a status gets the
            ' IndianRed TIPO cell.
            If Not row.Cells("STATUS").Value Is DBNull.Value Then
                status = row.Cells("STATUS").Value
            Else
                status = "N"
            End If
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "N" Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If
            End If
            ' Convert.ToString turns DBNull into an empty string, so this check and the similar
            ' ones below work on rows with no contract type.
            If (Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO") Then
                row.Cells("TIPO").Value = "Presencia"
                ' Column 3 gets imagenLlamadox only when IDCLIENTE is none of the three listed
                ' values and IDDPTO is "1" or "2". Every other daily-contract row gets imagenMas.
                If row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402" And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2") Then
                    row.Cells(3).Value = imagenLlamadox
                Else
                    row.Cells(3).Value = imagenMas
                End If
            End If
            ' PPNS and DASJ rows have both image columns 2 and 3 set to imagenLlamadox and tagged
            ' "disabled". Other non-daily types are only labelled "Contrato". DIARIO DE CONTRATO
            ' rows disable column 2 alone.
            If Not Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" Then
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
            ' The guard is needed because the checks below pass the raw cell value to Trim, which
            ' a DBNull would not survive.
            If row.Cells("tipocontrato").Value Is DBNull.Value Then
            Else
                If (Trim(row.Cells("tipocontrato").Value) = "MENSUAL") Then
                    row.Cells("CLIENTE").Style.BackColor = Color.LightBlue

                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                If (Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA") Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If (Trim(row.Cells("tipocontrato").Value) = "SEMANAL") Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If (Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO") Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If (Trim(row.Cells("tipocontrato").Value) = "DIARIO") Then
                    row.Cells("CLIENTE").Style.BackColor = Color.White
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                ' Runs after the plain DIARIO rule, so a DIARIO row whose FECHAFIN is later than
                ' FECHAINICIO ends up blue instead of white.
                If (Trim(row.Cells("tipocontrato").Value) = "DIARIO") AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
            End If
            If Not row.Cells("CONTABILIZADA").Value Is DBNull.Value Then
                ' Only rows marked as contabilizada colour CATEGORIA: ESTADO C or F gives yellow,
                ' and P gives red.
                If (row.Cells("CONTABILIZADA").Value = "S") Then
                    If Not row.Cells("ESTADO").Value Is DBNull.Value Then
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


            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                ' Daily-contract rows get an orange client cell, and their worker cell is reset to
                ' white before the later TRABAJADOR rules run.
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                row.Cells("trabajador").Style.BackColor = Color.White
            End If
            ' The TRABAJADOR background rules below run in order and the last match wins: pink for
            ' confirmed, olive for a contract, red for ESTADO P, and violet for the CPD value.
            If Not row.Cells("CONFIRMADO").Value Is DBNull.Value Then
                If (row.Cells("CONFIRMADO").Value = "S") Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                End If
            End If
            If (Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO") Then
                ' The counters are only ever increased here. Because they are never reset, each
                ' filter change adds the visible daily-contract rows again.
                totalMarca = totalMarca + 1
            End If
            If (Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO") And (Convert.ToString(row.Cells("CONFIRMADO").Value) = "S") Then
                totalConf = totalConf + 1
            End If
            ' Compares the trimmed text of both counts. For example, "5" and "5" give green, while
            ' "5" and "3" give red.
            If (Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value)) Then
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White
            End If
            If Not row.Cells("CONTRATO").Value Is DBNull.Value Then
                ' Olive is applied to any CONTRATO value greater than "0", and the ESTADO and CPD
                ' rules after it can still replace it.
                If (row.Cells("CONTRATO").Value > "0") Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If
            If Not row.Cells("ESTADO").Value Is DBNull.Value Then
                If (row.Cells("ESTADO").Value = "P") Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If
            If Not row.Cells("OBSERVACIONPEDAL").Value Is DBNull.Value Then
                ' A pending pedal observation highlights both the entry time and the exit time
                ' cells in orange.
                If (row.Cells("OBSERVACIONPEDAL").Value = "P") Then
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If
            If Not row.Cells("CPD").Value Is DBNull.Value Then
                ' Rows whose CPD trims to this ten-digit value get a violet background with white
                ' text on both worker cells. Because this rule is applied last, it overrides every
                ' earlier TRABAJADOR colour.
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
