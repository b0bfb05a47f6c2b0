' Handles the delete button for presences on the contract form. After confirmation, each selected
' presence of type 'DIARIO DE CONTRATO' is closed by setting its state to 'C'. Notifications can
' go out for rows with a contract, and a matching assignment row is removed through a second
' connection once no open presence of that combination remains. Users who are not privileged are
' first checked against a verified or reconciled flag, and any block or lookup failure stops the
' whole run. Each row's record is loaded into the shared dt5 table, which drives both the check
' and the assignment cleanup; afterwards the grid is reloaded and the removed hours are subtracted
' from the displayed total.
Imports System.Data.SqlClient
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the trimmed idpadre cell of the row being processed, used as the parameter of the
    ''' parent lookup; as a form field it keeps the last row's value after the handler ends.
    ''' </summary>
    Dim lApETICION As Object

#Region "BORRAR"

    ''' <summary>
    ''' Works in three phases: optional notification prompt and confirmation, one pass over the
    ''' selected rows, then a grid reload. Every early exit resets the cursor, and none of them
    ''' reaches the reload or the hours update.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2DC.Click
        Dim filasSeleccionadas As Integer = 0
        ' Only the count is needed here; with zero selected rows the handler stops before any
        ' prompt or query.
        For Each fila As DataGridViewRow In DataGridView1DC.SelectedRows
            filasSeleccionadas += 1

        Next

        Dim avisar As Integer = 0
        Dim horaseliminadas As Double = 0
        If filasSeleccionadas = 0 Then
            MsgBox("No hay peticiones seleccionadas para eliminar", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The question is asked only for company "1", inside the row loop. A No answer moves on to
        ' the next row that has a contract, so it can appear once per such row until answered Yes.
        If valorempresa = "1" Then
            For Each fila As DataGridViewRow In DataGridView1DC.SelectedRows
                ' Only a database null counts as no contract here. An empty string still triggers
                ' the prompt, while idcontrato below stays 0 for it.
                If fila.Cells("contrato").Value Is DBNull.Value Then

                Else
                    Dim resp As MsgBoxResult = MsgBox("¿Quieres comunicar a Administración la eliminación de estas presencias para que modifique el contrato?", vbYesNo + vbDefaultButton2, "COMUNICAR A ADMINISTRACIÖN")
                    If resp = vbYes Then
                        avisar = 1
                        Exit For
                    End If
                End If

            Next
        End If


        ' Answering No skips the row loop but still falls through to the reload below, with zero
        ' hours subtracted.
        Dim msgRes As MsgBoxResult = MsgBox("Se va eliminar " & filasSeleccionadas & " Peticiones", vbYesNo, "ESTA SEGURO ?")
        If msgRes = vbYes Then

            For Each fila As DataGridViewRow In DataGridView1DC.SelectedRows
                ' The cells are read by name, and those names come from the column list of the
                ' reload query at the end of this handler, so the two must stay in step.
                Dim id As String = Trim(fila.Cells("id").Value)
                ' Cleared before the checks so that a row that skips them, or finds no joined
                ' record, leaves dt5 empty instead of holding the previous row's record.
                dt5.Clear()
                lApETICION = Trim(fila.Cells("idpadre").Value)
                Dim fechainicio As String = Trim(fila.Cells("fechainicio").Value)
                Dim idcontrato As Integer = 0
                If Trim(Convert.ToString(fila.Cells("contrato").Value)) <> "" Then
                    idcontrato = Trim(fila.Cells("contrato").Value)
                End If

                ' Access levels "10" and "5" and a fixed list of user names bypass both checks.
                ' For them dt5 stays empty, so the contraxref cleanup further down never runs for
                ' their deletions.
                If VarAcceso <> "10" And VarAcceso <> "5" And Trim(NOMBREACCESO) <> "Bruno" And Trim(NOMBREACCESO) <> "Celia" And Trim(NOMBREACCESO) <> "dora" And Trim(NOMBREACCESO) <> "Hugo" Then
                    If valorempresa = "1" Then
                        Dim cnn1 As New SqlCommand("SELECT RESTAURACION.CONTRASERV, RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.FECHAINICIO, RESTAURACION.IDTRABAJADOR, RESTAURACION.EMPRESA, RESTAURACION.CENTRO,
                CONTROLPARTE FROM RESTAURACION where id = @id", ConexionPrivavia)
                        cnn1.Parameters.AddWithValue("@id", id)
                        Dim aa1 As New SqlDataAdapter(cnn1)
                        Try
                            ' dt5 is emptied for each row, so Rows(0) is this row's record.
                            aa1.Fill(dt5)
                            ' A null CONTROLPARTE becomes an empty string through
                            ' Convert.ToString, and an empty string compares below "1", so it does
                            ' not block.
                            Dim validado As String = Convert.ToString(dt5.Rows(0).Item("CONTROLPARTE"))
                            Dim fechanom As String = Convert.ToString(dt5.Rows(0).Item("FECHAINICIO"))

                            ' This is a string comparison: "2" blocks the row, while "1", "0" and
                            ' an empty value let it through. A block stops the whole run, but rows
                            ' already processed earlier in the loop stay closed.
                            If validado > "1" Then
                                MsgBox("la pertición del día " & fechanom & " no se puede eliminar porque esta verificada", vbCritical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                        Catch ex As Exception
                            ' Reached when the query fails and also when no record has this id,
                            ' because Rows(0) then throws.
                            MsgBox("No se ha encontrado la peticion para eliminar", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    Else
                        ' For other companies the record is joined to pisos through idpeticion. A
                        ' presence without a pisos row returns nothing.
                        Dim cnn1 As New SqlCommand("SELECT RESTAURACION.CONTRASERV, RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.FECHAINICIO, RESTAURACION.IDTRABAJADOR, RESTAURACION.EMPRESA, RESTAURACION.CENTRO,
                pisos.conciliado FROM RESTAURACION inner join pisos on id= idpeticion where id = @id", ConexionPrivavia)
                        cnn1.Parameters.AddWithValue("@id", id)
                        Dim aa1 As New SqlDataAdapter(cnn1)
                        Try
                            aa1.Fill(dt5)
                            ' This inner Try swallows the missing-row case. Such a row is deleted
                            ' without the reconciled check, and with dt5 empty it also skips the
                            ' assignment cleanup.
                            Try
                                Dim validado As String = Convert.ToString(dt5.Rows(0).Item("conciliado"))
                                Dim fechanom As String = Convert.ToString(dt5.Rows(0).Item("FECHAINICIO"))

                                If validado = "S" Then
                                    MsgBox("la pertición del día " & fechanom & " no se puede eliminar porque esta conciliada", vbCritical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception
                            MsgBox("No se ha encontrado la peticion para eliminar", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    End If

                End If

                Dim idpadre As String = ""

                ' Finds the parent of the selected presence, meaning the first row sharing its
                ' idpadre whose type is neither 'DIARIO DE CONTRATO' nor 'PRESENCIA SIN'. Its id
                ' is only passed to the notification calls, yet the lookup runs for every row and
                ' a missing parent aborts the run.
                Dim cnn2 As New SqlCommand("SELECT id FROM RESTAURACION where idpadre = @idpadre and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')", ConexionPrivavia)
                cnn2.Parameters.AddWithValue("@idpadre", lApETICION)
                Dim dt2 As New DataTable
                Dim aa2 As New SqlDataAdapter(cnn2)

                Try
                    aa2.Fill(dt2)
                    idpadre = Trim(Convert.ToString(dt2.Rows(0).Item("ID")))
                Catch ex As Exception
                    MsgBox("No se ha encontrado la peticion PADRE para mandar telegram", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Deleting is a state change to 'C', not a DELETE. A selected row of another
                ' contract type matches nothing and is left unchanged without any message. The
                ' adapter's Fill runs the update and leaves dt empty.
                Dim cnn As New SqlCommand("update restauracion set estado = 'C'  where id = @id and tipocontrato = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                cnn.Parameters.AddWithValue("@id", id)
                Dim aa As New SqlDataAdapter(cnn)
                Dim dt As New DataTable
                Try
                    aa.Fill(dt)

                    ' Messages go only for company "1", after a Yes, and for a row with a
                    ' contract. Rows with a null or empty contrato keep idcontrato at 0.
                    If valorempresa = "1" And avisar = 1 And idcontrato > 0 Then
                        Call MandaMensajeAdminp(Trim(idcontrato), Trim(Label10DC.Text), fechainicio, idpadre)
                        Call MandaMensajeSupervisionp(Trim(idcontrato), Trim(Label10DC.Text), fechainicio, idpadre)

                    End If
                    ' Reset after the first processed row. For example, if row A has no contract
                    ' and row B has contract 123, a Yes answer still sends nothing: A fails the
                    ' idcontrato test, and B then sees avisar = 0.
                    avisar = 0

                Catch ex As Exception
                    MsgBox("No se ha podido eliminar la presencia", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Hours are summed only for rows that got past the update. They are subtracted
                ' from the total only if the whole loop completes.
                If Not IsDBNull(fila.Cells("horas").Value) Then horaseliminadas += CDbl(fila.Cells("horas").Value)

                ' Assignment cleanup depends on dt5 having a row, which the verified and
                ' reconciled checks fill with this row's record.
                If dt5.Rows.Count > 0 Then
                    Dim contraser As String = Convert.ToString(dt5.Rows(0).Item("CONTRASERV"))
                    Dim cliente As String = Convert.ToString(dt5.Rows(0).Item("IDCLIENTE"))
                    Dim subcliente As String = Convert.ToString(dt5.Rows(0).Item("IDSUBCLIENTE"))
                    Dim fechanom As String = Convert.ToString(dt5.Rows(0).Item("FECHAINICIO"))
                    Dim trabajador As String = Convert.ToString(dt5.Rows(0).Item("IDTRABAJADOR"))
                    Dim empresa As String = Convert.ToString(dt5.Rows(0).Item("EMPRESA"))
                    Dim centro As String = Convert.ToString(dt5.Rows(0).Item("CENTRO"))
                    ' Counts the presences still open ('L') for the same contract, client,
                    ' subclient, date, worker, company and centre. Because the update above has
                    ' already set this row to 'C', a count of zero means it was the last open one.
                    Dim cnn3 As New SqlCommand("SELECT count(*) as cuantos
                    FROM RESTAURACION where CONTRASERV = @contraserv and IDCLIENTE = @cliente and IDSUBCLIENTE = @subcliente and FECHAINICIO = @fechainicio and IDTRABAJADOR = @trabajador and EMPRESA = @empresa and CENTRO = @centro
                    and estado = 'L' and tipocontrato = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                    cnn3.Parameters.AddWithValue("@contraserv", contraser)
                    cnn3.Parameters.AddWithValue("@cliente", cliente)
                    cnn3.Parameters.AddWithValue("@subcliente", subcliente)
                    cnn3.Parameters.AddWithValue("@fechainicio", fechanom)
                    cnn3.Parameters.AddWithValue("@trabajador", trabajador)
                    cnn3.Parameters.AddWithValue("@empresa", empresa)
                    cnn3.Parameters.AddWithValue("@centro", centro)
                    Dim aa3 As New SqlDataAdapter(cnn3)
                    Dim dt3 As New DataTable
                    Try
                        aa3.Fill(dt3)
                    Catch ex As Exception
                        MsgBox("No se ha encontrado la peticion para comparar", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' cuantos is a string, and VB converts it to a number for the comparison with
                    ' 0.
                    Dim cuantos As String = Convert.ToString(dt3.Rows(0).Item("cuantos"))
                    If cuantos = 0 Then
                        ' Runs against the second connection and removes only an assignment with
                        ' cxcausabaja = '1' that matches all seven fields. If no such row exists,
                        ' nothing is deleted and no message appears.
                        Dim cnn4 As New SqlCommand("delete from contraxref where [cxcodigoxcontra] = @contraserv and cxtrabajador = @trabajador and cxcencli = @subcliente and cxcliente = @cliente and cxcentrocontrato = @centro and 
                        cxempresa = @empresa and cxfechaini = @fechaini and cxcausabaja = '1'", ConexionSYDANIA)
                        cnn4.Parameters.AddWithValue("@contraserv", contraser)
                        cnn4.Parameters.AddWithValue("@trabajador", trabajador)
                        cnn4.Parameters.AddWithValue("@subcliente", subcliente)
                        cnn4.Parameters.AddWithValue("@cliente", cliente)
                        cnn4.Parameters.AddWithValue("@centro", centro)
                        cnn4.Parameters.AddWithValue("@empresa", empresa)
                        ' Keeps the first ten characters of FECHAINICIO as text. For a date
                        ' followed by a time, this is just the date part, so it compares against
                        ' cxfechaini.
                        cnn4.Parameters.AddWithValue("@fechaini", Mid(fechanom, 1, 10))
                        Dim aa4 As New SqlDataAdapter(cnn4)
                        Dim dt4 As New DataTable
                        Try
                            aa4.Fill(dt4)
                        Catch ex As Exception
                            MsgBox("No se ha podido eliminar la asignacion", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    End If

                End If

            Next


        End If

        Try

            'Pestaña 6 borrar extras

            Cadena1 = ""

            ' Cadena1 is emptied just above, so the year filter always takes the first branch.
            ' Every month case then takes its Else branch and appends to it.
            ANNO = ComboBox5DC.SelectedItem
            If Cadena1 = "" Then
                Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
            Else
                Cadena1 = Cadena1 + " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
            End If
            ' A month text matching none of the cases adds no month filter, and MES keeps whatever
            ' value it had before.
            Select Case ComboBox7DC.SelectedItem

                Case "ENERO"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='1'"
                        MES = "1"

                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='1'"
                        MES = "1"
                    End If
                Case "FEBRERO"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='2'"
                        MES = "2"

                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='2'"
                        MES = "2"
                    End If
                Case "MARZO"
                    MES = "3"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='3'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='3'"
                    End If
                Case "ABRIL"
                    MES = "4"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='4'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='4'"
                    End If
                Case "MAYO"
                    MES = "5"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='5'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='5'"
                    End If
                Case "JUNIO"
                    MES = "6"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='6'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='6'"
                    End If
                Case "JULIO"
                    MES = "7"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='7'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='7'"
                    End If
                Case "AGOSTO"
                    MES = "8"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='8'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='8'"
                    End If
                Case "SEPTIEMBRE"
                    MES = "9"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='9'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='9'"
                    End If
                Case "OCTUBRE"
                    MES = "10"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='10'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='10'"
                    End If
                Case "NOVIEMBRE"
                    MES = "11"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='11'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='11'"
                    End If
                Case "DICIEMBRE"
                    MES = "12"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='12'"
                    Else
                        Cadena1 = Cadena1 + " AND MONTH(fechainicio)='12'"
                    End If
            End Select

            ' Reloads only 'DIARIO DE CONTRATO' rows for the current NEXO, filtered by the
            ' appended year and month text and sorted by start date. The column order here fixes
            ' the indexes used for the grid layout below.
            Dim cnn6 As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre, contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')" & Cadena1 & " 
                                    order by FECHAINICIO", ConexionPrivavia)
            cnn6.Parameters.AddWithValue("@nexo", Trim(NEXO))

            Dim da6 As New SqlDataAdapter(cnn6)
            Dim dt6 As New DataTable
            Try
                da6.Fill(dt6)

            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Headers and widths are set by position. Index 9 is id, 17 is idpadre, 18 is contrato
            ' and 19 is observaciones, so reordering the SELECT shifts every header.
            DataGridView1DC.DataSource = dt6
            DataGridView1DC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridView1DC.Columns(0).HeaderText = "Cliente"
            DataGridView1DC.Columns(0).Width = 260
            DataGridView1DC.Columns(1).HeaderText = "Subcliente"
            DataGridView1DC.Columns(1).Width = 210
            DataGridView1DC.Columns(2).HeaderText = "Fecha"
            DataGridView1DC.Columns(2).Width = 75

            DataGridView1DC.Columns(3).HeaderText = "Entrada"
            DataGridView1DC.Columns(3).Width = 55
            DataGridView1DC.Columns(4).HeaderText = "Salida"
            DataGridView1DC.Columns(4).Width = 55
            DataGridView1DC.Columns(5).HeaderText = "Horas"
            DataGridView1DC.Columns(5).Width = 50
            DataGridView1DC.Columns(6).HeaderText = "Ubicación"
            DataGridView1DC.Columns(6).Width = 150
            DataGridView1DC.Columns(7).HeaderText = "Grupo"
            DataGridView1DC.Columns(7).Width = 150
            DataGridView1DC.Columns(8).HeaderText = "Proyecto"
            DataGridView1DC.Columns(8).Width = 100
            ' Columns 9 to 18 are hidden, but they remain in the grid, which is how the delete
            ' loop can still read id, idpadre and contrato by name.
            DataGridView1DC.Columns(9).Visible = False
            DataGridView1DC.Columns(10).Visible = False
            DataGridView1DC.Columns(11).Visible = False
            DataGridView1DC.Columns(12).Visible = False
            DataGridView1DC.Columns(13).Visible = False
            DataGridView1DC.Columns(14).Visible = False
            DataGridView1DC.Columns(15).Visible = False
            DataGridView1DC.Columns(16).Visible = False
            DataGridView1DC.Columns(17).Visible = False
            DataGridView1DC.Columns(18).Visible = False
            DataGridView1DC.Columns(19).HeaderText = "Observación interna"
            DataGridView1DC.Columns(19).Width = 150
            ' Orange marks the headers of the visible columns, 0 to 8 and 19.
            DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange

            'Calculo horas sobrantes
            ' The hours of the removed presences are subtracted.
            todoaslashoras = todoaslashoras - horaseliminadas
            Label6.Text = todoaslashoras

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any failure in the layout or hours step lands here with the exception text, but the
            ' grid keeps whatever DataSource was already assigned.
            MsgBox("No se han podido recargar las presencias" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
        End Try

        ' Focus returns to the date picker after the reload, whether it succeeded or failed, but
        ' not after any of the earlier exits.
        DateTimePicker1DC.Select()
    End Sub
#End Region

End Class
