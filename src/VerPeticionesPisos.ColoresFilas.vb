' Recolours and relabels every row of DataGridViewVerPetPis whenever a column header is clicked.
' For each row it reads ESTADO, STATUS, TIPOCONTRATO, empresa, CONFIRMADO, CONTABILIZADA and
' CONTRATO, then sets colours on CATEGORIA, TIPO, CLIENTE and TRABAJADOR and rewrites the TIPO
' text. PPNS and DASJ rows also get imgLlamadox in columns 2 and 3, tagged "disabled". The checks
' run in a fixed order, so a later matching rule overwrites a colour or value set by an earlier
' one. When VarAcceso is "7", the date cells of INDEFINIDO and FIN DE OBRA rows are cleared.
Option Explicit On 
Imports System.Data.SqlClient
Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridViewVerPetPis.ColumnHeaderMouseClick
        ' Holds the row's STATUS, with a null STATUS treated as "N", so a null STATUS gives the
        ' same TIPO colour as an explicit "N".
        Dim status As Object

        For Each row As DataGridViewRow In DataGridViewVerPetPis.Rows
            If row.Cells("ESTADO").Value Is DBNull.Value Then
            Else
                ' C and F both give a yellow CATEGORIA, X gives sky blue and L gives green. Any
                ' other ESTADO leaves CATEGORIA's colour unchanged.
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
            If row.Cells("STATUS").Value Is DBNull.Value Then
                status = "N"
            Else
                status = row.Cells("STATUS").Value
            End If
            If row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
            Else
                ' TIPO is coloured only for DIARIO DE CONTRATO rows: red when status is "N" and
                ' sea green when it is "S". Any other status leaves TIPO uncoloured. Trim removes
                ' padding around the stored text before the comparison.
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "N" Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If

            End If
            ' These four checks give the same text whatever empresa is: DIARIO DE CONTRATO becomes
            ' "Presencia" and any other type becomes "Contrato". Convert.ToString turns a DBNull
            ' type into an empty string, so a row with no type also gets "Contrato".
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And (row.Cells("empresa").Value = "1") Then
                row.Cells("TIPO").Value = "Presencia"
            End If
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And (row.Cells("empresa").Value = "1") Then
                row.Cells("TIPO").Value = "Contrato"
            End If
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And (row.Cells("empresa").Value <> "1") Then
                row.Cells("TIPO").Value = "Presencia"
            End If
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And (row.Cells("empresa").Value <> "1") Then
                row.Cells("TIPO").Value = "Contrato"
            End If
            ' Runs after the checks above, so for a PPNS row it replaces the "Contrato" label just
            ' written. The images in columns 2 and 3 change to imgLlamadox, and their Tag is set
            ' to "disabled".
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
            ' CLIENTE colouring and the checks nested below run only when the row has a contract
            ' type.
            If row.Cells("tipocontrato").Value Is DBNull.Value Then
            Else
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
                ' Overrides the white set just above for DIARIO rows whose two dates are both
                ' present and whose end is later than its start. For example, a start of the 1st
                ' and an end of the 3rd gives blue, while the same date in both cells stays white.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                ' A confirmed row gets a pink TRABAJADOR, which the later rules for CONTABILIZADA,
                ' DIARIO DE CONTRATO and CONTRATO can still overwrite.
                If row.Cells("CONFIRMADO").Value Is DBNull.Value Then
                Else
                    If row.Cells("CONFIRMADO").Value = "S" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If
                ' For rows marked as counted, ESTADO is applied again: C, X and L colour
                ' TRABAJADOR with the same palette used for CATEGORIA above.
                If row.Cells("CONTABILIZADA").Value Is DBNull.Value Then
                Else
                    If row.Cells("CONTABILIZADA").Value = "S" Then
                        If row.Cells("ESTADO").Value Is DBNull.Value Then
                        Else
                            If row.Cells("ESTADO").Value = "C" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.Yellow
                            End If
                            If row.Cells("ESTADO").Value = "F" Then
                                row.Cells("CATEGORIA").Style.BackColor = System.Drawing.Color.Yellow
                            End If
                            If row.Cells("ESTADO").Value = "X" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.LightSkyBlue
                            End If
                            If row.Cells("ESTADO").Value = "L" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.LightGreen
                            End If
                        End If
                    End If
                End If

                ' For DIARIO DE CONTRATO rows, CLIENTE becomes orange and TRABAJADOR is reset to
                ' white, replacing the pink or ESTADO colour set just before.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    row.Cells("trabajador").Style.BackColor = Color.White
                End If


            End If
            ' Runs after the block above, so these TRABAJADOR colours win. A CONTRATO greater than
            ' "0" gives olive, and an ESTADO of "P" then overrides that with red.
            If row.Cells("CONTRATO").Value Is DBNull.Value Then
            Else
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
                If row.Cells("ESTADO").Value Is DBNull.Value Then
                Else
                    If row.Cells("ESTADO").Value = "P" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                    End If
                End If
            End If
            ' The date rules below apply only when VarAcceso is "7".
            If VarAcceso = "7" Then
                ' An INDEFINIDO or FIN DE OBRA row whose end date has passed gets black date
                ' cells, and both of its dates are then blanked.
                If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso Trim(row.Cells("FECHAFIN").Value) < Date.Now And (Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA") Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Style.BackColor = Color.Black
                    row.Cells("FECHAFIN").Value = DBNull.Value
                    row.Cells("FECHAinicio").Value = DBNull.Value

                End If
                ' Blanks FECHAFIN for these two types whether or not the date has passed, so under
                ' access "7" they never show an end date.
                If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA" Then
                    row.Cells("FECHAFIN").Value = DBNull.Value
                End If
            End If
        Next

    End Sub

End Class
