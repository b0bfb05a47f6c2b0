' Keeps a prioritised list of IT tasks in the TAREASINFORMATICAS table and shows it in
' DataGridView1DCtp, joined to empleado so the requester's name appears. Each handler runs a
' parameterised command through SqlDataAdapter.Fill and then reruns the same SELECT and reapplies
' the same column layout, so after every change the grid reflects the database. That layout
' depends on an unbound checkbox column at index 0, inserted once under the primert flag, which
' shifts every bound column up by one. Priority 1 is the top of the list. Adding appends after the
' current maximum, the two arrow handlers swap a task with its neighbour, and deleting only marks
' the row closed. A Telegram Bot API message can also be sent to notify the IT team.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net

''' <summary>
''' Every handler ends by binding the grid to a new DataTable. Only the discard and filter handlers
''' empty the previous table first, through dt8.
''' </summary>
Public Class TareasInformaticas
    'BASE DE DATOS
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' This unbound checkbox column is the clickable cell that starts the discard flow in
    ''' CellClick. Because it sits at index 0, the bound columns start at index 1.
    ''' </summary>
    Dim celda2t As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Holds 0 until the checkbox column has been inserted, then 1. A column can belong to only one
    ''' collection, so inserting it again would throw. Unbound columns stay when DataSource changes,
    ''' so the index map holds across reloads.
    ''' </summary>
    Dim primert = 0
    ''' <summary>
    ''' Holds whichever table is bound at the moment. It is used only to empty that table's rows
    ''' before a reload.
    ''' </summary>
    Dim dt8 As New DataTable

    ''' <summary>
    ''' Does the first load of the open tasks when the form opens, using the same query and layout
    ''' that every later reload repeats.
    ''' </summary>
    Private Sub TareasInformaticas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        celda2t.Name = "YAT"
        celda2t.HeaderText = "DES"
        celda2t.Width = 40

        ' Open tasks are those with TPOK 'N' and TPESTADO 'B'. Ordering by TPPRIORIDAD makes row
        ' order equal priority order. ModoSG2 is appended to PRIVAVIA to form the database name.
        ' The inner join leaves out any task whose TPUSUARIO has no matching empleado id.
        Dim dpcbt1 As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE TPOK = 'N' and TPESTADO = 'B'
                                    order by TPPRIORIDAD", ConexionPrivavia)
        Dim aatct1 As New SqlDataAdapter(dpcbt1)
        Dim dttct1 As New DataTable()
        Try
            ' If the query fails, the message is shown and the handler returns with the grid
            ' unbound, so none of the column setup below runs.
            Dim Iav = aatct1.Fill(dttct1)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try

        DataGridView1DCtp.DataSource = dttct1
        DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' The checkbox column is inserted only on the first bind. Every later bind reuses the
        ' column that is already there.
        If primert = 0 Then
            DataGridView1DCtp.Columns.Insert(0, celda2t)
            primert = 1
        End If
        ' After the insert the columns are: 0 checkbox, 1 TPPRIORIDAD, 2 TPTAREA, 3 TPFECHA, 4
        ' nombre, 5 TPFECHAFIN, 6 TPRESPUESTA, 7 TPOK, 8 TPUSUARIOTAREA, 9 TPID, 10 TPESTADO.
        ' Priority is hidden because the row order already shows it.
        DataGridView1DCtp.Columns(1).Visible = False
        DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
        DataGridView1DCtp.Columns(2).Width = 600
        DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
        DataGridView1DCtp.Columns(3).Width = 75
        DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
        DataGridView1DCtp.Columns(4).Width = 55
        DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
        DataGridView1DCtp.Columns(5).Width = 80
        DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
        DataGridView1DCtp.Columns(6).Width = 300
        DataGridView1DCtp.Columns(7).Visible = False
        DataGridView1DCtp.Columns(8).Visible = False
        DataGridView1DCtp.Columns(9).Visible = False
        DataGridView1DCtp.Columns(10).Visible = False
        ' The range 0 To 10 covers exactly the eleven columns. Adding a field to the SELECT means
        ' changing this bound and the indices above it in every handler.
        For i As Integer = 0 To 10
            DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()
    End Sub

    ''' <summary>
    ''' Adds a task at the bottom of the list, one priority number past the current maximum, then
    ''' reloads the grid.
    ''' </summary>
    Private Sub PictureBox3DC_Click(sender As Object, e As EventArgs) Handles PictureBox3DC.Click
        ' A blank or all-space entry is rejected before anything touches the database.
        If Trim(TextBox1DCtp.Text) = "" Then
            MsgBox("FALTA ESCRIBIR LA TAREA", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim dpcbt1 As New SqlCommand(" SELECT MAX(TPPRIORIDAD) TPPRIORIDAD FROM TAREASINFORMATICAs", ConexionPrivavia)
        Dim aatct1 As New SqlDataAdapter(dpcbt1)
        Dim dttct1 As New DataTable()
        Dim prioridad As Object
        Try
            Dim Iav = aatct1.Fill(dttct1)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar la prioridad de tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        If dttct1.Rows.Count > 0 Then
            ' prioridad is an Object holding the text of MAX. Val reads it as a number, e.g. "7"
            ' becomes 8, and the empty text of an empty table counts as 0, so the first task gets 1.
            prioridad = Convert.ToString(dttct1.Rows(0).Item("TPPRIORIDAD"))
            prioridad = Val(prioridad) + 1
        Else
            prioridad = 1
        End If
        ' All values go in as parameters, so task text containing quotes is stored exactly as
        ' typed. Priority and date are sent as strings, and CStr formats the date in the current
        ' culture.
        Dim dpcbt2 As New SqlCommand("insert into PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS ([TPPRIORIDAD],[TPTAREA],[TPFECHA],[TPUSUARIO])
        values (@prioridad,@tarea,@fecha,@usuario)", ConexionPrivavia)
        dpcbt2.Parameters.AddWithValue("@prioridad", CStr(prioridad))
        dpcbt2.Parameters.AddWithValue("@tarea", Trim(TextBox1DCtp.Text))
        dpcbt2.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
        dpcbt2.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.IDEmpleado))
        Dim aatct2 As New SqlDataAdapter(dpcbt2)
        Dim dttct2 As New DataTable()
        Try
            ' Fill on an INSERT still runs the command. It returns no rows, so dttct2 stays empty.
            Dim Iav = aatct2.Fill(dttct2)
        Catch ex As Exception
            MsgBox("No se ha podido insertar la nueva tarea", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try

        Dim dpcbt As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE TPOK = 'N' and TPESTADO = 'B'
                                    order by TPPRIORIDAD", ConexionPrivavia)
        Dim aatct As New SqlDataAdapter(dpcbt)
        Dim dttct As New DataTable()
        Try
            Dim Iav = aatct.Fill(dttct)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1DCtp.DataSource = dttct
        If primert = 0 Then
            DataGridView1DCtp.Columns.Insert(0, celda2t)
            primert = 1
        End If
        DataGridView1DCtp.Columns(1).Visible = False
        DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
        DataGridView1DCtp.Columns(2).Width = 600
        DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
        DataGridView1DCtp.Columns(3).Width = 75
        DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
        DataGridView1DCtp.Columns(4).Width = 55
        DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
        DataGridView1DCtp.Columns(5).Width = 80
        DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
        DataGridView1DCtp.Columns(6).Width = 300
        DataGridView1DCtp.Columns(7).Visible = False
        DataGridView1DCtp.Columns(8).Visible = False
        DataGridView1DCtp.Columns(9).Visible = False
        DataGridView1DCtp.Columns(10).Visible = False
        For i As Integer = 0 To 10
            DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()
        ' The text box is cleared only after the reload succeeds. On any earlier failure the
        ' handler exits first and the typed text stays there for a retry.
        TextBox1DCtp.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the single selected task by closing it in the database, then reloads the open list.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1TIP.Click
        Dim idtareas
        Dim cont = 0

        ' The loop count equals SelectedRows.Count. Exactly one selected row is required, and zero
        ' or several stop the handler before any change.
        For Each row1 As DataGridViewRow In Me.DataGridView1DCtp.SelectedRows
            cont += 1
        Next

        Dim row As DataGridViewRow
        If cont = 0 Then
            MsgBox("No hay tareas seleccionadas para eliminar", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If cont > 1 Then
            MsgBox("Hay demasiadas tareas seleccionadas para eliminar, solo de una en una", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim respuesta1 = MsgBox("Se va eliminar la tarea seleccionada", MsgBoxStyle.YesNo, "¿ ESTA SEGURO ?")
        If respuesta1 = MsgBoxResult.Yes Then

            ' This loop runs once, because the checks above allow only one selected row.
            For Each row In Me.DataGridView1DCtp.SelectedRows

                ' TPID comes from hidden column 9 and is the key for the update. It is trimmed and
                ' passed as an Object.
                idtareas = Trim(row.Cells("tpid").Value)
                Me.Cursor = Cursors.WaitCursor

                ' The delete is soft: the row stays, TPESTADO 'C' removes it from the open list,
                ' and its priority becomes '0'. Other tasks keep their numbers, so removing 3 from
                ' 1..5 leaves 1, 2, 4, 5 with a gap.
                Dim dpcbt1 As New SqlCommand("UPDATE TAREASINFORMATICAS SET TPESTADO = 'C', TPPRIORIDAD = '0' FROM TAREASINFORMATICAs WHERE TPID = @tpid", ConexionPrivavia)
                dpcbt1.Parameters.AddWithValue("@tpid", idtareas)
                Dim aatct1 As New SqlDataAdapter(dpcbt1)
                Dim dttct1 As New DataTable()
                Try
                    Dim Iav = aatct1.Fill(dttct1)
                Catch ex As Exception
                    MsgBox("No se ha podido eliminar la tarea", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Exit Sub
                End Try
            Next
        End If

        ' The reload runs whether the user answered Yes or No, so the grid is refreshed either
        ' way.
        Dim dpcbt As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE TPOK = 'N' and TPESTADO = 'B'
                                    order by TPPRIORIDAD", ConexionPrivavia)
        Dim aatct As New SqlDataAdapter(dpcbt)
        Dim dttct As New DataTable()
        Try
            Dim Iav = aatct.Fill(dttct)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1DCtp.DataSource = dttct
        If primert = 0 Then
            DataGridView1DCtp.Columns.Insert(0, celda2t)
            primert = 1
        End If
        DataGridView1DCtp.Columns(1).Visible = False
        DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
        DataGridView1DCtp.Columns(2).Width = 600
        DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
        DataGridView1DCtp.Columns(3).Width = 75
        DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
        DataGridView1DCtp.Columns(4).Width = 55
        DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
        DataGridView1DCtp.Columns(5).Width = 80
        DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
        DataGridView1DCtp.Columns(6).Width = 300
        DataGridView1DCtp.Columns(7).Visible = False
        DataGridView1DCtp.Columns(8).Visible = False
        DataGridView1DCtp.Columns(9).Visible = False
        DataGridView1DCtp.Columns(10).Visible = False
        For i As Integer = 0 To 10
            DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves the selected task one place up, to a lower number, by swapping priority numbers with
    ''' the task just above it.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2TIP.Click
        Dim idtareas
        Dim prioridad

        Dim cont = 0

        For Each row1 As DataGridViewRow In Me.DataGridView1DCtp.SelectedRows
            cont += 1
        Next

        Dim row As DataGridViewRow
        If cont = 0 Then
            MsgBox("No hay tareas seleccionadas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If cont > 1 Then
            MsgBox("Hay demasiadas tareas seleccionadas, solo de una en una", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        For Each row In Me.DataGridView1DCtp.SelectedRows

            idtareas = Trim(row.Cells("tpid").Value)
            ' Priority is read from the hidden TPPRIORIDAD column. A hidden column still holds its
            ' value.
            prioridad = Trim(row.Cells("TPPRIORIDAD").Value)
            ' A task already at priority 1 is at the top. The handler returns without any update
            ' or reload.
            If prioridad = "1" Then
                Exit Sub
            End If
            ' prioridad2 keeps the original text. The subtraction converts it through late
            ' binding, so "5" becomes 4.
            Dim prioridad2 = prioridad
            prioridad = prioridad - 1
            ' With P = 5, this first moves every row at 4 down to "5". Order matters: running the
            ' update by id first would put the selected task at 4, and this WHERE would then move
            ' it back to 5. Closed rows hold 0, so they never match P-1 ≥ 1. If a gap means no row
            ' holds P-1, nothing moves here.
            Dim dpcbt1 As New SqlCommand("UPDATE TAREASINFORMATICAS SET TPPRIORIDAD = @prioridad,TPFECHACAMBPRI = @fecha,TPUSUCAMBPRI = @usuario FROM TAREASINFORMATICAs WHERE TPPRIORIDAD = @prioridadant", ConexionPrivavia)
            dpcbt1.Parameters.AddWithValue("@prioridad", CStr(prioridad2))
            dpcbt1.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
            dpcbt1.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.IDEmpleado))
            dpcbt1.Parameters.AddWithValue("@prioridadant", prioridad2 - 1)
            Dim aatct1 As New SqlDataAdapter(dpcbt1)
            Dim dttct1 As New DataTable()
            Try
                Dim Iav = aatct1.Fill(dttct1)
            Catch ex As Exception
                MsgBox("No se ha podido aumentar la prioridad", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try

            ' Only now is the selected row, matched by id, set to P-1. In the P = 5 trace it goes
            ' to 4, completing the swap.
            Dim dpcbt3 As New SqlCommand("UPDATE TAREASINFORMATICAS SET TPPRIORIDAD = @prioridad,TPFECHACAMBPRI = @fecha,TPUSUCAMBPRI = @usuario FROM TAREASINFORMATICAs WHERE tpid = @tpid", ConexionPrivavia)
            dpcbt3.Parameters.AddWithValue("@prioridad", CStr(prioridad))
            dpcbt3.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
            dpcbt3.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.IDEmpleado))
            dpcbt3.Parameters.AddWithValue("@tpid", idtareas)
            Dim aatct3 As New SqlDataAdapter(dpcbt3)
            Dim dttct3 As New DataTable()
            Try
                Dim Iav = aatct3.Fill(dttct3)
            Catch ex As Exception
                MsgBox("No se ha podido aumentar la prioridad", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try

        Next
        ' The reload rebinds the grid, and the previous row selection is not kept.
        Dim dpcbt As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE TPOK = 'N' and TPESTADO = 'B'
                                    order by TPPRIORIDAD", ConexionPrivavia)
        Dim aatct As New SqlDataAdapter(dpcbt)
        Dim dttct As New DataTable()
        Try
            Dim Iav = aatct.Fill(dttct)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1DCtp.DataSource = dttct
        If primert = 0 Then
            DataGridView1DCtp.Columns.Insert(0, celda2t)
            primert = 1
        End If
        DataGridView1DCtp.Columns(1).Visible = False
        DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
        DataGridView1DCtp.Columns(2).Width = 600
        DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
        DataGridView1DCtp.Columns(3).Width = 75
        DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
        DataGridView1DCtp.Columns(4).Width = 55
        DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
        DataGridView1DCtp.Columns(5).Width = 80
        DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
        DataGridView1DCtp.Columns(6).Width = 300
        DataGridView1DCtp.Columns(7).Visible = False
        DataGridView1DCtp.Columns(8).Visible = False
        DataGridView1DCtp.Columns(9).Visible = False
        DataGridView1DCtp.Columns(10).Visible = False
        For i As Integer = 0 To 10
            DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()

    End Sub

    ''' <summary>
    ''' Moves the selected task one place down, to a higher number, by swapping with the task just
    ''' below it.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3TIP.Click
        Dim idtareas
        Dim prioridad

        Dim cont = 0

        For Each row1 As DataGridViewRow In Me.DataGridView1DCtp.SelectedRows
            cont += 1
        Next

        Dim row As DataGridViewRow
        If cont = 0 Then
            MsgBox("No hay tareas seleccionadas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If cont > 1 Then
            MsgBox("Hay demasiadas tareas seleccionadas, solo de una en una", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        For Each row In Me.DataGridView1DCtp.SelectedRows

            idtareas = Trim(row.Cells("tpid").Value)
            prioridad = Trim(row.Cells("TPPRIORIDAD").Value)
            ' As in the raise handler, a task at priority 1 makes the handler return with no
            ' update or reload.
            If prioridad = "1" Then
                Exit Sub
            End If
            Dim prioridad2 = prioridad
            ' With P = 5, the new value becomes 6 through the same late-bound conversion of the
            ' trimmed text.
            prioridad = prioridad + 1
            ' Rows at 6 are moved to "5" before the selected task is moved by id, for the same
            ' ordering reason as in the raise handler. For the task with the largest number no row
            ' holds P+1, so only that task's own number grows by one.
            Dim dpcbt1 As New SqlCommand("UPDATE TAREASINFORMATICAs SET TPPRIORIDAD = @prioridad ,TPFECHACAMBPRI = @fecha,TPUSUCAMBPRI = @usuario FROM TAREASINFORMATICAs WHERE TPPRIORIDAD = @prioridadant", ConexionPrivavia)
            dpcbt1.Parameters.AddWithValue("@prioridad", CStr(prioridad2))
            dpcbt1.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
            dpcbt1.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.IDEmpleado))
            dpcbt1.Parameters.AddWithValue("@prioridadant", prioridad2 + 1)
            Dim aatct1 As New SqlDataAdapter(dpcbt1)
            Dim dttct1 As New DataTable()
            Try
                Dim Iav = aatct1.Fill(dttct1)
            Catch ex As Exception
                MsgBox("No se ha podido aumentar la prioridad", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try

            Dim dpcbt3 As New SqlCommand("UPDATE TAREASINFORMATICAs SET TPPRIORIDAD = @prioridad,TPFECHACAMBPRI = @fecha,TPUSUCAMBPRI = @usuario FROM TAREASINFORMATICAs WHERE tpid = @tpid", ConexionPrivavia)
            dpcbt3.Parameters.AddWithValue("@prioridad", CStr(prioridad))
            dpcbt3.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
            dpcbt3.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.IDEmpleado))
            dpcbt3.Parameters.AddWithValue("@tpid", idtareas)
            Dim aatct3 As New SqlDataAdapter(dpcbt3)
            Dim dttct3 As New DataTable()
            Try
                Dim Iav = aatct3.Fill(dttct3)
            Catch ex As Exception
                MsgBox("No se ha podido aumentar la prioridad", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try


        Next
        Dim dpcbt As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE TPOK = 'N' and TPESTADO = 'B'
                                    order by TPPRIORIDAD", ConexionPrivavia)
        Dim aatct As New SqlDataAdapter(dpcbt)
        Dim dttct As New DataTable()
        Try
            Dim Iav = aatct.Fill(dttct)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1DCtp.DataSource = dttct
        If primert = 0 Then
            DataGridView1DCtp.Columns.Insert(0, celda2t)
            primert = 1
        End If
        DataGridView1DCtp.Columns(1).Visible = False
        DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
        DataGridView1DCtp.Columns(2).Width = 600
        DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
        DataGridView1DCtp.Columns(3).Width = 75
        DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
        DataGridView1DCtp.Columns(4).Width = 55
        DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
        DataGridView1DCtp.Columns(5).Width = 80
        DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
        DataGridView1DCtp.Columns(6).Width = 300
        DataGridView1DCtp.Columns(7).Visible = False
        DataGridView1DCtp.Columns(8).Visible = False
        DataGridView1DCtp.Columns(9).Visible = False
        DataGridView1DCtp.Columns(10).Visible = False
        For i As Integer = 0 To 10
            DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()

    End Sub

    ''' <summary>
    ''' On every cell click, records the clicked row's task id. A click in the checkbox column also
    ''' confirms a discard, opens the resolution dialog, and reloads the open list.
    ''' </summary>
    Private Sub DataGridView1DCtp_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1DCtp.CellClick

        AsignacionVariables.tEXcOPTexto = ""
        AsignacionVariables.tEXcOP = ""
        ' Under the index map, cell 9 is TPID. Both shared fields receive this id on every click
        ' in any column, before the dialog below can open.
        AsignacionVariables.tEXcOP = Convert.ToString(DataGridView1DCtp.CurrentRow.Cells(9).Value)
        AsignacionVariables.tEXcOPTexto = Convert.ToString(DataGridView1DCtp.CurrentRow.Cells(9).Value)

        Dim ok = Convert.ToString(DataGridView1DCtp.CurrentRow.Cells(7).Value)
        ok = "S"

        ' Only clicks in the checkbox column go on. RowIndex -1 is the header row, so header
        ' clicks are excluded.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim respcen
            respcen = MsgBox("Se va a descartar esta tarea", MsgBoxStyle.YesNo, "¿ESTA SEGURO?")
            If respcen = MsgBoxResult.No Then
                Exit Sub
            End If
            ' ShowDialog blocks until the dialog closes. The reload below then picks up whatever
            ' changed in the database meanwhile. This handler makes no database change of its own.
            ResoluciontareaInf.ShowDialog()
            ' The form always binds a DataTable, so the cast holds. DirectCast of Nothing gives
            ' Nothing before any bind, and the null check covers that case.
            dt8 = DirectCast(DataGridView1DCtp.DataSource, DataTable)
            If dt8 IsNot Nothing Then dt8.Rows.Clear()
            Dim dpcbt As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE TPOK = 'N' and TPESTADO = 'B'
                                    order by TPPRIORIDAD", ConexionPrivavia)
            Dim aatct As New SqlDataAdapter(dpcbt)
            Dim dttct As New DataTable()
            Try
                Dim Iav = aatct.Fill(dttct)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try
            DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridView1DCtp.DataSource = dttct
            If primert = 0 Then
                DataGridView1DCtp.Columns.Insert(0, celda2t)
                primert = 1
            End If
            DataGridView1DCtp.Columns(1).Visible = False
            DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
            DataGridView1DCtp.Columns(2).Width = 600
            DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
            DataGridView1DCtp.Columns(3).Width = 75
            DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
            DataGridView1DCtp.Columns(4).Width = 55
            DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
            DataGridView1DCtp.Columns(5).Width = 80
            DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
            DataGridView1DCtp.Columns(6).Width = 300
            DataGridView1DCtp.Columns(7).Visible = False
            DataGridView1DCtp.Columns(8).Visible = False
            DataGridView1DCtp.Columns(9).Visible = False
            DataGridView1DCtp.Columns(10).Visible = False
            For i As Integer = 0 To 10
                DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
            ConexionPrivavia.Close()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the two filter boxes opposite. Setting the other box raises its handler, which tries
    ''' to set this box to the value it already has. CheckedChanged fires only on an actual change,
    ''' so the chain stops after one step.
    ''' </summary>
    Private Sub CheckBox1TIP_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1TIP.CheckedChanged
        If CheckBox1TIP.Checked = True Then
            CheckBox2TIP.Checked = False
        Else
            CheckBox2TIP.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' This is the mirror of the CheckBox1TIP handler. Between them, changing either box always
    ''' leaves exactly one of the two checked.
    ''' </summary>
    Private Sub CheckBox2TIP_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2TIP.CheckedChanged
        If CheckBox2TIP.Checked = True Then
            CheckBox1TIP.Checked = False
        Else
            CheckBox1TIP.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid using the filter chosen by the two checkboxes, with the same column layout
    ''' as the other reloads.
    ''' </summary>
    Private Sub PictureBox4TIP_Click(sender As Object, e As EventArgs) Handles PictureBox4TIP.Click
        dt8 = DirectCast(DataGridView1DCtp.DataSource, DataTable)
        If dt8 IsNot Nothing Then dt8.Rows.Clear()
        Dim nest
        ' CheckBox1TIP selects the open tasks (N, B). Otherwise the rows with TPOK 'S' and
        ' TPESTADO 'C' are listed. nest is always one of these two fixed strings before it is
        ' joined into the SQL.
        If CheckBox1TIP.Checked = True Then
            nest = " TPOK = 'N' and TPESTADO = 'B'"
        Else
            nest = " TPOK = 'S' and TPESTADO = 'C'"
        End If
        Dim dpcbt As New SqlCommand("Select [TPPRIORIDAD],[TPTAREA],[TPFECHA],[nombre],[TPFECHAFIN],[TPRESPUESTA],[TPOK],[TPUSUARIOTAREA],[TPID],TPESTADO
                                    FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.TAREASINFORMATICAS inner join empleado on id = tpusuario
                                    WHERE " & nest & "
                                    order by TPPRIORIDAD", ConexionPrivavia)
        Dim aatct As New SqlDataAdapter(dpcbt)
        Dim dttct As New DataTable()
        Try
            Dim Iav = aatct.Fill(dttct)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las tareas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        DataGridView1DCtp.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1DCtp.DataSource = dttct
        If primert = 0 Then
            DataGridView1DCtp.Columns.Insert(0, celda2t)
            primert = 1
        End If
        DataGridView1DCtp.Columns(1).Visible = False
        DataGridView1DCtp.Columns(2).HeaderText = "Tarea"
        DataGridView1DCtp.Columns(2).Width = 600
        DataGridView1DCtp.Columns(3).HeaderText = "Fecha"
        DataGridView1DCtp.Columns(3).Width = 75
        DataGridView1DCtp.Columns(4).HeaderText = "Usuario"
        DataGridView1DCtp.Columns(4).Width = 55
        DataGridView1DCtp.Columns(5).HeaderText = "Fecha Fin"
        DataGridView1DCtp.Columns(5).Width = 80
        DataGridView1DCtp.Columns(6).HeaderText = "Respuesta"
        DataGridView1DCtp.Columns(6).Width = 300
        DataGridView1DCtp.Columns(7).Visible = False
        DataGridView1DCtp.Columns(8).Visible = False
        DataGridView1DCtp.Columns(9).Visible = False
        DataGridView1DCtp.Columns(10).Visible = False
        For i As Integer = 0 To 10
            DataGridView1DCtp.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()

    End Sub

    ''' <summary>
    ''' The confirmation box follows the call in every case, because the function shows its own
    ''' failure message and returns nothing the caller checks.
    ''' </summary>
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MandaMensajeInformatica(Trim(AsignacionVariables.NombreAcceso))
        MsgBox("Mensaje enviado a informática")
    End Sub
    ''' <summary>
    ''' Sends a fixed notice naming ElUsu to one chat through the Telegram Bot API sendMessage
    ''' method, using a single HTTP GET.
    ''' </summary>
    Public Function MandaMensajeInformatica(ElUsu As String)
        Dim apiKey As String = "<TELEGRAM_BOT_TOKEN>"
        Dim url As String
        Dim idChat As String = "<TELEGRAM_CHAT_ID>"
        Dim texto As String = ElUsu & " ha cambiado las tareas informáticas, revísalas."
        ' The URL is the base from My.Settings.TelegramApi, then "/bot" plus the token, then
        ' "/sendMessage", with chat_id and text placed in the query string.
        url = My.Settings.TelegramApi & "/bot" & apiKey & "/sendMessage?chat_id=" & idChat & " &text=" & texto
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        Try
            ' GetResponse sends the request. HttpWebRequest throws WebException for error status
            ' codes as well as network failures, so either shows the message. Closing the response
            ' releases the connection.
            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("No se ha podido enviar el mensaje a informática")
        End Try

    End Function
End Class
