' Narrows the requests table by worker name and the other filter boxes, then walks every grid row
' to set the TIPO label, the icon cells in columns 2 and 3, and cell colours from contract type,
' status, confirmation and other columns. Each keystroke in TextBox6 rebuilds the whole filter
' from the current text of all six boxes, so the other boxes are applied only when this box
' changes. The loop also adds to the form fields totalMarca and totalConf; this handler only
' increments them, so each keystroke adds onto the counts already held.
Imports vb = Microsoft.VisualBasic

Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

#Region "Filtros"
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        ' Starts empty, and each non-empty box adds one clause, so with every other box blank the
        ' filter is only the worker-name test.
        Dim filtro As String = ""
        If TextBox3.Text <> "" Then
            filtro = filtro + " and subcliente LIKE '%" + TextBox3.Text + "%'"
        End If
        If TextBoxbproyvp.Text <> "" Then
            filtro = filtro + " and proyecto LIKE '%" + TextBoxbproyvp.Text + "%'"
        End If
        If TextBox4.Text <> "" Then
            filtro = filtro + " and cliente LIKE '%" + TextBox4.Text + "%'"
        End If
        If TextBox5.Text <> "" Then
            ' Worker id is an exact text match rather than LIKE, so "12" does not select worker
            ' "123".
            filtro = filtro + " and  idtrabajador = '" + TextBox5.Text + "'"
        End If
        If TextBox7.Text <> "" Then
            filtro = filtro + " and categoria LIKE '%" + TextBox7.Text + "%'"
        End If

        ' Holds the row's STATUS value, or "N" when it is null, for the presence colouring below.
        Dim status As Object
        Try
            ' Every clause appended above begins with " and", so the worker-name test always comes
            ' first and the others can be added in any order. For example, "ana" here with "sur"
            ' in TextBox4 gives "ISNULL(trabajador, '') LIKE '%ana%' and cliente LIKE '%sur%'", and
            ' an empty box keeps the requests without a worker. If the expression fails to parse,
            ' the exception is discarded and the previous filter stays.
            dt8p4.DefaultView.RowFilter = "ISNULL(trabajador, '') LIKE '%" & TextBox6.Text & "%'" & filtro
        Catch ex As Exception

        End Try


        ' Labels, icons and colours are written again on every row present in the grid each time
        ' the handler runs.
        For Each row As DataGridViewRow In DataGridView1VPETT.Rows

            If row.Cells("STATUS").Value IsNot DBNull.Value Then
                status = row.Cells("STATUS").Value
            Else
                status = "N"
            End If

            If row.Cells("TIPOCONTRATO").Value IsNot System.DBNull.Value Then

                ' Only "DIARIO DE CONTRATO" rows colour TIPO: IndianRed for status N and
                ' LightSeaGreen for S; any other status leaves the colour as it was.
                If Trim(CType(row.Cells("TIPOCONTRATO").Value, String)) = "DIARIO DE CONTRATO" And status = "N" Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed

                End If
                If Trim(CType(row.Cells("TIPOCONTRATO").Value, String)) = "DIARIO DE CONTRATO" And status = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen

                End If


            End If
            ' Convert.ToString turns DBNull into "", so a null contract type skips this branch and
            ' is handled as non-presence below.
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("TIPO").Value = "Presencia"
                ' Ids are compared as text: presence rows whose client is not 520, 199 or 402 and
                ' whose department is 1 or 2 get imagenLlamadox in column 3, all others imagenMas.
                If row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402" And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2") Then

                    row.Cells(3).Value = imagenLlamadox

                Else
                    row.Cells(3).Value = imagenMas
                End If

            End If

            ' PPNS and DASJ rows get a "Sin uso" label and both icon columns disabled through
            ' their Tag; every other non-presence type, null included, is labelled "Contrato".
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
                ' Presence rows keep column 3 usable and disable only column 2.
                row.Cells(2).Value = imagenLlamadox
                row.Cells(2).Tag = "disabled"
            End If
            ' These tests are separate Ifs, so for "DIARIO" the white colour is set first and then
            ' replaced by blue when the end date is later than the start date.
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
                ' AndAlso keeps the date comparison from running when either date is null.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then

                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

            End If

            ' CATEGORIA is coloured only for rows marked contabilizada "S": yellow for state C or
            ' F, red for P.
            If row.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then

                If row.Cells("CONTABILIZADA").Value = "S" Then
                    If row.Cells("ESTADO").Value IsNot DBNull.Value Then

                        If row.Cells("ESTADO").Value = "C" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("ESTADO").Value = "F" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("ESTADO").Value = "P" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Red
                        End If

                    End If
                End If

            End If

            ' Comes after the contract-type colours, so presence rows always end with a DarkOrange
            ' CLIENTE, and TRABAJADOR is reset to white before the later checks can change it.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                row.Cells("trabajador").Style.BackColor = Color.White


            End If

            ' TRABAJADOR background follows the last check that matches: confirmed gives pink,
            ' then CONTRATO above "0" olive, ESTADO P red, and the CPD check violet; a confirmed
            ' row in state P ends red.
            If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then

                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                End If

            End If

            ' totalMarca counts presence rows and totalConf counts those also confirmed; for
            ' example three presence rows with one confirmed add 3 and 1.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                totalMarca = totalMarca + 1
            End If
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And Convert.ToString(row.Cells("CONFIRMADO").Value) = "S" Then
                totalConf = totalConf + 1
            End If
            ' Compared as trimmed text, so "3" and "3 " count as equal and turn Total green; any
            ' difference turns it red.
            If Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value) Then
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White
            End If
            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then

                ' A value equal to "0" leaves the colour unchanged; the test runs only when
                ' CONTRATO is not null.
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If

            End If

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then

                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If

            End If


            If row.Cells("OBSERVACIONPEDAL").Value IsNot DBNull.Value Then

                ' An OBSERVACIONPEDAL of "P" marks both the entry and exit hour cells orange.
                If row.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If

            If row.Cells("CPD").Value IsNot DBNull.Value Then

                ' Last check in the loop, so a matching CPD overrides every earlier TRABAJADOR
                ' colour and gives both worker cells violet with white text.
                If Trim(row.Cells("CPD").Value) = "9999999999" Then
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.DarkViolet

                    row.Cells("TRABAJADOR").Style.ForeColor = Color.White
                    row.Cells("IDTRABAJADOR").Style.ForeColor = Color.White
                    row.Cells("TRABAJADOR").Style.BackColor = Color.DarkViolet
                End If

            End If


        Next

    End Sub

#End Region


End Class
