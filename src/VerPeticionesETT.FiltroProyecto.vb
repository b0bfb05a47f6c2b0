' Narrows the worker-request grid as the project search box changes, then walks every grid row to
' set labels, icons and colours from its contract type, status and confirmation fields. The filter
' text is built from six text boxes and applied to the DefaultView of dt8p4 before the row loop
' runs. The loop also adds to the shared counters totalMarca and totalConf. A second handler takes
' exactly one selected row, asks for a reason, a date range and a requester, and inserts one row
' into EXCEPCIONESFIRMA.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    Private Sub TextBoxbproyvp_TextChanged(sender As Object, e As EventArgs) Handles TextBoxbproyvp.TextChanged
        ' filtro starts empty and each non-empty box appends its own " and ..." clause, so the
        ' clauses chain after the categoria clause; for example TextBox4 = "ab" gives " and
        ' cliente LIKE '%ab%'".
        Dim filtro As String = ""
        If TextBox3.Text <> "" Then filtro = filtro + " and subcliente LIKE '%" + TextBox3.Text + "%'"
        If TextBox4.Text <> "" Then filtro = filtro + " and cliente LIKE '%" + TextBox4.Text + "%'"
        If TextBoxbproyvp.Text <> "" Then filtro = filtro + " and proyecto LIKE '%" + TextBoxbproyvp.Text + "%'"
        ' Unlike the other boxes, the worker id is matched exactly, not with LIKE.
        If TextBox5.Text <> "" Then filtro = filtro + " and  idtrabajador = '" + TextBox5.Text + "'"
        If TextBox6.Text <> "" Then filtro = filtro + " and trabajador LIKE '%" + TextBox6.Text + "%'"
        Try
            ' The categoria clause is always present; with TextBox7 empty it becomes LIKE '%%'. If
            ' RowFilter rejects the built expression, the exception is swallowed and the previous
            ' filter stays in effect.
            dt8p4.DefaultView.RowFilter = "categoria LIKE '%" + TextBox7.Text + "%'" + filtro
        Catch ex As Exception
        End Try
        ' A null STATUS is treated as "N", so such rows get the IndianRed branch below.
        Dim status
        For Each row As DataGridViewRow In DataGridView1VPETT.Rows
            If Not row.Cells("STATUS").Value Is DBNull.Value Then
                status = row.Cells("STATUS").Value
            Else
                status = "N"
            End If

            ' Only "DIARIO DE CONTRATO" rows with status N or S get a TIPO background here; any
            ' other status value leaves that cell's colour unchanged.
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
                ' Column 3 gets imagenLlamadox only when IDCLIENTE is none of the three listed ids
                ' and IDDPTO is 1 or 2; for example, IDCLIENTE 520 always gets imagenMas.
                If (row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402") And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2") Then
                    row.Cells(3).Value = imagenLlamadox
                Else
                    row.Cells(3).Value = imagenMas
                End If
            End If
            ' PPNS and DASJ rows put imagenLlamadox in both image columns and tag them "disabled".
            ' Other non-"DIARIO DE CONTRATO" types are only labelled "Contrato". The Else branch
            ' tags column 2 of "DIARIO DE CONTRATO" rows.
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
            ' These checks run in order, so a later match overrides an earlier one. A DIARIO row
            ' whose FECHAFIN is later than FECHAINICIO ends up blue, not the white set just before
            ' it.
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

            ' CATEGORIA is coloured only when CONTABILIZADA is "S": yellow for ESTADO C or F, red
            ' for P.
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


            ' Runs after the CLIENTE colour block, so "DIARIO DE CONTRATO" rows always end with a
            ' DarkOrange CLIENTE cell.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                row.Cells("trabajador").Style.BackColor = Color.White
            End If

            If Not row.Cells("CONFIRMADO").Value Is DBNull.Value Then
                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                End If
            End If

            ' totalMarca and totalConf are only incremented here, once per matching row each time
            ' the handler runs, and nothing in this method resets them.
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then totalMarca = totalMarca + 1

            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And Convert.ToString(row.Cells("CONFIRMADO").Value) = "S" Then
                totalConf = totalConf + 1
            End If

            ' Total and Confirmados are compared as trimmed text; equal values give dark green,
            ' anything else dark red.
            If Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value) Then
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White
            End If

            If Not row.Cells("CONTRATO").Value Is DBNull.Value Then
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If
            If Not row.Cells("ESTADO").Value Is DBNull.Value Then
                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If

            ' An OBSERVACIONPEDAL of "P" highlights both the entry and exit hour cells.
            If Not row.Cells("OBSERVACIONPEDAL").Value Is DBNull.Value Then
                If row.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If

            ' A CPD equal to this fixed value turns both worker cells violet with white text,
            ' which overrides every earlier TRABAJADOR colour.
            If Not row.Cells("CPD").Value Is DBNull.Value Then
                If Trim(row.Cells("CPD").Value) = "9999999999" Then
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.DarkViolet
                    row.Cells("TRABAJADOR").Style.ForeColor = Color.White
                    row.Cells("IDTRABAJADOR").Style.ForeColor = Color.White
                    row.Cells("TRABAJADOR").Style.BackColor = Color.DarkViolet
                End If
            End If
        Next


    End Sub

    Private Sub Buttonexcluir_Click(sender As Object, e As EventArgs) Handles Buttonexcluirt.Click
        Dim nomt As String = ""
        Dim idt As String = ""
        Dim numreg As Integer = 0
        ' Counts the selected rows and keeps the name and id of the last one visited; the guards
        ' below ensure that exactly one row was visited.
        For Each selectedrow As DataGridViewRow In DataGridView1VPETT.SelectedRows
            numreg = numreg + 1
            nomt = Trim(selectedrow.Cells("trabajador").Value)
            idt = Trim(selectedrow.Cells("IDtrabajador").Value)
        Next
        If numreg = 0 Then
            MsgBox("No hay nada seleccionado")
            Exit Sub
        End If

        If numreg > 1 Then
            MsgBox("Hay varias seleccionadas, selecciona solo un registro")
            Exit Sub
        End If
        Dim consulta = "¿seguro que quiere excluir el contrato de " + nomt + "?"
        Dim result As MsgBoxResult
        result = MsgBox(consulta, MsgBoxStyle.YesNo)
        If result = vbYes Then
            ' The prompts are checked by length only: a reason of at least 5 characters, dates of
            ' exactly 8, and a requester of at least 4. Cancelling an InputBox returns an empty
            ' string, so it fails the check and ends the handler.
            Dim motivo As String = InputBox("Introduce porqué vas a excluir este contrato")
            Dim num As Integer = motivo.Length
            If num < "5" Then
                MsgBox("Escribe el porqué lo quieres excluir")
                Exit Sub
            End If
            Dim fechade As String = InputBox("Introduce desde que dia lo quieres excluir en formato ddmmaaaa (ejm. 01012022)")
            Dim numf As Integer = fechade.Length
            If numf <> "8" Then
                MsgBox("La fecha desde no es correcta")
                Exit Sub
            End If
            Dim fechaha As String = InputBox("Introduce hasta que dia lo quieres excluir en formato ddmmaaaa (ejm. 01012022)")
            Dim numfh As Integer = fechaha.Length
            If numfh <> "8" Then
                MsgBox("La fecha hasta no es correcta")
                Exit Sub
            End If
            Dim quie As String = InputBox("Introduce quien te lo ha solicitado")
            Dim numq As Integer = quie.Length
            If numq < "4" Then
                MsgBox("Pon quien lo ha solicitado")
                Exit Sub
            End If
            ' Reformats ddmmaaaa text into dd/mm/aaaa, so "01012022" becomes "01/01/2022". The
            ' characters are not checked to be digits.
            Dim fd As String = Mid(fechade, 1, 2) + "/" + Mid(fechade, 3, 2) + "/" + Mid(fechade, 5, 4)
            Dim fh As String = Mid(fechaha, 1, 2) + "/" + Mid(fechaha, 3, 2) + "/" + Mid(fechaha, 5, 4)
            ' At this point exactly one row is selected, so the loop body runs once.
            For Each selectedrow As DataGridViewRow In DataGridView1VPETT.SelectedRows
                If Not selectedrow.Cells("contrato").Value Is DBNull.Value Then
                    Dim contrato = Trim(selectedrow.Cells("contrato").Value)
                    Dim contif = Trim(selectedrow.Cells("empresa").Value)
                    Dim conpd = Trim(selectedrow.Cells("centro").Value)

                    ' A new connection is opened for the insert. If it is not open, the handler
                    ' stops before building the command.
                    Dim conn As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
                    conn.Open()
                    If conn.State = ConnectionState.Open Then
                        Cursor = Cursors.Default
                    Else
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    ' Values go in as parameters. IDEmpleado comes from outside this method, and
                    ' the worker id is the one captured in the first loop.
                    Dim cmd3 As SqlCommand = New SqlCommand("insert into EXCEPCIONESFIRMA (EXIDEMPLEADO,EXFECHAINI,EXFECHAFIN,EXFECHA,EXCONTRATO,EXOBSERVACION,EXEMPRESA,EXCENTRO,exidtrabajador,exsolicitado)
                values (@idempleado,@fechaini,@fechafin,@fecha,@contrato,@observacion,@empresa,
                @centro,@idtrabajador,@solicitado)", conn)
                    cmd3.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    cmd3.Parameters.AddWithValue("@fechaini", fd)
                    cmd3.Parameters.AddWithValue("@fechafin", fh)
                    ' The current time is sent as text produced by CStr, so its format follows the
                    ' current culture.
                    cmd3.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                    cmd3.Parameters.AddWithValue("@contrato", contrato)
                    cmd3.Parameters.AddWithValue("@observacion", motivo)
                    cmd3.Parameters.AddWithValue("@empresa", contif)
                    cmd3.Parameters.AddWithValue("@centro", conpd)
                    cmd3.Parameters.AddWithValue("@idtrabajador", idt)
                    cmd3.Parameters.AddWithValue("@solicitado", quie)

                    ' Fill runs the INSERT through the adapter. The table receives no rows; the
                    ' call is only used to execute the statement.
                    Dim dtId3 As New DataTable
                    Dim dAd3IQ As SqlDataAdapter = New SqlDataAdapter(cmd3)
                    Try
                        dAd3IQ.Fill(dtId3)
                        ' The connection is closed on both the success and the error paths.
                        conn.Close()
                        MsgBox("Contrato excluido con éxito")

                    Catch ex As Exception
                        MsgBox("Error al insertar la nueva exclusion" & vbLf & ex.Message)
                        conn.Close()
                    End Try

                Else
                    ' A selected row without a contrato value shows a message and inserts nothing.
                    MsgBox("No tiene contrato")
                    Exit Sub
                End If

            Next
        End If

    End Sub

End Class
