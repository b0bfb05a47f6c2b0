' Narrows the rows shown in the grid and then restyles every row. The text boxes feed one DataView
' RowFilter on dt8p4; the cliente term is always present and subcliente, worker id, worker name
' and category are added only when filled. The loop then walks every DataGridViewVerPetPis row,
' setting cell colors, a derived TIPO label and button images. The images are the shared fields,
' created with the form and disposed in its Disposed handler. Later If blocks overwrite earlier
' ones, so the order of the blocks decides each cell's final color.
Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    ' One copy of each button image, shared by every row the search, the filter boxes and the
    ' column-header click restyle, made once per form and released with it.
    Private ReadOnly imgLlamadox As Image = My.Resources.llamadox
    Private ReadOnly imgEditar As Image = My.Resources.editar
    Private ReadOnly imgCancelar As Image = My.Resources.cancelar

    ''' <summary>
    ''' Runs when the form is disposed; any grid cell still holding these images then refers to
    ''' disposed bitmaps, so this relies on the grid going away with the form.
    ''' </summary>
    Private Sub LiberarImagenesFiltro(sender As Object, e As EventArgs) Handles Me.Disposed
        imgLlamadox.Dispose()
        imgEditar.Dispose()
        imgCancelar.Dispose()
    End Sub

    ''' <summary>
    ''' Each optional clause starts with " and" so it can be appended after the cliente term. With
    ''' TextBox4 empty that term is LIKE '%%', which matches every non-null cliente. Example:
    ''' TextBox4 "ACME" and TextBox7 "PEON" give "cliente LIKE '%ACME%' and categoria LIKE
    ''' '%PEON%'".
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged

        Dim filtro As String = ""
        If TextBox3.Text <> "" Then
            filtro = filtro & " and subcliente LIKE '%" & TextBox3.Text & "%'"
        End If
        If TextBox5.Text <> "" Then
            ' The worker id uses exact quoted equality, not LIKE, so a partial id matches no row.
            filtro = filtro & " and idtrabajador = '" & TextBox5.Text & "'"
        End If

        If TextBox6.Text <> "" Then
            filtro = filtro & " and  trabajador LIKE '%" & TextBox6.Text & "%'"
        End If

        If TextBox7.Text <> "" Then
            filtro = filtro & " and categoria LIKE '%" & TextBox7.Text & "%'"
        End If

        ' Text that makes the expression unparsable, such as a stray quote, throws. The exception
        ' is dropped and the painting below still runs over whatever rows the grid shows.
        Try
            dt8p4.DefaultView.RowFilter = "cliente LIKE '%" & TextBox4.Text & "%'" & filtro
        Catch ex As Exception
        End Try

        'PINTAR ESTADOS
        For Each row As DataGridViewRow In DataGridViewVerPetPis.Rows
            ' A null ESTADO skips this block. C and F both give yellow, X gives light sky blue and
            ' L gives light green, all on CATEGORIA.
            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                If row.Cells("ESTADO").Value = "C" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                End If
                If row.Cells("ESTADO").Value = "F" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                End If
                If row.Cells("ESTADO").Value = "X" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.LightSkyBlue
                End If
                If row.Cells("ESTADO").Value = "L" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.LightGreen
                End If
            End If
            ' For either empresa branch the outcome is the same. TIPO is "Presencia" when the
            ' trimmed TIPOCONTRATO is "DIARIO DE CONTRATO" and "Contrato" otherwise.
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And row.Cells("empresa").Value = "1" Then
                row.Cells("TIPO").Value = "Presencia"
            End If
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And row.Cells("empresa").Value = "1" Then
                row.Cells("TIPO").Value = "Contrato"
            End If
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And row.Cells("empresa").Value <> "1" Then
                row.Cells("TIPO").Value = "Presencia"
            End If
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And row.Cells("empresa").Value <> "1" Then
                row.Cells("TIPO").Value = "Contrato"
            End If
            ' PPNS and DASJ replace the TIPO just set and mark columns 2 and 3 with the llamadox
            ' image and a "disabled" Tag. Column 2's image is replaced again at the end of the
            ' loop, but its Tag stays.
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "PPNS" Then
                row.Cells("TIPO").Value = "PPNS Sin uso"
                row.Cells(3).Value = imgLlamadox
                row.Cells(3).Tag = "disabled"
                row.Cells(2).Value = imgLlamadox
                row.Cells(2).Tag = "disabled"
            End If

            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DASJ" Then
                row.Cells("TIPO").Value = "DASJ Sin uso"
                row.Cells(3).Value = imgLlamadox
                row.Cells(3).Tag = "disabled"
                row.Cells(2).Value = imgLlamadox
                row.Cells(2).Tag = "disabled"
            End If

            ' Colors the CLIENTE cell by contract type. FIN DE OBRA and INDEFINIDO share white
            ' text on black; unlisted types keep their current style.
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
                ' Comes after the plain DIARIO rule, so it overrides white. A DIARIO row ending on
                ' the 3rd and starting on the 1st turns blue, while a same-day row stays white.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                ' A pink worker cell from a CONFIRMADO "S" can still be overridden by the
                ' contabilizada, DIARIO DE CONTRATO, CONTRATO and P rules below.
                If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                    If row.Cells("CONFIRMADO").Value = "S" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If

                ' For booked rows the state color moves to the TRABAJADOR cell. The exception is
                ' F, which paints CATEGORIA yellow again.
                If row.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then
                    If row.Cells("CONTABILIZADA").Value = "S" Then
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "C" Then
                                row.Cells("TRABAJADOR").Style.BackColor = Color.Yellow
                            End If
                            If row.Cells("ESTADO").Value = "F" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                            End If
                            If row.Cells("ESTADO").Value = "X" Then
                                row.Cells("TRABAJADOR").Style.BackColor = Color.LightSkyBlue
                            End If
                            If row.Cells("ESTADO").Value = "L" Then
                                row.Cells("TRABAJADOR").Style.BackColor = Color.LightGreen
                            End If
                        End If
                    End If
                End If
                ' Resets the worker cell to white, undoing the pink and state colors above. The
                ' CONTRATO rules that follow can still repaint it.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    row.Cells("trabajador").Style.BackColor = Color.White
                End If
            End If

            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                ' A CONTRATO greater than "0" gives olive. Within the same row, an ESTADO of P
                ' then wins with red.
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If

                If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                    If row.Cells("ESTADO").Value = "P" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.Red

                    End If

                End If
            End If

            ' Only for access level "7", and only for INDEFINIDO or FIN DE OBRA rows. An end date
            ' already past blacks out both date cells and clears both values. Otherwise only the
            ' end date is cleared. These are writes to the cell values, not just styling.
            If VarAcceso = "7" Then

                If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso Trim(row.Cells("FECHAFIN").Value) < Date.Now And (Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA") Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Style.BackColor = Color.Black

                    row.Cells("FECHAFIN").Value = DBNull.Value
                    row.Cells("FECHAinicio").Value = DBNull.Value
                End If
                If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA" Then
                    row.Cells("FECHAFIN").Value = DBNull.Value
                End If
            End If


            ' Level "7" shows llamadox in both button columns, and every other level gets the edit
            ' and cancel images. This runs last, so it replaces the column 2 image set for PPNS
            ' and DASJ rows.
            If VarAcceso = "7" Then
                row.Cells(1).Value = imgLlamadox
                row.Cells(2).Value = imgLlamadox
            Else
                row.Cells(1).Value = imgEditar
                row.Cells(2).Value = imgCancelar
            End If


        Next


    End Sub

End Class
