' Lists the non-cancelled questions in a grid, lets the user add a question with its answer and an
' answer-validity choice, and switches each question's PREGUNTAACTIVA flag from a checkbox column.
' Every path that loads or changes data rereads the same PREGUNTAS query and rebinds
' DataGridViewPreg. It then repeats one layout-and-marking routine: the form-level column celdapa
' is inserted at position 0 once, guarded by contaCOM2, and each row's tick, highlight and Si/No
' text are derived from PREGUNTAACTIVA and RESPUESTAVALIDA. The Load handler must run first so
' that celdapa has the name "prea", which the marking loops and the click handler look up.
Imports System.Data.SqlClient
Public Class gestionpreguntas

    ''' <summary>
    ''' One checkbox column instance reused across every rebind; it is not bound to the query, so
    ''' each refresh writes its values from PREGUNTAACTIVA.
    ''' </summary>
    Dim celdapa As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Becomes 1 once celdapa has been inserted, so later refreshes don't add the same column
    ''' instance to the grid a second time.
    ''' </summary>
    Dim contaCOM2 = 0
    Private Sub gestionpreguntas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The name "prea" is how the row-marking loops and CellClick find this column, so it must
        ' be set before any refresh.
        celdapa.Name = "prea"
        celdapa.HeaderText = "A"
        celdapa.Width = 25
    End Sub

    Private Sub Buttonagact_Click(sender As Object, e As EventArgs) Handles Buttonagact.Click
        Dim conSql As New SqlConnection(CadenaConexionPrivavia)
        conSql.Open()
        ' The empty 'valida' column is a placeholder that the row loop fills with Si/No text; only
        ' rows with PREGUNTACANCELADA = 0 are listed, in IDPREGUNTA order.
        Dim comSql As New SqlCommand("SELECT PREGUNTA,PREGUNTACABECERA,
        RESPUESTAVALIDA,'' as valida,PREGUNTAACTIVA,IDPREGUNTA FROM PREGUNTAS where PREGUNTACANCELADA = 0 order by IDPREGUNTA", conSql)
        Dim dataAdapter As New SqlDataAdapter(comSql)
        Dim data As New DataTable
        Try
            dataAdapter.Fill(data)
        Catch ex As Exception
            MsgBox("Error al buscar las preguntas" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            conSql.Close()
            Exit Sub
        End Try
        Me.DataGridViewPreg.DataSource = data
        If contaCOM2 = 0 Then
            Me.DataGridViewPreg.Columns.Insert(0, celdapa)
            contaCOM2 = 1
        End If
        ' Indices assume celdapa at 0 followed by the six query columns: 1 PREGUNTA, 2
        ' PREGUNTACABECERA, 3 RESPUESTAVALIDA, 4 valida, 5 PREGUNTAACTIVA, 6 IDPREGUNTA. The raw
        ' flags and the id are hidden but stay readable by name.
        Me.DataGridViewPreg.Columns(1).HeaderText = "Pregunta"
        Me.DataGridViewPreg.Columns(1).Width = 400
        Me.DataGridViewPreg.Columns(2).HeaderText = "Respuesta"
        Me.DataGridViewPreg.Columns(2).Width = 200
        Me.DataGridViewPreg.Columns(3).Visible = False
        Me.DataGridViewPreg.Columns(4).HeaderText = "Valido"
        Me.DataGridViewPreg.Columns(4).Width = 50
        Me.DataGridViewPreg.Columns(5).Visible = False
        Me.DataGridViewPreg.Columns(6).Visible = False
        Dim I = 0
        ' Runs for I = 0 through 4, so the five leftmost columns get orange headers, including the
        ' hidden RESPUESTAVALIDA.
        Do Until I > 4
            Me.DataGridViewPreg.Columns(I).HeaderCell.Style.BackColor = Color.Orange
            I = I + 1
        Loop
        For Each ROW As DataGridViewRow In Me.DataGridViewPreg.Rows
            ' A stored PREGUNTAACTIVA of 0 shows as a ticked box with a green question cell; any
            ' other value, e.g. 1, shows unticked on white. Likewise RESPUESTAVALIDA 0 shows "Si"
            ' and anything else "No".
            If Trim(ROW.Cells("PREGUNTAACTIVA").Value) = "0" Then
                ROW.Cells("prea").Value = True
                ROW.Cells("PREGUNTA").Style.BackColor = Color.MediumSeaGreen
            Else
                ROW.Cells("prea").Value = False
                ROW.Cells("PREGUNTA").Style.BackColor = Color.White
            End If
            If Trim(ROW.Cells("RESPUESTAVALIDA").Value) = "0" Then
                ROW.Cells("valida").Value = "Si"
            Else
                ROW.Cells("valida").Value = "No"
            End If

        Next
        conSql.Close()

    End Sub

    ''' <summary>
    ''' Reapplies the same row marking after a header click without rereading the database, so the
    ''' ticks, colours and Si/No text are written again for the rows as the grid now holds them.
    ''' </summary>
    Private Sub DataGridViewPreg_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewPreg.ColumnHeaderMouseClick

        For Each ROW As DataGridViewRow In Me.DataGridViewPreg.Rows
            If Trim(ROW.Cells("PREGUNTAACTIVA").Value) = "0" Then
                ROW.Cells("prea").Value = True
                ROW.Cells("PREGUNTA").Style.BackColor = Color.MediumSeaGreen
            Else
                ROW.Cells("prea").Value = False
                ROW.Cells("PREGUNTA").Style.BackColor = Color.White
            End If
            If Trim(ROW.Cells("RESPUESTAVALIDA").Value) = "0" Then
                ROW.Cells("valida").Value = "Si"
            Else
                ROW.Cells("valida").Value = "No"
            End If

        Next

    End Sub

    ''' <summary>
    ''' Validates the input, inserts one question, then reloads and formats the grid the same way
    ''' Buttonagact does, on the same connection.
    ''' </summary>
    Private Sub Buttonapreg_Click(sender As Object, e As EventArgs) Handles Buttonapreg.Click
        If TextBoxpreg.Text = "" Then
            MsgBox("Falta la pregunta")
            Exit Sub
        End If
        If TextBoxresp.Text = "" Then
            MsgBox("Falta la respuesta")
            Exit Sub
        End If
        ' Of the eight tick combinations of (A veces, Si, No), the four checks below reject none
        ' ticked, Si+No without A veces, A veces alone, and all three. The accepted ones are A
        ' veces+Si, A veces+No, Si alone and No alone.
        If CheckBoxaveces.Checked = False And CheckBoxress.Checked = False And CheckBoxresn.Checked = False Then
            MsgBox("Hay que tener clickeadas solo 2 opciones de respuesta no valida y una de ellas es ""A veces""")
            Exit Sub
        End If
        If CheckBoxaveces.Checked = False And CheckBoxress.Checked = True And CheckBoxresn.Checked = True Then
            MsgBox("Hay que tener clickeadas solo 2 opciones de respuesta no valida y una de ellas es ""A veces""")
            Exit Sub
        End If
        If CheckBoxaveces.Checked = True And CheckBoxress.Checked = False And CheckBoxresn.Checked = False Then
            MsgBox("Hay que tener clickeadas solo 2 opciones de respuesta no valida y una de ellas es ""A veces""")
            Exit Sub
        End If
        If CheckBoxaveces.Checked = True And CheckBoxress.Checked = True And CheckBoxresn.Checked = True Then
            MsgBox("Hay que tener clickeadas solo 2 opciones de respuesta no valida y una de ellas es ""A veces""")
            Exit Sub
        End If
        Dim respuestaValida As Object
        ' Only CheckBoxress decides the stored value: A veces+Si gives 1, while A veces+No and No
        ' alone both give 0.
        If CheckBoxress.Checked = True Then
            respuestaValida = 1
        Else
            respuestaValida = 0
        End If
        Dim conSql As New SqlConnection(CadenaConexionPrivavia)
        conSql.Open()
        ' Only three columns are set here, and the values go in as parameters; @valida is sent as
        ' the text "0" or "1".
        Dim comSql As New SqlCommand("insert into preguntas( PREGUNTA,PREGUNTACABECERA, RESPUESTAVALIDA)
        values (@pregunta,@cabecera,@valida)", conSql)
        comSql.Parameters.AddWithValue("@pregunta", Trim(Me.TextBoxpreg.Text))
        comSql.Parameters.AddWithValue("@cabecera", Trim(Me.TextBoxresp.Text))
        comSql.Parameters.AddWithValue("@valida", CStr(respuestaValida))
        Dim dataAdapter As New SqlDataAdapter(comSql)
        Dim data As New DataTable
        Try
            ' Fill runs the INSERT; it returns no rows, so data stays empty and only the side
            ' effect matters. A failure exits before the grid is reloaded.
            dataAdapter.Fill(data)
        Catch ex As Exception
            MsgBox("Error al buscar las preguntas" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            conSql.Close()
            Exit Sub
        End Try

        ' Reuses the still-open conSql to reread the list so that the new row appears.
        Dim comSql2 As New SqlCommand("SELECT PREGUNTA,PREGUNTACABECERA,
        RESPUESTAVALIDA,'' as valida,PREGUNTAACTIVA,IDPREGUNTA FROM PREGUNTAS where PREGUNTACANCELADA = 0 order by IDPREGUNTA", conSql)
        Dim dataAdapter2 As New SqlDataAdapter(comSql2)
        Dim data2 As New DataTable
        Try
            dataAdapter2.Fill(data2)
        Catch ex As Exception
            MsgBox("Error al buscar las preguntas" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            conSql.Close()
            Exit Sub
        End Try

        Me.DataGridViewPreg.DataSource = data2
        If contaCOM2 = 0 Then
            Me.DataGridViewPreg.Columns.Insert(0, celdapa)
            contaCOM2 = 1
        End If
        Me.DataGridViewPreg.Columns(1).HeaderText = "Pregunta"
        Me.DataGridViewPreg.Columns(1).Width = 400
        Me.DataGridViewPreg.Columns(2).HeaderText = "Respuesta"
        Me.DataGridViewPreg.Columns(2).Width = 200
        Me.DataGridViewPreg.Columns(3).Visible = False
        Me.DataGridViewPreg.Columns(4).HeaderText = "Valido"
        Me.DataGridViewPreg.Columns(4).Width = 50
        Me.DataGridViewPreg.Columns(5).Visible = False
        Me.DataGridViewPreg.Columns(6).Visible = False
        Dim I = 0
        Do Until I > 4
            Me.DataGridViewPreg.Columns(I).HeaderCell.Style.BackColor = Color.Orange
            I = I + 1
        Loop
        For Each ROW As DataGridViewRow In Me.DataGridViewPreg.Rows
            If Trim(ROW.Cells("PREGUNTAACTIVA").Value) = "0" Then
                ROW.Cells("prea").Value = True
                ROW.Cells("PREGUNTA").Style.BackColor = Color.MediumSeaGreen
            Else
                ROW.Cells("prea").Value = False
                ROW.Cells("PREGUNTA").Style.BackColor = Color.White
            End If
            If Trim(ROW.Cells("RESPUESTAVALIDA").Value) = "0" Then
                ROW.Cells("valida").Value = "Si"
            Else
                ROW.Cells("valida").Value = "No"
            End If

        Next
        conSql.Close()

    End Sub

    ''' <summary>
    ''' Acts only on the checkbox column at index 0; RowIndex &gt;= 0 skips the header row. An
    ''' unticked box (stored value other than 0) writes 0, and a ticked one writes 1. The refresh
    ''' below then shows the new state.
    ''' </summary>
    Private Sub DataGridViewPreg_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewPreg.CellClick
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            If DataGridViewPreg.CurrentRow.Cells("prea").Value = False Then
                ' The row comes from CurrentRow and is identified by its hidden IDPREGUNTA cell.
                Dim iddoc = DataGridViewPreg.CurrentRow.Cells("IDPREGUNTA").Value
                Dim tables As String
                tables = "UPDATE preguntas SET PREGUNTAACTIVA = 0 WHERE IDPREGUNTA = @id"
                Dim con As New SqlConnection(CadenaConexionPrivavia)
                con.Open()
                Dim com = New SqlCommand(tables, con)
                com.Parameters.AddWithValue("@id", iddoc)
                Dim dataAdapter = New SqlDataAdapter(com)
                Dim dataTable = New DataTable
                Try
                    dataAdapter.Fill(dataTable)
                Catch ex As Exception
                    MsgBox("ERROR AL activar pregunta", vbCritical)
                End Try
                con.Close()
            Else
                Dim iddoc = DataGridViewPreg.CurrentRow.Cells("IDPREGUNTA").Value
                Dim tables As String
                tables = "UPDATE preguntas SET PREGUNTAACTIVA = 1 WHERE IDPREGUNTA = @id"
                Dim con As New SqlConnection(CadenaConexionPrivavia)
                con.Open()
                Dim com = New SqlCommand(tables, con)
                com.Parameters.AddWithValue("@id", iddoc)
                Dim dataAdapter = New SqlDataAdapter(com)
                Dim dataTable = New DataTable
                Try
                    dataAdapter.Fill(dataTable)
                Catch ex As Exception
                    MsgBox("ERROR AL desactivar pregunta", vbCritical)
                End Try
                con.Close()
            End If
            ' Same reload and formatting as Buttonagact, so the toggled tick, colour and Si/No
            ' text reflect what is now stored.
            Dim conSql As New SqlConnection(CadenaConexionPrivavia)
            conSql.Open()
            Dim comSql As New SqlCommand("SELECT PREGUNTA,PREGUNTACABECERA,
        RESPUESTAVALIDA,'' as valida,PREGUNTAACTIVA,IDPREGUNTA FROM PREGUNTAS where PREGUNTACANCELADA = 0 order by IDPREGUNTA", conSql)
            Dim dataAdapter2 As New SqlDataAdapter(comSql)
            Dim data As New DataTable
            Try
                dataAdapter2.Fill(data)
            Catch ex As Exception
                MsgBox("Error al buscar las preguntas" & vbLf & ex.Message, vbCritical)
                Me.Cursor = Cursors.Default
                conSql.Close()
                Exit Sub
            End Try

            Me.DataGridViewPreg.DataSource = data
            If contaCOM2 = 0 Then
                Me.DataGridViewPreg.Columns.Insert(0, celdapa)
                contaCOM2 = 1
            End If
            Me.DataGridViewPreg.Columns(1).HeaderText = "Pregunta"
            Me.DataGridViewPreg.Columns(1).Width = 400
            Me.DataGridViewPreg.Columns(2).HeaderText = "Respuesta"
            Me.DataGridViewPreg.Columns(2).Width = 200
            Me.DataGridViewPreg.Columns(3).Visible = False
            Me.DataGridViewPreg.Columns(4).HeaderText = "Valido"
            Me.DataGridViewPreg.Columns(4).Width = 50
            Me.DataGridViewPreg.Columns(5).Visible = False
            Me.DataGridViewPreg.Columns(6).Visible = False
            Dim I = 0
            Do Until I > 4
                Me.DataGridViewPreg.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                I = I + 1
            Loop
            For Each ROW As DataGridViewRow In Me.DataGridViewPreg.Rows
                If Trim(ROW.Cells("PREGUNTAACTIVA").Value) = "0" Then
                    ROW.Cells("prea").Value = True
                    ROW.Cells("PREGUNTA").Style.BackColor = Color.MediumSeaGreen
                Else
                    ROW.Cells("prea").Value = False
                    ROW.Cells("PREGUNTA").Style.BackColor = Color.White
                End If
                If Trim(ROW.Cells("RESPUESTAVALIDA").Value) = "0" Then
                    ROW.Cells("valida").Value = "Si"
                Else
                    ROW.Cells("valida").Value = "No"
                End If

            Next
            conSql.Close()
        End If

    End Sub

End Class
