' Narrows the worker-request grid as the user types in TextBox3, then restyles every grid row. The
' handler builds a RowFilter for dt8p4's DefaultView from TextBox3 plus any of TextBox4–7 that
' hold text. It then walks DataGridViewVerPetPis and sets the colours, the TIPO text and the icon
' cells from ESTADO, TIPOCONTRATO, CONFIRMADO, CONTABILIZADA, CONTRATO and
' AsignacionVariables.VarAcceso. Later assignments in the loop overwrite earlier ones, so the
' order of the checks decides each cell's final look.
Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as a new table with no columns. Setting a RowFilter that names a column the table
    ''' lacks throws, and the Catch below swallows it.
    ''' </summary>
    Dim dt8p4 As New DataTable
    ''' <summary>
    ''' Only TextBox3's TextChanged is handled here. The other four boxes are read at that moment,
    ''' so typing in them alone does not refilter through this handler.
    ''' </summary>
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox7 As TextBox

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        ' Each non-empty box appends one " and ..." condition and an empty box adds nothing. The
        ' subcliente clause is always written first, so filtro can start with "and".
        Dim filtro As String = ""
        'Aplicado el filtrado

        'aqui esta ya el textbox filtrando 
        If TextBox4.Text <> "" Then filtro += " and cliente LIKE '%" + Replace(TextBox4.Text, "'", "''") + "%'"
        ' Unlike the LIKE conditions, idtrabajador must match exactly: "12" matches 12 but not
        ' 123.
        If TextBox5.Text <> "" Then filtro += " and idtrabajador = '" + Replace(TextBox5.Text, "'", "''") + "'"

        If TextBox6.Text <> "" Then filtro += " and  trabajador like '%" + Replace(TextBox6.Text, "'", "''") + "%'"

        If TextBox7.Text <> "" Then filtro += " and categoria LIKE '%" + Replace(TextBox7.Text, "'", "''") + "%'"
        ' A rejected filter expression leaves the previous RowFilter in force, and the styling
        ' loop still runs.
        Try
            ' Doubling quotes turns O'Brien into O''Brien. For example, TextBox3 "ab" with
            ' TextBox7 "X" gives subcliente LIKE '%ab%' and categoria LIKE '%X%'. An empty
            ' TextBox3 gives '%%', which puts no limit on the subcliente text.
            DirectCast(dt8p4, DataTable).DefaultView.RowFilter = "subcliente LIKE '%" + Replace(TextBox3.Text, "'", "''") & "%'" + filtro
        Catch ex As Exception

        End Try

        ' Every row is restyled on each keystroke, not just the rows whose state changed.
        For Each fila As DataGridViewRow In DataGridViewVerPetPis.Rows()

            ' ESTADO C and F both paint CATEGORIA yellow, X light sky blue, and L light green.
            If fila.Cells("ESTADO").Value IsNot DBNull.Value Then
                If fila.Cells("ESTADO").Value = "C" Then
                    fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                End If
                If fila.Cells("ESTADO").Value = "F" Then
                    fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                End If
                If fila.Cells("ESTADO").Value = "X" Then
                    fila.Cells("CATEGORIA").Style.BackColor = Color.LightSkyBlue
                End If
                If fila.Cells("ESTADO").Value = "L" Then
                    fila.Cells("CATEGORIA").Style.BackColor = Color.LightGreen
                End If
            End If
            ' For a non-null empresa, the four branches reduce to one rule: trimmed TIPOCONTRATO
            ' "DIARIO DE CONTRATO" gives Presencia and any other value gives Contrato, whatever
            ' empresa holds.
            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And fila.Cells("empresa").Value = "1" Then

                fila.Cells("TIPO").Value = "Presencia"
            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And fila.Cells("empresa").Value = "1" Then

                fila.Cells("TIPO").Value = "Contrato"
            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And fila.Cells("empresa").Value <> "1" Then

                fila.Cells("TIPO").Value = "Presencia"
            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And fila.Cells("empresa").Value <> "1" Then

                fila.Cells("TIPO").Value = "Contrato"
            End If


            ' PPNS and DASJ overwrite the TIPO set above and mark cells 2 and 3 with imgLlamadox
            ' and Tag "disabled". The block at the end of the loop later replaces cell 2's image
            ' but not its Tag.
            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "PPNS" Then
                fila.Cells("TIPO").Value = "PPNS Sin uso"
                fila.Cells(3).Value = imgLlamadox
                fila.Cells(3).Tag = "disabled"
                fila.Cells(2).Value = imgLlamadox
                fila.Cells(2).Tag = "disabled"
            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "DASJ" Then
                fila.Cells("TIPO").Value = "DASJ Sin uso"
                fila.Cells(3).Value = imgLlamadox
                fila.Cells(3).Tag = "disabled"
                fila.Cells(2).Value = imgLlamadox
                fila.Cells(2).Tag = "disabled"
            End If

            ' The DBNull guard is needed because Trim is applied to the raw value here, unlike the
            ' Convert.ToString calls above. It also gates the CONFIRMADO and CONTABILIZADA checks
            ' inside it.
            If fila.Cells("tipocontrato").Value IsNot DBNull.Value Then
                If Trim(fila.Cells("tipocontrato").Value) = "MENSUAL" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    fila.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                If Trim(fila.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.Black
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(fila.Cells("tipocontrato").Value) = "SEMANAL" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(fila.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.Black
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If
                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If
                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.White
                    fila.Cells("CLIENTE").Style.ForeColor = Color.Black

                End If
                ' This runs after the plain DIARIO branch, so it turns that branch's white into
                ' blue. For example, a DIARIO row starting on the 3rd and ending on the 5th turns
                ' blue, while a same-day row or one missing a date stays white.
                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO" AndAlso fila.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso fila.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso fila.Cells("FECHAFIN").Value > fila.Cells("FECHAINICIO").Value Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.Blue
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                ' A confirmed row gets a pink TRABAJADOR, but a later state, contract or DIARIO DE
                ' CONTRATO check may repaint it.
                If fila.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                    If fila.Cells("CONFIRMADO").Value = "S" Then
                        fila.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If
                ' Once accounted, ESTADO recolours TRABAJADOR. The exception is F, which repaints
                ' CATEGORIA yellow as the first ESTADO check already did.
                If fila.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then
                    If fila.Cells("CONTABILIZADA").Value = "S" Then
                        If fila.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If fila.Cells("ESTADO").Value = "C" Then
                                fila.Cells("TRABAJADOR").Style.BackColor = Color.Yellow
                            End If
                            If fila.Cells("ESTADO").Value = "F" Then
                                fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                            End If
                            If fila.Cells("ESTADO").Value = "X" Then
                                fila.Cells("TRABAJADOR").Style.BackColor = Color.LightSkyBlue
                            End If
                            If fila.Cells("ESTADO").Value = "L" Then
                                fila.Cells("TRABAJADOR").Style.BackColor = Color.LightGreen
                            End If
                        End If

                    End If
                End If
                ' DIARIO DE CONTRATO rows get a white TRABAJADOR, replacing any pink or state
                ' colour set just above.
                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    fila.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    fila.Cells("trabajador").Style.BackColor = Color.White

                End If
            End If

            If fila.Cells("CONTRATO").Value IsNot DBNull.Value Then
                ' Olive marks a row with a contract. ESTADO "P" is checked next, so a pending row
                ' ends up red instead.
                If fila.Cells("CONTRATO").Value > "0" Then
                    fila.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
                If fila.Cells("ESTADO").Value IsNot DBNull.Value Then
                    If fila.Cells("ESTADO").Value = "P" Then
                        fila.Cells("TRABAJADOR").Style.BackColor = Color.Red
                    End If
                End If
            End If

            ' At access level "7", INDEFINIDO and FIN DE OBRA rows whose end date has passed get
            ' both date cells blackened and emptied. The next check empties FECHAFIN for those
            ' types even when the date has not passed.
            If AsignacionVariables.VarAcceso = "7" Then
                If fila.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso Trim(fila.Cells("FECHAFIN").Value) < Date.Now And (Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA") Then

                    fila.Cells("FECHAINICIO").Style.BackColor = Color.Black
                    fila.Cells("FECHAFIN").Style.BackColor = Color.Black
                    fila.Cells("FECHAFIN").Value = DBNull.Value
                    fila.Cells("FECHAinicio").Value = DBNull.Value
                End If
                If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA" Then
                    fila.Cells("FECHAFIN").Value = DBNull.Value
                End If
            End If

            ' Columns 1 and 2 hold the action icons: level "7" sees imgLlamadox in both, and every
            ' other level sees the edit and cancel images.
            If AsignacionVariables.VarAcceso = "7" Then
                fila.Cells(1).Value = imgLlamadox
                fila.Cells(2).Value = imgLlamadox
            Else
                fila.Cells(1).Value = imgEditar
                fila.Cells(2).Value = imgCancelar
            End If
        Next
    End Sub

End Class
