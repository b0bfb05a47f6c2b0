' Shows, filters, adds and discards the notes of the current user's department from the NOTASDPTO
' table, displaying them in DataGridView1 with an extra unbound check column in front. The form
' load, Button1 (search), Button3 (add) and the grid's cell click each open their own connection
' and run a SELECT with the same eight columns. Each then rebinds the grid and re-applies the same
' headers, widths and check marks by column index. Those indices depend on the check column being
' inserted once, before the first binding, which the primer field tracks. The two date pickers
' bound the date range and keep each other in order, while three status check boxes act as a
' one-of-three choice that the search reads.
Imports System.Data.SqlClient


Public Class NotasMant
    ''' <summary>
    ''' Set to 1 once the check column has been inserted; every grid refresh tests it, so the column
    ''' is added only on the first binding and stays at index 0.
    ''' </summary>
    Private primer = 0
    ''' <summary>
    ''' Holds whichever DataTable is currently bound to the grid; it is fetched just before a
    ''' refresh so its rows can be cleared before a new table replaces it.
    ''' </summary>
    Private dt8 As New DataTable
    ''' <summary>
    ''' Unbound check column placed at index 0; because it comes first, the eight query columns end
    ''' up at indices 1 to 8, which the hard-coded Columns(n) calls rely on.
    ''' </summary>
    Private celda2 As New DataGridViewCheckBoxColumn()
    Private FechaSalida2 As String
    Private FechaSalida3 As String

    ''' <summary>
    ''' Keeps the range ordered when the start date moves. Both picker values are turned into text,
    ''' cut into parts and rearranged as yyyyMMdd, so plain string comparison follows calendar
    ''' order. If the start is later than the end, the end picker is set to the start's day, rebuilt
    ''' as dd/MM/yyyy text and converted back to a date, which drops the time.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        ' Relies on the current culture rendering dates as dd/MM/yyyy hh:mm:ss: characters 1-2 are
        ' the day, 4-5 the month and 7-10 the year.
        Dim DiaSalida As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim DiaSalida2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesSalida As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesSalida2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoSalida As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoSalida2 As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim FechaSalida As String
        Dim FechaSalida4 As String
        FechaSalida = AñoSalida & MesSalida & DiaSalida
        FechaSalida4 = AñoSalida2 & MesSalida2 & DiaSalida2

        If FechaSalida > FechaSalida4 Then
            FechaSalida = DiaSalida & "/" & MesSalida & "/" & AñoSalida
            ' Changing DateTimePicker2 fires its own handler, which now finds the two dates equal
            ' and changes nothing, so the handlers do not call each other endlessly.
            DateTimePicker2.Value = FechaSalida
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start picker handler: if the end date moves before the start, the start picker
    ''' is pulled back to the end's day, again by comparing yyyyMMdd strings.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        Dim DiaSalida As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim DiaSalida2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesSalida As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesSalida2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoSalida As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoSalida2 As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim FechaSalida As String
        Dim FechaSalida4 As String
        FechaSalida = AñoSalida & MesSalida & DiaSalida
        FechaSalida4 = AñoSalida2 & MesSalida2 & DiaSalida2

        If FechaSalida4 < FechaSalida Then
            FechaSalida4 = DiaSalida2 & "/" & MesSalida2 & "/" & AñoSalida2
            DateTimePicker1.Value = FechaSalida4
        End If

    End Sub

    ''' <summary>
    ''' Loads only the active notes (descartada = 'N') of the user's department across all dates,
    ''' then sets up the grid the same way the other refreshes do.
    ''' </summary>
    Private Sub NotasMant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Dim connexio As New SqlConnection(CadenaConexionPrivavia)
        connexio.Open()

        ' The name YA lets the marking loop find the column by name, while its header shows DES.
        celda2.Name = "YA"
        celda2.HeaderText = "DES"
        celda2.Width = 40
        'columna
        Dim commandd As New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA FROM [NOTASDPTO] 
                                      where DEPARTAMENTO = @departamento and descartada = 'N' order by [NOTASDPTO].fechanota", connexio)
        ' Style 105 in the CONVERT calls returns dates as dd-mm-yyyy text for display. ORDER BY
        ' uses the stored fechanota column, so rows stay in date order rather than text order.
        commandd.Parameters.AddWithValue("@departamento", Trim(VarIDDPTOUsuario))

        Dim adapter As New SqlDataAdapter(commandd)

        Dim tablew As New DataTable
        adapter.Fill(tablew)

        Me.DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If

        DataGridView1.DataSource = tablew
        ' Indices 1 to 8 map to FECHANOTA, FECHAi, asunto, NOTA, usuario, id, descartada and
        ' GUARDIA. Columns 6 and 7 (id and descartada) are hidden but still read by the cell click
        ' handler.
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Asunto"
        DataGridView1.Columns(3).Width = 150
        DataGridView1.Columns(4).HeaderText = "Nota"
        DataGridView1.Columns(4).Width = 600
        DataGridView1.Columns(5).HeaderText = "Usuario"
        DataGridView1.Columns(5).Width = 80
        DataGridView1.Columns(6).Visible = False
        DataGridView1.Columns(7).Visible = False

        DataGridView1.Columns(8).HeaderText = "G"
        DataGridView1.Columns(8).Width = 25

        ' Ticks the YA box for discarded rows. This query returns only active rows, so none are
        ' ticked here, but the same loop in the search marks discarded notes when they are
        ' included.
        For Each row As DataGridViewRow In DataGridView1.Rows
            If System.Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim CELDA_MARCADA As DataGridViewCheckBoxCell = row.Cells("YA")
                CELDA_MARCADA.Value = True
            End If
        Next


        connexio.Close()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Search: collects extra WHERE clauses in Cadena1 from the filter controls, appends them to
    ''' the department query and rebinds the grid.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Cursor = Cursors.WaitCursor
        Cadena1 = ""

        Dim connexio As New SqlConnection(CadenaConexionPrivavia)
        connexio.Open()

        ' The previously bound table is emptied before the new one is bound; on the first call
        ' DataSource can be Nothing, which the check allows for.
        dt8 = DataGridView1.DataSource
        If dt8 IsNot Nothing Then dt8.Rows.Clear()

        ' CheckBox4 limits the search to discarded notes and CheckBox6 to active ones. Their
        ' handlers keep at most one of boxes 4, 5 and 6 ticked, so at most one status clause is
        ' added.
        If CheckBox4.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'S'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'S'"
            End If
        End If

        If CheckBox6.Checked = True Then

            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'N'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'N'"
            End If
        End If

        ' CheckBox5 means all notes and clears any status clause. It runs before the date and text
        ' clauses are added, so only the status part is removed. With none of the three boxes
        ' ticked, no status filter applies either.
        If CheckBox5.Checked = True Then
            Cadena1 = ""
        End If
        ' With CheckBox1 unticked the date range applies. Testing for less than the day after
        ' @hasta keeps notes saved at any time on the last day, since FECHANOTA carries a time.
        If CheckBox1.Checked = False Then
            If Cadena1 = "" Then
                Cadena1 = "  AND (FECHANOTA >= @desde AND FECHANOTA < DATEADD(day, 1, @hasta))"
            Else
                Cadena1 = Cadena1 & " AND (FECHANOTA >= @desde AND FECHANOTA < DATEADD(day, 1, @hasta))"
            End If
        End If
        ' Both text filters use LIKE, and the parameter values get % on both sides, so they match
        ' the typed text anywhere in the field.
        If Not TextBox2.Text = "" Then
            If Cadena1 = "" Then
                Cadena1 = " and nota like @nota"
            Else
                Cadena1 = Cadena1 & " and nota like @nota"
            End If
        End If
        If Not TextBox4.Text = "" Then
            If Cadena1 = "" Then
                Cadena1 = " and cliente like @cliente"
            Else
                Cadena1 = Cadena1 & " and cliente like @cliente"
            End If
        End If

        ' The pickers are cut into day, month and year as in the date handlers and rejoined as
        ' dd/MM/yyyy, dropping the time part.
        Dim DiaSalida As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim DiaSalida2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesSalida As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesSalida2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoSalida As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoSalida2 As String = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = DiaSalida & "/" & MesSalida & "/" & AñoSalida
        FechaSalida3 = DiaSalida2 & "/" & MesSalida2 & "/" & AñoSalida2

        Dim command As New SqlClient.SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA FROM [NOTASDPTO] 
                                      where DEPARTAMENTO = @departamento " & Cadena1 & " order by [NOTASDPTO].fechanota", connexio)
        ' All five parameters are added every time, but the query text refers only to those whose
        ' clauses were appended. For example, with CheckBox1 ticked and both text boxes empty,
        ' only @departamento is used.
        command.Parameters.AddWithValue("@departamento", Trim(VarIDDPTOUsuario))
        command.Parameters.AddWithValue("@desde", FechaSalida2)
        command.Parameters.AddWithValue("@hasta", FechaSalida3)
        command.Parameters.AddWithValue("@nota", "%" & TextBox2.Text & "%")
        command.Parameters.AddWithValue("@cliente", "%" & TextBox4.Text & "%")

        Dim adapter As New SqlDataAdapter(command)

        Dim table As New DataTable
        adapter.Fill(table)

        Me.DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        ' Normally already done at load; repeated so the column indices below hold even if this
        ' runs first.
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If
        DataGridView1.DataSource = table
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Asunto"
        DataGridView1.Columns(3).Width = 150
        DataGridView1.Columns(4).HeaderText = "Nota"
        DataGridView1.Columns(4).Width = 600
        DataGridView1.Columns(5).HeaderText = "Usuario"
        DataGridView1.Columns(5).Width = 80
        DataGridView1.Columns(6).Visible = False
        DataGridView1.Columns(7).Visible = False

        DataGridView1.Columns(8).HeaderText = "G"
        DataGridView1.Columns(8).Width = 25

        For Each row As DataGridViewRow In DataGridView1.Rows
            If System.Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim CELDA_MARCADA As DataGridViewCheckBoxCell = row.Cells("YA")
                CELDA_MARCADA.Value = True
            End If
        Next


        connexio.Close()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds a note from TextBox1 (text), TextBox3 (subject) and DateTimePicker4 (action date), then
    ''' reloads the department's active notes.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Cursor = Cursors.WaitCursor
        Cadena1 = ""

        ' MsgBox returns 6 for Yes and 7 for No; only Yes stores GUARDIA = 'S'.
        valor3 = MsgBox("¿ES UNA NOTA DE GUARDIA?", MsgBoxStyle.YesNo, "GUARDIA")
        Dim GDIA
        If valor3 = 6 Then
            GDIA = "S"
        Else
            GDIA = "N"
        End If


        Dim connexio As New SqlConnection(CadenaConexionPrivavia)
        ' Try/Finally closes the connection and restores the cursor even when a query throws; the
        ' exception itself still reaches the caller.
        Try
        connexio.Open()

        ' The new id is the highest existing id plus one; ISNULL gives 0 for an empty table, so
        ' the first note gets id 1.
        Dim commandMID2 As New SqlClient.SqlCommand(" SELECT ISNULL(MAX(id), 0) id FROM NOTASDPTO", connexio)

        Dim adapterMID2 As New SqlDataAdapter(commandMID2)

        Dim tableMID2 As New DataTable
        adapterMID2.Fill(tableMID2)
        Dim Mi2 As String
        Mi2 = Convert.ToString(tableMID2.Rows(0)("id"))
        ' Mi2 is a string, so the + converts it to a number, adds 1 and stores the result back as
        ' text; for example "41" becomes "42".
        Mi2 = Mi2 + 1

        Dim commandy2 As New SqlClient.SqlCommand("INSERT INTO NOTASDPTO ( [FECHANOTA] ,[NOTA] ,[IDUSUARIO],[asunto],[FECHAI],id,usuario,departamento,GUARDIA )
                                     VALUES(@fechanota,@nota,@idusuario,@asunto,
                                    @fechai,@id,@usuario,@departamento,@guardia)", connexio)
        ' DateTimePicker3 is never shown; it is set to the current date and time just before each
        ' insert, so the note date is the save time, not the action date from DateTimePicker4.
        DateTimePicker3.Value = DateTime.Now
        commandy2.Parameters.AddWithValue("@fechanota", CType(DateTimePicker3.Value, String))
        commandy2.Parameters.AddWithValue("@nota", TextBox1.Text)
        ' Appending an empty string turns a Nothing value into empty text, so this parameter and
        ' @usuario are never null.
        commandy2.Parameters.AddWithValue("@idusuario", IDEmpleado & "")
        commandy2.Parameters.AddWithValue("@asunto", TextBox3.Text)
        commandy2.Parameters.AddWithValue("@fechai", CType(DateTimePicker4.Value, String))
        commandy2.Parameters.AddWithValue("@id", Mi2)
        commandy2.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
        commandy2.Parameters.AddWithValue("@departamento", Trim(VarIDDPTOUsuario))
        commandy2.Parameters.AddWithValue("@guardia", GDIA)

        Dim adapter2 As New SqlDataAdapter(commandy2)

        Dim table2 As New DataTable
        ' Fill executes the INSERT. The statement returns no rows, so table2 stays empty and only
        ' the insert itself matters.
        adapter2.Fill(table2)


        dt8 = DataGridView1.DataSource
        If dt8 IsNot Nothing Then dt8.Rows.Clear()

        If Not TextBox2.Text = "" Then

            Cadena1 = " and nota like '%" & TextBox1.Text & "%'"
        End If

        Dim DiaSalida As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim DiaSalida2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesSalida As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesSalida2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoSalida As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoSalida2 As String = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = DiaSalida & "/" & MesSalida & "/" & AñoSalida
        FechaSalida3 = DiaSalida2 & "/" & MesSalida2 & "/" & AñoSalida2

        ' Unlike the search, this reload ignores the filter controls and the date range and lists
        ' every active note of the department.
        Dim command As New SqlClient.SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA FROM [NOTASDPTO] 
                                      where DEPARTAMENTO = @departamento and descartada = 'N'  order by [NOTASDPTO].fechanota", connexio)
        command.Parameters.AddWithValue("@departamento", Trim(VarIDDPTOUsuario))

        Dim adapter As New SqlDataAdapter(command)

        Dim table As New DataTable
        adapter.Fill(table)

        Me.DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If
        DataGridView1.DataSource = table
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Asunto"
        DataGridView1.Columns(3).Width = 150
        DataGridView1.Columns(4).HeaderText = "Nota"
        DataGridView1.Columns(4).Width = 600
        DataGridView1.Columns(5).HeaderText = "Usuario"
        DataGridView1.Columns(5).Width = 80
        DataGridView1.Columns(6).Visible = False
        DataGridView1.Columns(7).Visible = False

        DataGridView1.Columns(8).HeaderText = "G"
        DataGridView1.Columns(8).Width = 25

        For Each row As DataGridViewRow In DataGridView1.Rows
            If System.Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim CELDA_MARCADA As DataGridViewCheckBoxCell = row.Cells("YA")
                CELDA_MARCADA.Value = True
            End If
        Next


        Finally
            connexio.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a cell in the check column toggles the row's note between active and discarded
    ''' after confirmation, then reloads the active notes in the picker range.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' RowIndex is -1 for header clicks, which are ignored.
        If e.RowIndex < 0 OrElse DataGridView1.CurrentRow Is Nothing Then Exit Sub

        ' Cells 6 and 7 are the hidden id and descartada columns, counted after the check column
        ' at index 0.
        Dim ID = System.Convert.ToString(DataGridView1.CurrentRow.Cells(6).Value)
        Dim descartada = System.Convert.ToString(DataGridView1.CurrentRow.Cells(7).Value)
        Dim ACC
        ' The new value is the opposite of the current one: 'S' becomes 'N' (reactivate) and
        ' anything else becomes 'S' (discard). ACC is only the verb shown in the prompt.
        If descartada = "S" Then
            descartada = "N"
            ACC = "activar"
        Else
            descartada = "S"
            ACC = "descartar"
        End If

        ' Only the check column triggers the update; clicks on other columns read the row but
        ' change nothing.
        If e.ColumnIndex = 0 Then


            Dim valor As Object = MsgBox("Se va a " & ACC & " esta nota", MsgBoxStyle.YesNo, "¿ESTA SEGURO?")
            ' Answering No leaves the note unchanged and skips the reload.
            If valor = vbNo Then Exit Sub


            Dim connexio As New SqlConnection(CadenaConexionPrivavia)
            connexio.Open()

            Dim command As New SqlClient.SqlCommand("UPDATE NOTASDPTO
                                            SET descartada = @descartada
                                            FROM [NOTASDPTO] 
                                            where id = @id ", connexio)
            command.Parameters.AddWithValue("@descartada", descartada)
            command.Parameters.AddWithValue("@id", ID)

            Dim adapter As New SqlDataAdapter(command)

            Dim table As New DataTable
            adapter.Fill(table)

            dt8 = DataGridView1.DataSource
            If dt8 IsNot Nothing Then dt8.Rows.Clear()

            Dim DiaSalida As String = Mid(DateTimePicker1.Value, 1, 2)
            Dim DiaSalida2 As String = Mid(DateTimePicker2.Value, 1, 2)
            Dim MesSalida As String = Mid(DateTimePicker1.Value, 4, 2)
            Dim MesSalida2 As String = Mid(DateTimePicker2.Value, 4, 2)
            Dim AñoSalida As String = Mid(DateTimePicker1.Value, 7, 4)
            Dim AñoSalida2 As String = Mid(DateTimePicker2.Value, 7, 4)

            FechaSalida2 = DiaSalida & "/" & MesSalida & "/" & AñoSalida
            FechaSalida3 = DiaSalida2 & "/" & MesSalida2 & "/" & AñoSalida2

            ' This reload always shows active notes within the picker range, whatever CheckBox1
            ' and the status boxes say, so a reactivated note appears only if its date is in
            ' range.
            Dim command1 As New SqlClient.SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA FROM [NOTASDPTO] 
                                      where DEPARTAMENTO = @departamento and descartada = 'N' and (FECHANOTA >= @desde AND 
                                        FECHANOTA < DATEADD(day, 1, @hasta)) order by [NOTASDPTO].fechanota", connexio)
            command1.Parameters.AddWithValue("@departamento", Trim(VarIDDPTOUsuario))
            command1.Parameters.AddWithValue("@desde", FechaSalida2)
            command1.Parameters.AddWithValue("@hasta", FechaSalida3)

            Dim adapter1 As New SqlDataAdapter(command1)

            Dim table1 As New DataTable
            adapter1.Fill(table1)

            Me.DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
            Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
            If primer = 0 Then
                DataGridView1.Columns.Insert(0, celda2)
                primer = 1
            End If

            DataGridView1.DataSource = table1
            DataGridView1.Columns(1).HeaderText = "Fecha"
            DataGridView1.Columns(1).Width = 100
            DataGridView1.Columns(2).HeaderText = "Fecha Acción"
            DataGridView1.Columns(2).Width = 80
            DataGridView1.Columns(3).HeaderText = "Asunto"
            DataGridView1.Columns(3).Width = 150
            DataGridView1.Columns(4).HeaderText = "Nota"
            DataGridView1.Columns(4).Width = 600
            DataGridView1.Columns(5).HeaderText = "Usuario"
            DataGridView1.Columns(5).Width = 80
            DataGridView1.Columns(6).Visible = False
            DataGridView1.Columns(7).Visible = False

            DataGridView1.Columns(8).HeaderText = "G"
            DataGridView1.Columns(8).Width = 25

            For Each row As DataGridViewRow In DataGridView1.Rows
                If System.Convert.ToString(row.Cells("descartada").Value) = "S" Then
                    Dim CELDA_MARCADA As DataGridViewCheckBoxCell = row.Cells("YA")
                    CELDA_MARCADA.Value = True
                End If
            Next


            connexio.Close()
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub

    ''' <summary>
    ''' The three status boxes behave as one choice: ticking one unticks the other two. Unticking
    ''' fires their handlers, but those act only on a tick, so the handlers do not trigger one
    ''' another again.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBox6.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            CheckBox4.Checked = False
            CheckBox6.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking CheckBox1 hides the pickers and their labels, and the search then leaves out the
    ''' date clause. The cell click reload still reads the hidden pickers' values.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            DateTimePicker1.Visible = False
            DateTimePicker2.Visible = False
            Label3.Visible = False
            Label1.Visible = False

        Else
            DateTimePicker1.Visible = True
            DateTimePicker2.Visible = True
            Label3.Visible = True
            Label1.Visible = True
        End If
    End Sub
End Class
