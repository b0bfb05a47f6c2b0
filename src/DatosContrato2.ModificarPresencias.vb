Imports System.Data.SqlClient

Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6DC.Click
        Dim contador, IDES As Integer
        Dim PRESENCIASSELECT
        contador = 0
        ' The loop visits every grid row, but PRESENCIASSELECT and NEXO are reassigned only on
        ' selected rows, so each pass uses the id of the most recent selected row reached so far.
        For y = 0 To Me.DataGridView1DC.Rows.Count - 1
            If DataGridView1DC.Rows(y).Selected = True Then
                PRESENCIASSELECT = Trim(DataGridView1DC.Rows(y).Cells("id").Value)
                ' NEXO is shared state that the reload query below filters on, so the grid reloads
                ' for the nexo of the last selected row, or keeps its earlier value when no row is
                ' selected.
                NEXO = Trim(DataGridView1DC.Rows(y).Cells("nexo").Value)

                ' contador counts the selected rows and is the number reported in the closing
                ' message.
                contador = contador + 1
            End If
            ' The UPDATE is built and run on every pass through the loop, outside the If, with
            ' whatever id PRESENCIASSELECT holds at that moment.
            Dim cmdac As New SqlCommand("update restauracion set salon = @salon,grupo = @grupo,
                                    proyecto = @proyecto, observaciones = @observaciones
                                    from restauracion where id = @id", ConexionPrivavia)
            cmdac.Parameters.AddWithValue("@salon", Trim(TextBox3DC.Text))
            cmdac.Parameters.AddWithValue("@grupo", Trim(TextBox1DC.Text))
            cmdac.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
            cmdac.Parameters.AddWithValue("@observaciones", Trim(TextBoxOBINTDC.Text))
            ' Concatenating with "" turns an unset PRESENCIASSELECT into an empty string, so the
            ' id parameter is never Nothing.
            cmdac.Parameters.AddWithValue("@id", "" & PRESENCIASSELECT)
            Dim dacac As New SqlDataAdapter(cmdac)
            Dim ttac As New DataTable
            Try
                ' Fill is what executes the UPDATE; no rows come back, so ttac stays empty and is
                ' never read.
                dacac.Fill(ttac)
            Catch ex As Exception
                ' On failure the handler exits at once: updates run by earlier passes stay in the
                ' database, the grid is not reloaded and the hours label is not touched.
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        Next
        ' Cadena1 is shared state, and clearing it here means the year test always takes its first
        ' branch and every month case takes its Else branch.
        Cadena1 = ""

        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then
            ' The combo values are concatenated straight into the SQL text, unlike the nexo value,
            ' which goes in as a parameter.
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If

        ' For example, "MARZO" sets MES to "3" and appends " AND MONTH(fechainicio)='3'" after the
        ' year filter. An item that is not one of these twelve names adds no month filter and
        ' leaves MES as it was.
        Select Case ComboBox7DC.SelectedItem
            Case "ENERO"
                If Cadena1 = "" Then

                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                End If
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                End If
        End Select

        Dim cmk As SqlCommand
        ' The column order of this SELECT fixes the indexes used below: 0 to 8 are the visible
        ' data, 9 is id, 10 nexo, 11 to 16 the NOVO columns, 17 idpadre, 18 contrato and 19
        ' observaciones. The row loop above also reads the id and nexo cells by name.
        cmk = New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')" & Cadena1 & "   
                                    order by FECHAINICIO", ConexionPrivavia)
        cmk.Parameters.AddWithValue("@nexo", Trim(NEXO))
        Dim dak As SqlDataAdapter
        dak = New SqlDataAdapter(cmk)
        Dim ttk As New DataTable
        Try
            dak.Fill(ttk)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Binding the new table replaces the previous rows, so the selection the loop used is gone
        ' after this line.
        DataGridView1DC.DataSource = ttk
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

        ' Columns 9 to 18 remain in the grid but hidden, which keeps the id and nexo cells
        ' readable by name on the next click.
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
        ' Only the visible columns, 0 to 8 and 19, get the orange header.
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
        todoaslashoras = todoaslashoras - HorasDia
        Label6.Text = todoaslashoras


        MsgBox(contador & " Presencias cambiadas")
        Me.Cursor = Cursors.Default
        DateTimePicker1DC.Select()

    End Sub
End Class
