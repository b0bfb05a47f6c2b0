' Lists, filters, adds and discards or reactivates the current user's notes in the NOTAS SQL
' Server table. Each handler opens its own connection and runs a parameterized SELECT, sometimes
' with extra AND clauses built into Cadena1. It then rebinds DataGridView1 to a new DataTable,
' relabels the columns and ticks the checkbox column for rows whose descartada is 'S'. The unbound
' checkbox column is inserted once at index 0, so the bound columns sit at 1 to 6, with id at 5
' and descartada at 6. DateTimePicker1 and DateTimePicker2 set the date range, and their
' ValueChanged handlers keep start no later than end.
Imports System.Data.SqlClient

Public Class Notas
    ''' <summary>
    ''' Holds 0 until celda2 has been inserted into the grid and 1 afterwards. Every loader checks
    ''' it, so the checkbox column is added only once even though the grid is rebound many times.
    ''' </summary>
    Dim primer = 0
    ''' <summary>
    ''' Receives the grid's current DataSource so its rows can be cleared before a reload; the
    ''' assignment expects that source to be a DataTable.
    ''' </summary>
    Dim dt8 As New DataTable
    ''' <summary>
    ''' Unbound checkbox column named "YA" with header "DES". CellClick treats a click in it as a
    ''' request to toggle the note's discarded state, and the loaders tick it for discarded rows.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn()
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    ''' <summary>
    ''' Compares start and end as yyyymmdd strings cut from the pickers' text. The Mid positions 1,2
    ''' / 4,2 / 7,4 assume that text begins dd/mm/yyyy.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim dia_in As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia_fin As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes_in As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes_fin As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano_in As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano_fin As String = Mid(DateTimePicker2.Value, 7, 4)
        Dim inicio As String = ano_in + mes_in + dia_in
        Dim fin As String = ano_fin + mes_fin + dia_fin

        ' Putting the year first makes string order match date order, because every part has a
        ' fixed width. For example, start day 15 and end day 10 of the same month give "yyyy0315"
        ' > "yyyy0310", so the end picker is moved.
        If inicio > fin Then
            inicio = dia_in + "/" + mes_in + "/" + ano_in
            ' Assigning the text converts it back to a date and fires
            ' DateTimePicker2_ValueChanged. That handler then finds the range in order and changes
            ' nothing.
            DateTimePicker2.Value = inicio
        End If
    End Sub


    ''' <summary>
    ''' Mirror of the start handler: if the end is moved before the start, the start picker is
    ''' pulled back to the end date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim dia_in As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia_fin As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes_in As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes_fin As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano_in As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano_fin As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim inicio As String = ano_in + mes_in + dia_in
        Dim fin As String = ano_fin + mes_fin + dia_fin

        If fin < inicio Then
            fin = dia_fin + "/" + mes_fin + "/" + ano_fin
            ' Setting DateTimePicker1 fires its own handler, which sees equal dates and stops.
            DateTimePicker1.Value = fin
        End If
    End Sub

    ''' <summary>
    ''' Initial load: shows every note of the current user that is not discarded, with no date or
    ''' text filter.
    ''' </summary>
    Private Sub Notas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Finally block restores the cursor and closes the connection even if the query
        ' throws.
        Me.Cursor = Cursors.WaitCursor
        Dim cnx As New SqlConnection(CadenaConexionPrivavia)
        Try
        cnx.Open()
        celda2.Name = "YA"
        celda2.HeaderText = "DES"
        celda2.Width = 40

        ' CONVERT style 105 returns the dates as dd-mm-yyyy text, so the grid holds strings, not
        ' dates. The column order here (date, cliente, NOTA, request date, id, descartada) becomes
        ' grid columns 1 to 6.
        Dim sqlcommand3 As New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,cliente,[NOTA],CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,id,descartada FROM [NOTAS] 
                                      where idusuario = @idusuario and descartada = 'N' order by [NOTAS].fechanota", cnx)
        sqlcommand3.Parameters.AddWithValue("@idusuario", IDEmpleado)
        Dim sqladapter As New SqlDataAdapter(sqlcommand3)
        Dim dt As New DataTable
        sqladapter.Fill(dt)
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        ' The checkbox column is inserted before binding. Columns generated from the DataTable are
        ' added after it, which is why the indexes below start at 1.
        If primer = 0 Then DataGridView1.Columns.Insert(0, celda2) : primer = 1
        Me.DataGridView1.DataSource = dt
        DataGridView1.DataSource = dt
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100

        DataGridView1.Columns(2).HeaderText = "Cliente"
        DataGridView1.Columns(2).Width = 150

        DataGridView1.Columns(3).HeaderText = "Nota"
        DataGridView1.Columns(3).Width = 450

        DataGridView1.Columns(4).HeaderText = "Fecha petición"
        DataGridView1.Columns(4).Width = 80

        ' id and descartada are hidden but still read by CellClick through indexes 5 and 6, and by
        ' the loops below through the name "descartada".
        DataGridView1.Columns(5).Visible = False
        DataGridView1.Columns(6).Visible = False

        'VALORES QUE ME SALEN POR CASO

        For Each row As DataGridViewRow In DataGridView1.Rows

            'para trabajar con la de la BBDD
            If Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim chk As DataGridViewCheckBoxCell
                chk = row.Cells("YA")  '"YA" el nombre que le he dado al checkbox
                chk.Value = True
            End If
        Next

        ' Closing here and again in Finally is harmless, because Close on an already closed
        ' SqlConnection does nothing.
        cnx.Close()
        ' Shows NOMBREACCESO in Label8 after each load.
        Label8.Text = NOMBREACCESO
        Me.Cursor = Cursors.Default
        Finally
            cnx.Close()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Search: turns the checked status box and the text boxes into extra AND clauses in Cadena1,
    ''' then queries the picker date range.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' Resetting Cadena1 on each click stops clauses from piling up across searches.
        Cadena1 = ""
        Dim cnx As New SqlConnection(CadenaConexionPrivavia)
        Try
        cnx.Open()
        dt8 = DataGridView1.DataSource
        ' Empties the rows of the table currently bound to the grid before a new one is bound.
        If Not dt8 Is Nothing Then dt8.Rows.Clear()

        ' CheckBox4 limits results to discarded notes and CheckBox6 to active ones. If none of the
        ' three status boxes is checked, no status clause is added and both kinds are shown.
        If CheckBox4.Checked = True Then 'descartada
            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'S'"
            Else
                Cadena1 = Cadena1 + " and descartada = 'S'"
            End If
        End If

        If CheckBox6.Checked = True Then 'descartada
            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'N'"
            Else
                Cadena1 = Cadena1 + " and descartada = 'N'"
            End If
        End If

        ' CheckBox5 wipes Cadena1, but only the status clauses can exist at this point, so it
        ' shows both states while keeping the text filters added below.
        If CheckBox5.Checked = True Then 'descartada
            Cadena1 = ""
        End If

        ' Only fixed clause text goes into Cadena1; the typed text travels as the @nota and
        ' @cliente parameters, and the '%' wildcards are joined around it inside SQL.
        If Not TextBox2.Text = "" Then 'NOTA
            If Cadena1 = "" Then
                Cadena1 = " and nota like '%' + @nota + '%'"
            Else
                Cadena1 = Cadena1 + " and nota like '%' + @nota + '%'"
            End If
        End If


        If Not TextBox4.Text = "" Then 'CLIENTE
            If Cadena1 = "" Then
                Cadena1 = " and cliente like '%' + @cliente + '%'"
            Else
                Cadena1 = Cadena1 + " and cliente like '%' + @cliente + '%'"
            End If
        End If

        ' Same day/month/year slicing of the pickers' text as in the ValueChanged handlers.
        Dim dia_in As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia_fin As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes_in As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes_fin As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano_in As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano_fin As String = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = dia_in + "/" + mes_in + "/" + ano_in
        FechaSalida3 = dia_fin + "/" + mes_fin + "/" + ano_fin

        ' The upper bound is "before the day after @hasta", so notes timed at any hour of the end
        ' day are included. An end day of 10 admits a row at 23:59 that day but not one at 00:00
        ' on day 11. SQL Server reads the day/month/year text according to the session's date
        ' format.
        Dim sqlcommand3 As New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,cliente,[NOTA],CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,id,descartada FROM [NOTAS] 
                                      where idusuario = @idusuario  AND (FECHANOTA >= @desde AND 
                                        FECHANOTA < DATEADD(day, 1, CAST(@hasta AS datetime))) " & Cadena1 & " order by [NOTAS].fechanota", cnx)
        sqlcommand3.Parameters.AddWithValue("@idusuario", IDEmpleado)
        sqlcommand3.Parameters.AddWithValue("@desde", FechaSalida2)
        sqlcommand3.Parameters.AddWithValue("@hasta", FechaSalida3)
        ' @nota and @cliente are always added, even when their clause is absent; SQL Server
        ' accepts parameters the statement does not reference.
        sqlcommand3.Parameters.AddWithValue("@nota", TextBox2.Text)
        sqlcommand3.Parameters.AddWithValue("@cliente", TextBox4.Text)
        Dim sqladapter As New SqlDataAdapter(sqlcommand3)
        Dim dt As New DataTable
        sqladapter.Fill(dt)
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        If primer = 0 Then DataGridView1.Columns.Insert(0, celda2) : primer = 1
        DataGridView1.DataSource = dt
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100

        DataGridView1.Columns(2).HeaderText = "Cliente"
        DataGridView1.Columns(2).Width = 150

        DataGridView1.Columns(3).HeaderText = "Nota"
        DataGridView1.Columns(3).Width = 450

        DataGridView1.Columns(4).HeaderText = "Fecha petición"
        DataGridView1.Columns(4).Width = 80

        DataGridView1.Columns(5).Visible = False
        DataGridView1.Columns(6).Visible = False

        'VALORES QUE ME SALEN POR CASO

        For Each row As DataGridViewRow In DataGridView1.Rows

            'para trabajar con la de la BBDD
            If Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim chk As DataGridViewCheckBoxCell
                chk = row.Cells("YA")  '"YA" el nombre que le he dado al checkbox
                chk.Value = True
            End If
        Next

        cnx.Close()
        Label8.Text = NOMBREACCESO
        Me.Cursor = Cursors.Default
        Finally
            cnx.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds a note with a new id and the current time, inside a transaction, then reloads the
    ''' active notes in the date range.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Cursor = Cursors.WaitCursor
        Cadena1 = ""
        Dim cnx As New SqlConnection(CadenaConexionPrivavia)
        Try
        cnx.Open()

        'sacar el max de id para darle un numero unico a la nota
        Dim tran As SqlTransaction = cnx.BeginTransaction()
        ' UPDLOCK with HOLDLOCK keeps the lock taken by this MAX read until commit. Another
        ' transaction running the same read therefore waits, and the two cannot get the same MAX.
        Dim sqlcommand2 As New SqlCommand(" SELECT MAX(id) id FROM notas WITH (UPDLOCK, HOLDLOCK)", cnx, tran)
        Dim sqladapter2 As New SqlDataAdapter(sqlcommand2)
        Dim dt2 As New DataTable
        sqladapter2.Fill(dt2)
        ' An empty table yields NULL, which Convert.ToString turns into "", then "0". The + 1
        ' coerces the string to a number, so a maximum of 41 produces "42" and an empty table
        ' produces "1".
        Dim NumeroId As String = Convert.ToString(dt2.Rows(0)("id"))
        If NumeroId = "" Then NumeroId = "0"
        NumeroId = NumeroId + 1
        'fin parte que me saca el numero unico de la nota

        'parte que me hace la insercion de la nota
        Dim sqlcommand3 As New SqlCommand("INSERT INTO NOTAS ( [FECHANOTA] ,[NOTA] ,[IDUSUARIO],[CLIENTE],[FECHAI],id )
                                     VALUES(@fechanota, @nota, @idusuario, @cliente,
                                    @fechai, @id)", cnx, tran)
        ' DateTimePicker3 is hidden; it is set to the current date and time just before each insert.
        DateTimePicker3.Value = DateTime.Now
        ' The dates are sent as text from CStr, so SQL Server converts them to datetime with its
        ' own date settings.
        sqlcommand3.Parameters.AddWithValue("@fechanota", CStr(DateTimePicker3.Value))
        sqlcommand3.Parameters.AddWithValue("@nota", TextBox1.Text)
        sqlcommand3.Parameters.AddWithValue("@idusuario", IDEmpleado)
        sqlcommand3.Parameters.AddWithValue("@cliente", TextBox3.Text)
        ' DateTimePicker4 supplies FECHAI, which the grid shows as "Fecha petición".
        sqlcommand3.Parameters.AddWithValue("@fechai", CStr(DateTimePicker4.Value))
        sqlcommand3.Parameters.AddWithValue("@id", NumeroId)
        Dim sqladapter3 As New SqlDataAdapter(sqlcommand3)
        Dim dt3 As New DataTable
        ' Fill runs the INSERT through the adapter and leaves dt3 empty. Commit then makes the row
        ' visible and releases the lock on the MAX read.
        sqladapter3.Fill(dt3)
        tran.Commit()
        'fin parte que hace la insercion


        dt8 = DataGridView1.DataSource
        If Not dt8 Is Nothing Then dt8.Rows.Clear()

        ' This reload applies only the note-text filter and always restricts to active notes; the
        ' client and status boxes are ignored here.
        If Not TextBox2.Text = "" Then 'NOTA
            Cadena1 = " and nota like '%' + @nota + '%'"
        End If


        Dim dia_in As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia_fin As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes_in As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes_fin As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano_in As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano_fin As String = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = dia_in + "/" + mes_in + "/" + ano_in
        FechaSalida3 = dia_fin + "/" + mes_fin + "/" + ano_fin

        ' The new note appears only if the current time falls within the pickers' range, because
        ' FECHANOTA was set to it.
        Dim sqlcommand5 As New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,cliente,[NOTA],CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,id,descartada FROM [NOTAS] 
                                      where idusuario = @idusuario and descartada = 'N' and (FECHANOTA >= @desde AND 
                                        FECHANOTA < DATEADD(day, 1, CAST(@hasta AS datetime))) " & Cadena1 & " order by [NOTAS].fechanota", cnx)
        sqlcommand5.Parameters.AddWithValue("@idusuario", IDEmpleado)
        sqlcommand5.Parameters.AddWithValue("@desde", FechaSalida2)
        sqlcommand5.Parameters.AddWithValue("@hasta", FechaSalida3)
        sqlcommand5.Parameters.AddWithValue("@nota", TextBox2.Text)
        Dim sqladapter As New SqlDataAdapter(sqlcommand5)
        Dim dt As New DataTable
        sqladapter.Fill(dt)
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        If primer = 0 Then DataGridView1.Columns.Insert(0, celda2) : primer = 1
        DataGridView1.DataSource = dt
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100

        DataGridView1.Columns(2).HeaderText = "Cliente"
        DataGridView1.Columns(2).Width = 150

        DataGridView1.Columns(3).HeaderText = "Nota"
        DataGridView1.Columns(3).Width = 450

        DataGridView1.Columns(4).HeaderText = "Fecha petición"
        DataGridView1.Columns(4).Width = 80

        DataGridView1.Columns(5).Visible = False
        DataGridView1.Columns(6).Visible = False

        'VALORES QUE ME SALEN POR CASO

        For Each row As DataGridViewRow In DataGridView1.Rows

            'para trabajar con la de la BBDD
            If Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim chk As DataGridViewCheckBoxCell
                chk = row.Cells("YA")  '"YA" el nombre que le he dado al checkbox
                chk.Value = True
            End If
        Next

        cnx.Close()
        Label8.Text = NOMBREACCESO
        Me.Cursor = Cursors.Default
        Finally
            cnx.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reads the hidden id and state of the clicked row and works out the opposite state before
    ''' checking the column, so only a click in column 0 changes anything.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header clicks come in with RowIndex -1 and are ignored.
        If e.RowIndex < 0 OrElse DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim idnota As String = Convert.ToString(DataGridView1.CurrentRow.Cells(5).Value)
        Dim estadoact As String = Convert.ToString(DataGridView1.CurrentRow.Cells(6).Value)
        Dim aaaa
        ' Example: a stored 'S' becomes 'N' with the verb "activar". Any other value, including
        ' empty, becomes 'S' with "descartar".
        If estadoact = "S" Then 'situamos esta fila en estado activo y descartada
            estadoact = "N"
            aaaa = "activar"
        Else
            estadoact = "S"
            aaaa = "descartar"
        End If

        If e.ColumnIndex = 0 Then
            ' The prompt reads, for example, "Se va a descartar esta nota"; answering No leaves
            ' the database untouched.
            Dim resp = MsgBox("Se va a " & aaaa & " esta nota", MsgBoxStyle.YesNo, "¿ESTA SEGURO?")
            If resp = MsgBoxResult.No Then
                Exit Sub
            Else
                Dim cnx As New SqlConnection(CadenaConexionPrivavia)
                Try
                cnx.Open()
                ' The update is keyed by id alone, so it changes exactly the note whose hidden id
                ' was read from cell 5.
                Dim sqlcommand As New SqlCommand("UPDATE NOTAS
                                            SET descartada = @descartada
                                            FROM [NOTAS] 
                                            where id = @id ", cnx)
                sqlcommand.Parameters.AddWithValue("@descartada", estadoact)
                sqlcommand.Parameters.AddWithValue("@id", idnota)
                Dim sqladapter As New SqlDataAdapter(sqlcommand)
                Dim dt As New DataTable
                ' Fill executes the UPDATE; the returned table stays empty.
                sqladapter.Fill(dt)

                dt8 = DataGridView1.DataSource
                If Not dt8 Is Nothing Then dt8.Rows.Clear()

                Dim dia_in As String = Mid(DateTimePicker1.Value, 1, 2)
                Dim dia_fin As String = Mid(DateTimePicker2.Value, 1, 2)
                Dim mes_in As String = Mid(DateTimePicker1.Value, 4, 2)
                Dim mes_fin As String = Mid(DateTimePicker2.Value, 4, 2)
                Dim ano_in As String = Mid(DateTimePicker1.Value, 7, 4)
                Dim ano_fin As String = Mid(DateTimePicker2.Value, 7, 4)

                FechaSalida2 = dia_in + "/" + mes_in + "/" + ano_in
                FechaSalida3 = dia_fin + "/" + mes_fin + "/" + ano_fin


                ' Reloads only active notes in the range, with no text filters. A note just
                ' discarded drops out of the list, and the ticking loop below finds nothing to
                ' tick.
                Dim sqlcommand2 As New SqlCommand("SELECT CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,cliente,[NOTA],CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,id,descartada FROM [NOTAS] 
                                      where idusuario = @idusuario and descartada = 'N' and (FECHANOTA >= @desde AND 
                                        FECHANOTA < DATEADD(day, 1, CAST(@hasta AS datetime))) order by [NOTAS].fechanota", cnx)
                sqlcommand2.Parameters.AddWithValue("@idusuario", IDEmpleado)
                sqlcommand2.Parameters.AddWithValue("@desde", FechaSalida2)
                sqlcommand2.Parameters.AddWithValue("@hasta", FechaSalida3)
                Dim sqladapter2 As New SqlDataAdapter(sqlcommand2)
                Dim dt2 As New DataTable
                sqladapter2.Fill(dt2)
                DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
                DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
                If primer = 0 Then DataGridView1.Columns.Insert(0, celda2) : primer = 1
                DataGridView1.DataSource = dt2
                DataGridView1.Columns(1).HeaderText = "Fecha"
                DataGridView1.Columns(1).Width = 100

                DataGridView1.Columns(2).HeaderText = "Cliente"
                DataGridView1.Columns(2).Width = 150

                DataGridView1.Columns(3).HeaderText = "Nota"
                DataGridView1.Columns(3).Width = 450

                DataGridView1.Columns(4).HeaderText = "Fecha petición"
                DataGridView1.Columns(4).Width = 80

                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(6).Visible = False


                'VALORES QUE ME SALEN POR CASO

                For Each row As DataGridViewRow In DataGridView1.Rows

                    'para trabajar con la de la BBDD
                    If Convert.ToString(row.Cells("descartada").Value) = "S" Then
                        Dim chk As DataGridViewCheckBoxCell
                        chk = row.Cells("YA")  '"YA" el nombre que le he dado al checkbox
                        chk.Value = True
                    End If
                Next
                cnx.Close()
                Finally
                    cnx.Close()
                End Try
            End If
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ' Closes the form.
        Close()
    End Sub

    ''' <summary>
    ''' CheckBox4, CheckBox5 and CheckBox6 behave as one choice: checking any one unchecks the other
    ''' two. Unchecking does nothing, so all three may end up unchecked. The unchecks fire the other
    ''' two handlers, which act only on a True value and so stop there.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking "discarded only" clears the other two status choices.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBox6.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking "both states" clears the other two status choices.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            CheckBox4.Checked = False
            CheckBox6.Checked = False
        End If
    End Sub
End Class
