' Filters the request grid by category as the user types. The category text is combined with every
' other non-empty search box into one DataView row filter on dt8p4. After the filter is set, the
' code walks each row of DataGridView1VPETT and restyles it from the contract type, status and
' confirmation columns. It writes labels in TIPO, icons and "disabled" tags in cells 2 and 3, and
' colors in several columns. Many checks write the same cell, so the later check in the loop wins.
' The same pass also increments the shared counters totalMarca and totalConf.
Imports System.Data.SqlClient
Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every keystroke in TextBox7, so the filter and the whole per-row styling pass are
    ''' redone each time the category text changes.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged

        Dim filtro As String

        ' Each non-empty box appends a clause starting with " and ". The result is either empty or
        ' a chain of conditions that can follow the category clause directly.
        filtro = ""

        If TextBox3.Text <> "" Then
            filtro = filtro & " and subcliente LIKE '%" & TextBox3.Text & "%'"
        End If
        If TextBox4.Text <> "" Then
            filtro = filtro & " and cliente LIKE '%" & TextBox4.Text & "%'"
        End If
        If TextBoxbproyvp.Text <> "" Then
            filtro = filtro & " and proyecto LIKE '%" & TextBoxbproyvp.Text & "%'"
        End If
        ' The worker id is matched exactly with '=', while the other boxes use LIKE with wildcards
        ' on both sides.
        If TextBox5.Text <> "" Then
            filtro = filtro & " and  idtrabajador = '" & TextBox5.Text & "'"
        End If

        If TextBox6.Text <> "" Then
            filtro = filtro & " and trabajador LIKE '%" & TextBox6.Text & "%'"
        End If

        Dim status
        Try


            ' The category clause is always present. When TextBox7 is empty it becomes LIKE '%%',
            ' which matches any non-null categoria. Example: TextBox7 "OF" and TextBox4 "AB" give
            ' categoria LIKE '%OF%' and cliente LIKE '%AB%'. If the expression throws, the
            ' exception is discarded and the styling loop still runs.
            dt8p4.DefaultView.RowFilter = "categoria LIKE '%" & TextBox7.Text & "%'" & filtro

        Catch ex As Exception

        End Try



        For Each Fila As DataGridViewRow In DataGridView1VPETT.Rows

            ' A null STATUS is treated as "N", so such daily-contract rows get the IndianRed
            ' marker below.
            If Fila.Cells("STATUS").Value IsNot DBNull.Value Then
                status = Fila.Cells("STATUS").Value
            Else
                status = "N"
            End If


            If Fila.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                If Trim(Fila.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "N" Then
                    Fila.Cells("TIPO").Style.BackColor = Color.IndianRed

                End If
                If Trim(Fila.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "S" Then
                    Fila.Cells("TIPO").Style.BackColor = Color.LightSeaGreen

                End If
            End If
            ' Convert.ToString turns a null contract type into an empty string. Such a row falls
            ' into the branch below and is labelled "Contrato".
            If Trim(Convert.ToString(Fila.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" Then
                Fila.Cells("TIPO").Value = "Presencia"
                ' Cell 3 shows imagenLlamadox only when the client is outside the three listed ids
                ' and the department is 1 or 2. Every other daily-contract row shows imagenMas.
                If (Fila.Cells("IDCLIENTE").Value <> "520" And Fila.Cells("IDCLIENTE").Value <> "199" And Fila.Cells("IDCLIENTE").Value <> "402") And (Fila.Cells("IDDPTO").Value = "1" Or Fila.Cells("IDDPTO").Value = "2") Then
                    Fila.Cells(3).Value = imagenLlamadox
                Else
                    Fila.Cells(3).Value = imagenMas
                End If


            End If
            If Trim(Convert.ToString(Fila.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" Then
                ' PPNS and DASJ rows get imagenLlamadox in both cells 2 and 3, tagged "disabled".
                ' Any other type only gets the "Contrato" label and keeps the images already in
                ' those cells.
                If Trim(Convert.ToString(Fila.Cells("TIPOCONTRATO").Value)) = "PPNS" Then
                    Fila.Cells("TIPO").Value = "PPNS Sin uso"
                    Fila.Cells(3).Value = imagenLlamadox
                    Fila.Cells(3).Tag = "disabled"
                    Fila.Cells(2).Value = imagenLlamadox
                    Fila.Cells(2).Tag = "disabled"
                Else
                    If Trim(Convert.ToString(Fila.Cells("TIPOCONTRATO").Value)) = "DASJ" Then
                        Fila.Cells("TIPO").Value = "DASJ Sin uso"
                        Fila.Cells(3).Value = imagenLlamadox
                        Fila.Cells(3).Tag = "disabled"
                        Fila.Cells(2).Value = imagenLlamadox
                        Fila.Cells(2).Tag = "disabled"
                    Else
                        Fila.Cells("TIPO").Value = "Contrato"
                    End If
                End If

            Else
                Fila.Cells(2).Value = imagenLlamadox
                Fila.Cells(2).Tag = "disabled"

            End If
            If Fila.Cells("tipocontrato").Value IsNot DBNull.Value Then
                If Trim(Fila.Cells("tipocontrato").Value) = "MENSUAL" Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                If Trim(Fila.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.Black
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(Fila.Cells("tipocontrato").Value) = "SEMANAL" Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If
                If Trim(Fila.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.Black
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(Fila.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(Fila.Cells("tipocontrato").Value) = "DIARIO" Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.White
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.Black

                End If
                ' This check comes after the plain "DIARIO" rule. A DIARIO row with both dates set
                ' and FECHAFIN later than FECHAINICIO therefore ends up Blue rather than White.
                If Trim(Fila.Cells("tipocontrato").Value) = "DIARIO" AndAlso Fila.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso Fila.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso Fila.Cells("FECHAFIN").Value > Fila.Cells("FECHAINICIO").Value Then
                    Fila.Cells("CLIENTE").Style.BackColor = Color.Blue
                    Fila.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

            End If
            If Fila.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then
                If Fila.Cells("CONTABILIZADA").Value = "S" Then
                    If Fila.Cells("ESTADO").Value IsNot DBNull.Value Then
                        If Fila.Cells("ESTADO").Value = "C" Then
                            Fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If Fila.Cells("ESTADO").Value = "F" Then
                            Fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If Fila.Cells("ESTADO").Value = "P" Then
                            Fila.Cells("CATEGORIA").Style.BackColor = Color.Red
                        End If
                    End If

                End If
            End If
            ' This overrides any CLIENTE color from the rules above, since none of them matches
            ' "DIARIO DE CONTRATO". The White TRABAJADOR background can still be overwritten by
            ' the later checks: LightPink when confirmed, Olive for CONTRATO, Red for state "P",
            ' DarkViolet for CPD.
            If Trim(Convert.ToString(Fila.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                Fila.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                Fila.Cells("trabajador").Style.BackColor = Color.White
            End If

            If Fila.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                If Fila.Cells("CONFIRMADO").Value = "S" Then
                    Fila.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                End If
            End If
            ' totalMarca and totalConf are incremented in this method and never reset here, so
            ' they grow with every keystroke.
            If Trim(Convert.ToString(Fila.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                totalMarca = totalMarca + 1
            End If
            If Trim(Convert.ToString(Fila.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And Convert.ToString(Fila.Cells("CONFIRMADO").Value) = "S" Then
                totalConf = totalConf + 1
            End If

            ' Example: Total "5" and Confirmados "5" give DarkGreen, while "5" and "3" give
            ' DarkRed. Both values are trimmed first, so padding does not change the outcome.
            If Trim(Fila.Cells("Total").Value) = Trim(Fila.Cells("Confirmados").Value) Then
                Fila.Cells("Total").Style.BackColor = Color.DarkGreen
                Fila.Cells("Total").Style.ForeColor = Color.White
            Else
                Fila.Cells("Total").Style.BackColor = Color.DarkRed
                Fila.Cells("Total").Style.ForeColor = Color.White
            End If
            If Fila.Cells("CONTRATO").Value IsNot DBNull.Value Then
                If Fila.Cells("CONTRATO").Value > "0" Then
                    Fila.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If

            If Fila.Cells("ESTADO").Value IsNot DBNull.Value Then
                If Fila.Cells("ESTADO").Value = "P" Then
                    Fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If
            If Fila.Cells("OBSERVACIONPEDAL").Value IsNot DBNull.Value Then
                If Fila.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    Fila.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    Fila.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If

            End If

            ' A trimmed CPD equal to the listed value turns both worker cells DarkViolet with
            ' white text. This is the last background written to TRABAJADOR in the loop.
            If Fila.Cells("CPD").Value IsNot DBNull.Value Then
                If Trim(Fila.Cells("CPD").Value) = "9999999999" Then
                    Fila.Cells("IDTRABAJADOR").Style.BackColor = Color.DarkViolet
                    Fila.Cells("TRABAJADOR").Style.ForeColor = Color.White
                    Fila.Cells("IDTRABAJADOR").Style.ForeColor = Color.White
                    Fila.Cells("TRABAJADOR").Style.BackColor = Color.DarkViolet
                End If


            End If

        Next

    End Sub


End Class
