Imports System.Data.SqlClient
Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6DC.Click

        ' YA counts the selected rows and drives both the empty check and the final message; three
        ' selected rows give "3 Presencias cambiadas".
        Dim YA As Integer = 0

        For Each fila As DataGridViewRow In Me.DataGridView1DC.SelectedRows
            YA += 1

        Next


        If YA = 0 Then

            ' With no selection, nothing is written and the grid is left as it is.
            MsgBox("No se ha seleccionado nada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub

        Else


            For Each fila As DataGridViewRow In Me.DataGridView1DC.SelectedRows
                Dim identificador
                identificador = fila.Cells("id").Value

                ' NEXODC is overwritten on each pass, so the reload below uses the nexo of the
                ' last selected row. If the selected rows carry different nexo values, only one of
                ' those groups is shown afterwards.
                NEXODC = fila.Cells("nexo").Value
                ' Commas become points, so a typed "7,5" is sent as "7.5". The textbox itself is
                ' changed, so the user sees the converted text, and repeating this on later rows
                ' changes nothing.
                TextBox2DC.Text = Replace(TextBox2DC.Text, ",", ".")


                ' Each entry and exit time is written to both its column and the matching column
                ' ending in 2, so after this update the two always hold the same value. Every
                ' selected row receives identical values; only @id differs.
                Dim Consultaa As String = "update restauracion set salon = @salon,grupo = @grupo,
                                    proyecto = @proyecto, observaciones = @observaciones,
                                    HORAENTRADA = @horaentrada,HORAENTRADA2 = @horaentrada,
                                    HORASALIDA = @horasalida,HORASALIDA2 = @horasalida,
                                    horas = @horas
                                    from restauracion where id = @id"

                Dim cmdd As New SqlCommand(Consultaa, ConexionPrivavia)
                cmdd.Parameters.AddWithValue("@salon", Trim(Me.TextBox3DC.Text))
                cmdd.Parameters.AddWithValue("@grupo", Trim(Me.TextBox1DC.Text))
                cmdd.Parameters.AddWithValue("@proyecto", Trim(Me.TextBoxpDC.Text))
                cmdd.Parameters.AddWithValue("@observaciones", Trim(Me.TextBoxOBINTDC.Text))
                cmdd.Parameters.AddWithValue("@horaentrada", Me.MaskedTextBox1DC.Text)
                cmdd.Parameters.AddWithValue("@horasalida", Me.MaskedTextBox2DC.Text)
                cmdd.Parameters.AddWithValue("@horas", Trim(Me.TextBox2DC.Text))
                ' A row whose id cell is Nothing sends DBNull, and because id = NULL is never true
                ' in SQL, that row's update matches nothing.
                cmdd.Parameters.AddWithValue("@id", If(identificador, DBNull.Value))
                ' Fill is used here only to execute the update; tablaa stays empty.
                Dim adaptadorr As New SqlDataAdapter(cmdd)
                Dim tablaa As New DataTable
                Try
                    adaptadorr.Fill(tablaa)
                Catch ex As Exception
                    ' Rows updated in earlier passes stay changed because each update runs on its
                    ' own, and the grid is not reloaded on this path.
                    MsgBox("No se ha podido actualizar la presencia" + ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            Next

            ' Cadena1 is cleared first, so the year test below always takes its first branch and
            ' the filter holds only this click's year and month.
            Cadena1 = ""

            ANNO = Me.ComboBox5DC.SelectedItem


            If Cadena1 = "" Then
                ' The selected year is placed inside quotes; 2023 gives " AND
                ' YEAR(fechainicio)='2023' ".
                Cadena1 = " AND YEAR(fechainicio)='" & Me.ComboBox5DC.SelectedItem & "' "
            Else
                Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & Me.ComboBox5DC.SelectedItem & "'"
            End If




            ' Each month name sets its number in MES and appends a month clause; with 2023 and
            ' MARZO, Cadena1 ends as " AND YEAR(fechainicio)='2023'  AND MONTH(fechainicio)='3'".
            ' Any other selection adds no month clause and leaves MES with its earlier value.
            Select Case Me.ComboBox7DC.SelectedItem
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

            ' The reload shows only rows of that nexo whose type is 'DIARIO DE CONTRATO' and whose
            ' ESTADO is null or neither 'F' nor 'C', narrowed by Cadena1 and ordered by date. Rows
            ' just updated reappear only if they still pass these tests.
            Dim cmd As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')
                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & Cadena1 & "   
                                    order by FECHAINICIO", ConexionPrivavia)
            cmd.Parameters.AddWithValue("@nexo", Trim(NEXODC))
            Dim Adaptador As New SqlDataAdapter(cmd)
            Dim Tabla As New DataTable

            Try
                Adaptador.Fill(Tabla)

            Catch ex As Exception
                ' If this fails, the updates above are already saved, but the grid keeps its old
                ' data and no count is shown.
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Me.DataGridView1DC.DataSource = Tabla
            Me.DataGridView1DC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Columns are addressed by position, so these indexes follow the order of the SELECT
            ' list: 0 to 8 are shown, 9 to 18 (id, nexo, the NOVO fields, idpadre and contrato)
            ' are hidden, and 19 is observaciones. Changing the select list means changing these
            ' indexes.
            Me.DataGridView1DC.Columns(0).HeaderText = "Cliente"
            Me.DataGridView1DC.Columns(0).Width = 260
            Me.DataGridView1DC.Columns(1).HeaderText = "Subcliente"
            Me.DataGridView1DC.Columns(1).Width = 210
            Me.DataGridView1DC.Columns(2).HeaderText = "Fecha"
            Me.DataGridView1DC.Columns(2).Width = 75
            Me.DataGridView1DC.Columns(3).HeaderText = "Entrada"
            Me.DataGridView1DC.Columns(3).Width = 55
            Me.DataGridView1DC.Columns(4).HeaderText = "Salida"
            Me.DataGridView1DC.Columns(4).Width = 55
            Me.DataGridView1DC.Columns(5).HeaderText = "Horas"
            Me.DataGridView1DC.Columns(5).Width = 50
            Me.DataGridView1DC.Columns(6).HeaderText = "Ubicación"
            Me.DataGridView1DC.Columns(6).Width = 150
            Me.DataGridView1DC.Columns(7).HeaderText = "Grupo"
            Me.DataGridView1DC.Columns(7).Width = 150
            Me.DataGridView1DC.Columns(8).HeaderText = "Proyecto"
            Me.DataGridView1DC.Columns(8).Width = 100
            Me.DataGridView1DC.Columns(9).Visible = False
            Me.DataGridView1DC.Columns(10).Visible = False
            Me.DataGridView1DC.Columns(11).Visible = False
            Me.DataGridView1DC.Columns(12).Visible = False
            Me.DataGridView1DC.Columns(13).Visible = False
            Me.DataGridView1DC.Columns(14).Visible = False
            Me.DataGridView1DC.Columns(15).Visible = False
            Me.DataGridView1DC.Columns(16).Visible = False
            Me.DataGridView1DC.Columns(17).Visible = False
            Me.DataGridView1DC.Columns(18).Visible = False
            Me.DataGridView1DC.Columns(19).HeaderText = "Observación interna"
            Me.DataGridView1DC.Columns(19).Width = 150
            Me.DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange


            ' Only columns 0 to 8 and 19 get the orange header; the hidden columns keep the
            ' default style.
            Me.DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange

            ' HorasDia is subtracted once per click, however many rows were changed, and the label
            ' shows the new total.
            todoaslashoras = todoaslashoras - HorasDia
            Me.Label6.Text = todoaslashoras

            MsgBox(YA & " Presencias cambiadas")
            Me.Cursor = Cursors.Default

            ' Focus returns to the date picker, so the form is ready for the next entry once the
            ' message is closed.
            Me.DateTimePicker1DC.Select()


        End If

    End Sub

End Class
