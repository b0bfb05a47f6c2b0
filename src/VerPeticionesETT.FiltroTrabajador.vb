' When the worker-id box changes, this handler rebuilds the row filter of the view behind
' DataGridView1VPETT and then restyles every row the grid shows. The filter joins the exact worker
' id with LIKE matches from five other text boxes. Each row then gets a TIPO label, icons and
' "disabled" tags in cells 2 and 3, and colours set by contract type, status and confirmation.
' Later checks overwrite earlier ones, so check order sets colour priority. The two icon images
' are shared by all rows and are disposed with the form.
Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    ' The filters and the column-header click give the grid's icon cells these two images on
    ' every run, so each is made once per form and released with it.
    Private ReadOnly imagenLlamadox As Image = My.Resources.llamadox
    Private ReadOnly imagenMas As Image = My.Resources.mas

    ''' <summary>
    ''' The grid cells hold references to these same two Image instances, so they are disposed only
    ''' here, when the form itself is disposed.
    ''' </summary>
    Private Sub LiberarImagenesFiltro(sender As Object, e As EventArgs) Handles Me.Disposed
        imagenLlamadox.Dispose()
        imagenMas.Dispose()
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Every clause starts with " and ", so the filter can be appended straight after the id
        ' clause below or, with no id, cut with Mid. For example, "ab" in TextBox3 alone gives "
        ' and subcliente LIKE '%ab%'", and Mid from position 6 leaves "subcliente LIKE '%ab%'".
        Dim filtro As String = ""

        If TextBox3.Text <> "" Then 'filtro por subcliente
            ' Doubling apostrophes keeps typed text inside the quoted literal of the filter
            ' expression.
            filtro = filtro + " and subcliente LIKE '%" & Replace(TextBox3.Text, "'", "''") & "%'"
        End If
        If TextBox4.Text <> "" Then 'filtro por cliente
            filtro = filtro + " and cliente LIKE '%" & Replace(TextBox4.Text, "'", "''") & "%'"
        End If
        If TextBoxbproyvp.Text <> "" Then 'filtro por proyecto
            filtro = filtro + " and proyecto LIKE '%" & Replace(TextBoxbproyvp.Text, "'", "''") & "%'"
        End If
        If TextBox6.Text <> "" Then 'filtro por trabajador
            filtro = filtro + " and  trabajador LIKE '%" & Replace(TextBox6.Text, "'", "''") & "%'"
        End If
        If TextBox7.Text <> "" Then 'filtro por categoria
            filtro = filtro + " and categoria LIKE '%" & Replace(TextBox7.Text, "'", "''") & "%'"
        End If

        Dim status As Object
        ' A filter expression the DataView rejects is ignored here, and the styling loop below
        ' still runs over whatever rows the grid holds.
        Try
            If TextBox5.Text = "" Then
                dt8p4.DefaultView.RowFilter = Mid(filtro, 6)
            Else
                ' The id must match exactly, unlike the other fields, and the accumulated clauses
                ' keep their leading " and ".
                dt8p4.DefaultView.RowFilter = "idtrabajador = '" & Replace(TextBox5.Text, "'", "''") & "'" & filtro
            End If
        Catch ex As Exception

        End Try

        Dim row As DataGridViewRow
        For Each row In DataGridView1VPETT.Rows
            ' A null STATUS counts as "N", so such rows get the IndianRed TIPO cell below.
            If Not row.Cells("STATUS").Value Is DBNull.Value Then
                status = row.Cells("STATUS").Value
            Else
                status = "N"
            End If
            ' Trim on a DBNull value would throw, hence this guard; later checks use
            ' Convert.ToString, which turns DBNull into an empty string.
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "N" Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If
            End If

            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("TIPO").Value = "Presencia"
                ' For contract-day rows, cell 3 gets the llamadox icon only when the client id is
                ' none of these three values and the department is 1 or 2; otherwise it gets the
                ' mas icon.
                If row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402" And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2") Then
                    row.Cells(3).Value = imagenLlamadox
                Else
                    row.Cells(3).Value = imagenMas
                End If
            End If
            ' PPNS and DASJ rows get the llamadox icon in both cells 2 and 3, each tagged
            ' "disabled". Other contract types only get the "Contrato" label. Contract-day rows
            ' disable cell 2 but keep the cell 3 icon chosen above.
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
            ' These CLIENTE colours are tested one after another, so a later match wins. A DIARIO
            ' row with FECHAFIN after FECHAINICIO turns white first and then blue.
            If Not row.Cells("tipocontrato").Value Is DBNull.Value Then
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
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

            End If
            ' CATEGORIA turns yellow for state C or F and red for P, but only when CONTABILIZADA
            ' is "S".
            If Not row.Cells("CONTABILIZADA").Value Is DBNull.Value Then
                If row.Cells("CONTABILIZADA").Value = "S" Then
                    If Not row.Cells("ESTADO").Value Is DBNull.Value Then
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
            ' This overrides any CLIENTE colour set above for contract-day rows. TRABAJADOR is
            ' reset to white here, and the checks that follow can still recolour it: pink when
            ' confirmed, olive with a contract, red for state P, then violet for the CPD match,
            ' with the last match winning.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                row.Cells("trabajador").Style.BackColor = Color.White
            End If
            If Not row.Cells("CONFIRMADO").Value Is DBNull.Value Then
                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                End If
            End If
            ' The handler adds to these form-level counters on every run and never resets them.
            ' Each keystroke in TextBox5 therefore counts the shown rows again on top of earlier
            ' totals.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                totalMarca += 1
            End If
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And Convert.ToString(row.Cells("CONFIRMADO").Value) = "S" Then
                totalConf += 1
            End If
            ' The trimmed Total and Confirmados values are compared as text. Equal values give
            ' dark green and anything else gives dark red, both with white text.
            If Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value) Then
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White
            End If
            If Not row.Cells("CONTRATO").Value Is DBNull.Value Then
                ' This olive colour replaces the white or pink set earlier, and a later state P or
                ' CPD match replaces it in turn.
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If
            If Not row.Cells("ESTADO").Value Is DBNull.Value Then
                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If
            If Not row.Cells("OBSERVACIONPEDAL").Value Is DBNull.Value Then
                ' A "P" observation marks both the entry and exit hour cells orange.
                If row.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If
            If Not row.Cells("CPD").Value Is DBNull.Value Then
                ' A row whose trimmed CPD equals this exact value gets violet id and name cells
                ' with white text. This is the last TRABAJADOR colour applied, so it overrides all
                ' earlier ones.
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
