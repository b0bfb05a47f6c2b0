' Filters the request list as TextBox6 changes, then restyles every row of DataGridViewVerPetPis.
' The handler builds a DataView RowFilter from TextBox6 plus any non-empty TextBox3, TextBox4,
' TextBox5 and TextBox7, and applies it to dt8p4's default view. It then walks the grid row by
' row, setting cell colours, the TIPO text and the images in the first cells. The rules run in a
' fixed order, so when two rules touch the same cell, the later one wins. The shared VarAcceso
' value also changes which dates are cleared and which images are shown.
Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Dim filtro As String = ""
        If TextBox3.Text <> "" Then filtro = filtro & " and subcliente LIKE '%" & TextBox3.Text & "%'"
        If TextBox4.Text <> "" Then filtro = filtro & " and cliente LIKE '%" & TextBox4.Text & "%'"
        ' idtrabajador must match exactly, while the other fields use a LIKE substring match.
        If TextBox5.Text <> "" Then filtro = filtro & " and  idtrabajador = '" & TextBox5.Text & "'"
        If TextBox7.Text <> "" Then filtro = filtro & " and categoria LIKE '%" & TextBox7.Text & "%'"

        Try
            ' For example, TextBox6 "ana" and TextBox4 "sol" give "trabajador like '%ana%' and
            ' cliente LIKE '%sol%'". If the expression cannot be parsed, the catch leaves the
            ' previous filter in place, and the styling loop below still runs.
            dt8p4.DefaultView.RowFilter = "trabajador like '%" & TextBox6.Text & "%'" & filtro
        Catch s As Exception
        End Try

        ' This loop restyles every row currently in the grid, and it runs again after every filter
        ' change.
        For Each row As DataGridViewRow In DataGridViewVerPetPis.Rows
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

            ' These four tests give the same TIPO for either value of empresa: "Presencia" for
            ' DIARIO DE CONTRATO and "Contrato" otherwise. Convert.ToString turns DBNull into "",
            ' so a null TIPOCONTRATO becomes "Contrato".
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


            ' PPNS and DASJ overwrite the TIPO set above. They put imgLlamadox in cells 2 and 3
            ' and tag both "disabled". The loop's final step replaces cell 2's image, but its
            ' "disabled" Tag stays.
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


            ' This guard is needed because the checks inside call Trim on the raw cell value
            ' instead of converting it first.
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
                ' This test runs after the plain DIARIO rule, so its blue overrides the white. For
                ' example, a start date of the 1st and an end date of the 3rd give blue, while
                ' equal dates stay white.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                ' The pink set here can still be overwritten by the CONTABILIZADA colours, by the
                ' DIARIO DE CONTRATO reset, and by the CONTRATO rules below.
                If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                    If row.Cells("CONFIRMADO").Value = "S" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If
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
                ' For DIARIO DE CONTRATO this resets TRABAJADOR to white, which undoes the
                ' CONFIRMADO and CONTABILIZADA colours set just above. The CONTRATO block can
                ' still recolour it afterwards.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    row.Cells("trabajador").Style.BackColor = Color.White
                End If
            End If

            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then

                ' Olive is set first, so an ESTADO of "P" replaces it with red on the same cell.
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
                If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                    If row.Cells("ESTADO").Value = "P" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                    End If
                End If
            End If

            If VarAcceso = "7" Then
                ' The expiry test reads FECHAFIN before anything clears it. An INDEFINIDO or FIN
                ' DE OBRA row whose end date has passed gets both date cells blackened and both
                ' dates blanked.
                If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso Trim(row.Cells("FECHAFIN").Value) < Date.Now And (Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA") Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Value = DBNull.Value
                    row.Cells("FECHAinicio").Value = DBNull.Value

                End If

                ' FECHAFIN is blanked for every INDEFINIDO or FIN DE OBRA row, expired or not. So
                ' only the FECHAINICIO clearing and the black colouring depend on the date test
                ' above.
                If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA" Then


                    row.Cells("FECHAFIN").Value = DBNull.Value

                End If
            End If

            ' This runs last, so cell 2's image here overrides the one set by the PPNS or DASJ
            ' rule, whichever VarAcceso branch is taken.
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
