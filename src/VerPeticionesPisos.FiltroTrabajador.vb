' Filters the requests grid as the worker-id box changes, then restyles every row of
' DataGridViewVerPetPis. Text from the subclient, client, worker and category boxes is built into
' one contains-match fragment per filled box and applied to the default view of dt8p4, together
' with the worker id when one is given. The loop then colours cells by state, contract type and
' confirmation flags, sets the TIPO text, and puts icons in columns 1 to 3 according to VarAcceso.
Imports iTextSharp.text
Imports Microsoft.Reporting.WinForms

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every fragment begins with " and ", so fragments join directly after the worker-id
    ''' condition. For example, client "ABC" and category "X" give " and cliente LIKE '%ABC%' and
    ''' categoria LIKE '%X%'".
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ''BUSQUEDA MULTIPLE, SI HAS RELLENADO UN CAMPO BUSCA POR ESE, SI TIENEN MAS DE UNO, HAY QUE CONCATENARLOS
        Dim filtro = ""
        ''SUBCLIENTE
        If TextBox3.Text = "" Then
        Else
            ' Empty boxes add nothing. Only the boxes that are filled narrow the search.
            filtro += " and subcliente LIKE '%" & TextBox3.Text & "%'"
        End If
        ''CLIENTE
        If TextBox4.Text = "" Then
        Else
            filtro += " and cliente LIKE '%" & TextBox4.Text & "%'"
        End If
        ''TRABAJADOR
        If TextBox6.Text = "" Then
        Else
            filtro += " and  trabajador LIKE '%" & TextBox6.Text & "%'"
        End If
        ''CATEGORIA
        If TextBox7.Text = "" Then
        Else
            filtro += " and categoria LIKE '%" & TextBox7.Text & "%'"
        End If

        Try
            ' When given, the worker id must match exactly. Each filled search box narrows the
            ' result further with a contains match. If the expression is rejected, the previous
            ' filter stays and the rows are still recoloured.
            If TextBox5.Text = "" Then
                ' Mid from position 6 drops the five characters of the leading " and ", so the
                ' first fragment stands on its own. If no box is filled, the result is an empty
                ' string, which clears the filter and shows all rows.
                dt8p4.DefaultView.RowFilter = Mid(filtro, 6)
            Else
                ' Here the leading " and " is kept, joining the first fragment to the id test. For
                ' example: "idtrabajador = '12' and cliente LIKE '%ABC%'".
                dt8p4.DefaultView.RowFilter = "idtrabajador = '" & TextBox5.Text & "'" + filtro
            End If

        Catch ex As Exception

        End Try

        ' Within one row, later blocks can overwrite colours and values set by earlier ones, so
        ' the order of the blocks decides what the row finally shows.
        For Each row As DataGridViewRow In DataGridViewVerPetPis.Rows

            ' ESTADO sets the CATEGORIA colour. C and F give yellow, X gives light sky blue and L
            ' gives light green. Null and other values leave the cell's colour unchanged.
            If row.Cells("ESTADO").Value Is DBNull.Value = False Then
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


            ' Across these four tests, TIPO depends only on TIPOCONTRATO. "DIARIO DE CONTRATO"
            ' gives Presencia, and every other text, including an empty one from a null, gives
            ' Contrato.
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

            ' PPNS and DASJ rows replace the TIPO set above and get imgLlamadox in columns 2 and
            ' 3, tagged "disabled". The last block of the loop later replaces the column 2 image
            ' again, but the tag stays.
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

            ''CALENDARIO
            If row.Cells("tipocontrato").Value Is DBNull.Value = False Then
                ' CLIENTE is coloured by contract type. Rows with a null tipocontrato skip this
                ' whole block, including the confirmation and accounting colours below.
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
                ' A DIARIO row whose end date is after its start date turns blue, replacing the
                ' white set just above. Both dates are checked for null before they are compared.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If


                ' A confirmed row marks TRABAJADOR light pink. The accounting, contract and state
                ' blocks that follow can override that colour.
                If row.Cells("CONFIRMADO").Value Is DBNull.Value = False Then
                    If row.Cells("CONFIRMADO").Value = "S" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If

                ' For accounted rows, ESTADO colours the worker cell instead of the category cell,
                ' except for F, which colours CATEGORIA.
                If row.Cells("CONTABILIZADA").Value Is DBNull.Value = False Then
                    If row.Cells("CONTABILIZADA").Value = "S" Then
                        If row.Cells("ESTADO").Value Is DBNull.Value = False Then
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


                ' This runs after the state colours, so DIARIO DE CONTRATO rows always end with an
                ' orange CLIENTE cell and a white TRABAJADOR cell at this point.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    row.Cells("trabajador").Style.BackColor = Color.White
                End If
            End If

            ' These are the last TRABAJADOR colours set in the loop, so olive, and then red for
            ' state P, override every earlier colour on that cell.
            If row.Cells("CONTRATO").Value Is DBNull.Value = False Then
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If


                If row.Cells("ESTADO").Value Is DBNull.Value = False Then
                    If row.Cells("ESTADO").Value = "P" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                    End If
                End If
            End If
            ' And binds tighter than AndAlso, so FECHAFIN is parsed only when it is not null.
            ' Expired INDEFINIDO or FIN DE OBRA rows get black date cells and both dates cleared.
            If VarAcceso = "7" Then
                If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso (CDate(Trim(row.Cells("FECHAFIN").Value)) < DateTime.Now) And (Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA") Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Value = DBNull.Value
                    row.Cells("FECHAinicio").Value = DBNull.Value
                End If
                ' For access level 7, FECHAFIN is cleared on every INDEFINIDO or FIN DE OBRA row,
                ' whether or not it has expired.
                If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA" Then
                    row.Cells("FECHAFIN").Value = DBNull.Value

                End If
            End If

            ' Column icons are set last. Access level 7 shows imgLlamadox in columns 1 and 2. Any
            ' other level shows the edit and cancel images, which replaces the column 2 image set
            ' earlier for PPNS and DASJ rows.
            If VarAcceso = "7" Then
                row.Cells(1).Value = imgLlamadox '' Asigna la imagen
                row.Cells(2).Value = imgLlamadox '' Asigna la imagen
            Else
                row.Cells(1).Value = imgEditar '' Asigna la imagen
                row.Cells(2).Value = imgCancelar '' Asigna la imagen
            End If

        Next
    End Sub
End Class
