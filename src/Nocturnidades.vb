' Maintains a table of night-shift rules (NOCTURNIDADES) that assigns each client a type for a
' given empresa and centro, and shows it in a grid. A client is found by typing a code into
' TextBox11 or at least three letters of a name into TextBox8. The match is confirmed in ListBox3,
' and Button1 inserts the rule for the centro chosen in ComboBox5 and the type chosen in
' ComboBox1. The handlers share Cli, valorEmpresa, valorCentro and TIPONOC, so whichever handler
' ran last decides what gets inserted, looked up or deleted. After every insert or delete the grid
' is rebuilt with the same query and formatting as on load.
Imports System.Data.SqlClient


Public Class Nocturnidades


    ''' <summary>
    ''' Holds the table last bound to DataGridView1, taken only so its rows can be cleared before a
    ''' fresh table is bound in its place.
    ''' </summary>
    Dim dtLimpia3 As New DataTable

    ''' <summary>
    ''' Loads every rule, joined to the client name from the no3 database selected by ModoSG, into
    ''' the grid and sets the wait cursor while it works.
    ''' </summary>
    Private Sub Nocturnidades_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim conn As New SqlConnection(CadenaConexionPrivavia)

        conn.Open()

        If conn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The LEFT OUTER JOIN keeps rules whose client has no match on code, empresa and centro,
        ' leaving clnombre null. CATEGORIA comes back as an empty column that is filled on the
        ' client side from TIPO.
        Dim cmd As New SqlCommand("SELECT DISTINCT NOCTURNIDADES.IDCLIENTE, no3" & ModoSG & ".dbo.clientes.clnombre, NOCTURNIDADES.TIPO, NOCTURNIDADES.EMPRESA, NOCTURNIDADES.CENTRO,'' AS CATEGORIA
                       FROM NOCTURNIDADES LEFT OUTER JOIN no3" & ModoSG & ".dbo.clientes
                       ON NOCTURNIDADES.IDCLIENTE = no3" & ModoSG & ".dbo.clientes.clcodigo and 
                       NOCTURNIDADES.empresa = no3" & ModoSG & ".dbo.clientes.clempresa and
                       NOCTURNIDADES.centro = no3" & ModoSG & ".dbo.clientes.clcentro ORDER BY NOCTURNIDADES.IDCLIENTE", conn)

        Dim dt1 As New DataTable
        Dim da1 As New SqlDataAdapter(cmd)
        da1.Fill(dt1)

        ' Column positions follow the SELECT order. TIPO, EMPRESA and CENTRO are hidden but stay
        ' bound, because the category loop reads TIPO and Button3_Click reads cells 3 and 4.
        DataGridView1.DataSource = dt1
        DataGridView1.Columns(0).HeaderText = "ID"
        DataGridView1.Columns(0).Width = 50
        DataGridView1.Columns(1).HeaderText = "Cliente"
        DataGridView1.Columns(1).Width = 200
        DataGridView1.Columns(2).Visible = False
        DataGridView1.Columns(3).Visible = False
        DataGridView1.Columns(4).Visible = False
        DataGridView1.Columns(5).HeaderText = "Categoria"
        DataGridView1.Columns(5).Width = 230

        ' Turns each TIPO into a readable label. A null TIPO, or a value outside 0, 1, 2, 3 and 5,
        ' leaves Categoria as the empty string from the query.
        For Each row As DataGridViewRow In DataGridView1.Rows

            If Not row.Cells("TIPO").Value Is DBNull.Value Then
                Select Case row.Cells("TIPO").Value
                    Case "1"
                        row.Cells("Categoria").Value = "Normal (1)"
                    Case "2"
                        row.Cells("Categoria").Value = "Todo caro (22:00 a 06:00) (2)"
                    Case "3"
                        row.Cells("Categoria").Value = "Solo caro (00:00 a 06:00) (3)"
                    Case "0"
                        row.Cells("Categoria").Value = "Sin noctunidad"
                    Case "5"
                        row.Cells("Categoria").Value = "(00:00 a 01:00) 25% y (01:00 a 06:00) 50%"
                End Select
            End If
        Next

        ' 0 To 5 covers the six columns returned by the query.
        For col As Integer = 0 To 5

            DataGridView1.Columns.Item(col).HeaderCell.Style.BackColor = Color.Orange

        Next

        conn.Close()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Inserts one rule from the current combo selections and Cli, then reloads the grid.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Text that is not one of the five cities leaves valorCentro and valorEmpresa as they
        ' were. They may still hold values from an earlier pick or from a row read by
        ' Button3_Click.
        Select Case ComboBox5.Text

            Case "Madrid"
                valorCentro = 1
                valorEmpresa = 1
            Case "Guadalajara"
                valorCentro = 19
                valorEmpresa = 1
            Case "Malaga"
                valorCentro = 2
                valorEmpresa = 1
            Case "Sevilla"
                valorCentro = 3
                valorEmpresa = 1
            Case "Barcelona"
                valorCentro = 8
                valorEmpresa = 1
        End Select




        Select Case ComboBox1.SelectedItem
            Case "Normal (1)"
                TIPONOC = 1
            Case "Todo caro (22:00 a 06:00) (2)"
                TIPONOC = 2
            Case "Solo caro (00:00 a 06:00) (3)"
                TIPONOC = 3
            Case "Sin nocturnidad (0)"
                TIPONOC = 0
            Case "(00:00 a 01:00) 25% y (01:00 a 06:00) 50%"
                TIPONOC = 5

        End Select
        

        Dim conne As New SqlConnection(CadenaConexionPrivavia)

        conne.Open()

        ' The statement is run through SqlDataAdapter.Fill, which executes it and returns no rows.
        ' A null Cli, valorEmpresa or valorCentro is sent as an empty string.
        Dim comand As New SqlCommand("INSERT INTO NOCTURNIDADES (IDCLIENTE, TIPO, EMPRESA, CENTRO) 
                                            VALUES(@cli, @tipo, @empresa, @centro)", conne)
        comand.Parameters.AddWithValue("@cli", If(Cli, ""))
        comand.Parameters.AddWithValue("@tipo", TIPONOC)
        comand.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comand.Parameters.AddWithValue("@centro", If(valorCentro, ""))


        Dim dt1 As New DataTable
        Dim da1 As New SqlDataAdapter(comand)
        ' Any exception from the insert is shown with the "already exists" message. The method
        ' then stops before the grid is touched.
        Try
            da1.Fill(dt1)
        Catch ex As Exception
            MsgBox("Ya esta metido, elimina el que hay si quieres metero otra nocturnidad", MsgBoxStyle.Critical)
            conne.Close()
            Exit Sub
        End Try

        ' Empties the old bound table before a new one replaces it as DataSource.
        dtLimpia3 = DataGridView1.DataSource
        If Not dtLimpia3 Is Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        ' Same query, column layout, labels and header colour as on load, so the grid looks
        ' identical after each change.
        Dim cmd As New SqlCommand("SELECT DISTINCT NOCTURNIDADES.IDCLIENTE, no3" & ModoSG & ".dbo.clientes.clnombre, NOCTURNIDADES.TIPO, NOCTURNIDADES.EMPRESA, NOCTURNIDADES.CENTRO,'' AS CATEGORIA
FROM         NOCTURNIDADES LEFT OUTER JOIN no3" & ModoSG & ".dbo.clientes
                       ON NOCTURNIDADES.IDCLIENTE = no3" & ModoSG & ".dbo.clientes.clcodigo and 
                       NOCTURNIDADES.empresa = no3" & ModoSG & ".dbo.clientes.clempresa and
                       NOCTURNIDADES.centro = no3" & ModoSG & ".dbo.clientes.clcentro ORDER BY NOCTURNIDADES.IDCLIENTE", conne)

        Dim dt2 As New DataTable
        Dim da2 As New SqlDataAdapter(cmd)
        da2.Fill(dt2)

        DataGridView1.DataSource = dt2
        DataGridView1.Columns(0).HeaderText = "ID"
        DataGridView1.Columns(0).Width = 50
        DataGridView1.Columns(1).HeaderText = "Cliente"
        DataGridView1.Columns(1).Width = 200
        DataGridView1.Columns(2).Visible = False
        DataGridView1.Columns(3).Visible = False
        DataGridView1.Columns(4).Visible = False
        DataGridView1.Columns(5).HeaderText = "Categoria"
        DataGridView1.Columns(5).Width = 230

        For Each row As DataGridViewRow In DataGridView1.Rows

            If Not row.Cells("TIPO").Value Is DBNull.Value Then
                Select Case row.Cells("TIPO").Value
                    Case "1"
                        row.Cells("Categoria").Value = "Normal (1)"
                    Case "2"
                        row.Cells("Categoria").Value = "Todo caro (22:00 a 06:00) (2)"
                    Case "3"
                        row.Cells("Categoria").Value = "Solo caro (00:00 a 06:00) (3)"
                    Case "0"
                        row.Cells("Categoria").Value = "Sin noctunidad"
                    Case "5"
                        row.Cells("Categoria").Value = "(00:00 a 01:00) 25% y (01:00 a 06:00) 50%"
                End Select
            End If
        Next

        For col As Integer = 0 To 5

            DataGridView1.Columns.Item(col).HeaderCell.Style.BackColor = Color.Orange

        Next

        conne.Close()
        MsgBox("Añadido con exito", MsgBoxStyle.OkOnly)
    End Sub


    ''' <summary>
    ''' Keeps valorCentro and valorEmpresa in step with the city picked. For example, Guadalajara
    ''' gives centro 19 and empresa 1, and every listed city uses empresa 1.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.Text

            Case "Madrid"
                valorCentro = 1
                valorEmpresa = 1
            Case "Guadalajara"
                valorCentro = 19
                valorEmpresa = 1
            Case "Malaga"
                valorCentro = 2
                valorEmpresa = 1
            Case "Sevilla"
                valorCentro = 3
                valorEmpresa = 1
            Case "Barcelona"
                valorCentro = 8
                valorEmpresa = 1
        End Select

    End Sub

    ''' <summary>
    ''' Confirms the client clicked in the suggestion list against CLIENTES in the SYDANIA database
    ''' and copies its name and code into the two text boxes.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        Cli = ListBox3.SelectedValue

        ' Client lookups use CadenaConexionSYDANIA, while the rule table uses CadenaConexionPrivavia.
        Dim conn As New SqlConnection(CadenaConexionSYDANIA)

        conn.Open()

        If conn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The client is checked again as unblocked and belonging to the current empresa and
        ' centro. With no match nothing is filled in.
        Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cli", conn)
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(dt)
        If dt.Rows.Count = 0 Then
            conn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        ' Setting TextBox8.Text fires TextBox8_TextChanged, which shows ListBox3 again and rebinds
        ' it when the name is longer than two characters. Cli is therefore read first, and the
        ' list is hidden only after this line.
        TextBox8.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))

        ListBox3.Visible = False

        Me.Cursor = Cursors.Default

        conn.Close()
    End Sub

    ''' <summary>
    ''' Enter in the code box either sends focus to the name box when it is empty, or looks the code
    ''' up directly and moves on to ListBox3.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = vbCr Then
            If TextBox11.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8
            Else

                ' Reads the centro again from ComboBox5 so the lookup uses the city shown at the
                ' moment Enter is pressed.
                Select Case ComboBox5.Text

                    Case "Madrid"
                        valorCentro = 1
                        valorEmpresa = 1
                    Case "Guadalajara"
                        valorCentro = 19
                        valorEmpresa = 1
                    Case "Malaga"
                        valorCentro = 2
                        valorEmpresa = 1
                    Case "Sevilla"
                        valorCentro = 3
                        valorEmpresa = 1
                    Case "Barcelona"
                        valorCentro = 8
                        valorEmpresa = 1
                End Select

                Dim conn As New SqlConnection(CadenaConexionSYDANIA)

                conn.Open()

                If conn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                Try

                    Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", conn)
                    cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                    cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                    cmd.Parameters.AddWithValue("@codigo", TextBox11.Text)
                    Dim dt As New DataTable
                    Dim da As New SqlDataAdapter(cmd)
                    da.Fill(dt)


                    ' When no unblocked client matches, Rows(0) throws. The Catch reports
                    ' "bloqueado o no existe" and leaves Cli unchanged.
                    TextBox8.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))

                    Cli = Convert.ToString(dt.Rows(0)("CLCODIGO"))
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    conn.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try


                Me.Cursor = Cursors.Default

                conn.Close()

                ' Marking the key handled stops Enter from going on to the text box. Focus moves
                ' to ListBox3, where Enter confirms the client through ListBox3_KeyPress.
                e.Handled = True
                ActiveControl = ListBox3
            End If

        End If
    End Sub

    ''' <summary>
    ''' Drives the search-as-you-type list for client names and keeps the form on top while the list
    ''' is shown.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        ' The search starts from the third character. For example, "Ma" runs no query, while "Mad"
        ' does.
        If Len(TextBox8.Text) > 2 Then
            ListBox3.Visible = True
            TopMost = True

            Select Case ComboBox5.Text

                Case "Madrid"
                    valorCentro = 1
                    valorEmpresa = 1
                Case "Guadalajara"
                    valorCentro = 19
                    valorEmpresa = 1
                Case "Malaga"
                    valorCentro = 2
                    valorEmpresa = 1
                Case "Sevilla"
                    valorCentro = 3
                    valorEmpresa = 1
                Case "Barcelona"
                    valorCentro = 8
                    valorEmpresa = 1
            End Select

            Dim conn As New SqlConnection(CadenaConexionSYDANIA)

            conn.Open()

            If conn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The name is passed as a parameter and wrapped in % on the server, so it matches
            ' anywhere in CLNOMBRE. Only unblocked clients of the current empresa and centro are
            ' listed.
            Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", conn)
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            cmd.Parameters.AddWithValue("@nombre", TextBox8.Text)
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)

            ' The display and value members make ListBox3.SelectedValue return CLCODIGO. The click
            ' and Enter handlers read that value into Cli.
            With ListBox3
                .DataSource = dt
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With

            Me.Cursor = Cursors.Default

            conn.Close()

        End If
    End Sub

    ''' <summary>
    ''' Deletes the rule on the selected grid row after a Yes/No confirmation, then reloads the
    ''' grid.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Cells 0, 3 and 4 are IDCLIENTE, EMPRESA and CENTRO, including the hidden columns.
        ' Writing them into valorEmpresa and valorCentro changes what later lookups and inserts
        ' use until ComboBox5 sets them again.
        Cli = Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value)
        valorEmpresa = Convert.ToString(DataGridView1.CurrentRow.Cells(3).Value)
        valorCentro = Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value)

        Dim result As MsgBoxResult = MsgBox("VA A ELIMINAR AL CLIENTE: " & Cli & "", MsgBoxStyle.YesNo, "¿ESTA SEGURO ?")
        If result = MsgBoxResult.Yes Then

            Dim conn As New SqlConnection(CadenaConexionPrivavia)

            conn.Open()

            ' Matching on all three keys removes only that client's rule for that empresa and
            ' centro.
            Dim cmd As New SqlCommand("delete from NOCTURNIDADES  where idcliente =@cli AND EMPRESA = @empresa AND CENTRO = @centro", conn)
            cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt1 As New DataTable
            Dim da1 As New SqlDataAdapter(cmd)
            da1.Fill(dt1)


            ' Rebuilt exactly as in Button1_Click. Answering No skips both the delete and the
            ' reload.
            dtLimpia3 = DataGridView1.DataSource
            If Not dtLimpia3 Is Nothing Then
                dtLimpia3.Rows.Clear()
            End If

            Dim cmde As New SqlCommand("SELECT DISTINCT NOCTURNIDADES.IDCLIENTE, no3" & ModoSG & ".dbo.clientes.clnombre, NOCTURNIDADES.TIPO, NOCTURNIDADES.EMPRESA, NOCTURNIDADES.CENTRO,'' AS CATEGORIA
FROM         NOCTURNIDADES LEFT OUTER JOIN no3" & ModoSG & ".dbo.clientes
                       ON NOCTURNIDADES.IDCLIENTE = no3" & ModoSG & ".dbo.clientes.clcodigo and 
                       NOCTURNIDADES.empresa = no3" & ModoSG & ".dbo.clientes.clempresa and
                       NOCTURNIDADES.centro = no3" & ModoSG & ".dbo.clientes.clcentro ORDER BY NOCTURNIDADES.IDCLIENTE", conn)

            Dim dt2 As New DataTable
            Dim da2 As New SqlDataAdapter(cmde)
            da2.Fill(dt2)

            DataGridView1.DataSource = dt2
            DataGridView1.Columns(0).HeaderText = "ID"
            DataGridView1.Columns(0).Width = 50
            DataGridView1.Columns(1).HeaderText = "Cliente"
            DataGridView1.Columns(1).Width = 200
            DataGridView1.Columns(2).Visible = False
            DataGridView1.Columns(3).Visible = False
            DataGridView1.Columns(4).Visible = False
            DataGridView1.Columns(5).HeaderText = "Categoria"
            DataGridView1.Columns(5).Width = 230

            For Each row As DataGridViewRow In DataGridView1.Rows

                If Not row.Cells("TIPO").Value Is DBNull.Value Then
                    Select Case row.Cells("TIPO").Value
                        Case "1"
                            row.Cells("Categoria").Value = "Normal (1)"
                        Case "2"
                            row.Cells("Categoria").Value = "Todo caro (22:00 a 06:00) (2)"
                        Case "3"
                            row.Cells("Categoria").Value = "Solo caro (00:00 a 06:00) (3)"
                        Case "0"
                            row.Cells("Categoria").Value = "Sin noctunidad"
                        Case "5"
                            row.Cells("Categoria").Value = "(00:00 a 01:00) 25% y (01:00 a 06:00) 50%"
                    End Select
                End If
            Next

            For col As Integer = 0 To 5

                DataGridView1.Columns.Item(col).HeaderCell.Style.BackColor = Color.Orange

            Next
            conn.Close()

        End If

    End Sub

    ''' <summary>
    ''' The keyboard form of ListBox3_Click: Enter confirms the highlighted client with the same
    ''' check and fills the text boxes.
    ''' </summary>
    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True

            Cli = ListBox3.SelectedValue

            Dim conn As New SqlConnection(CadenaConexionSYDANIA)

            conn.Open()

            If conn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cli", conn)
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
            If dt.Rows.Count = 0 Then
                conn.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            TextBox8.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
            TextBox11.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))

            ListBox3.Visible = False

            Me.Cursor = Cursors.Default

            conn.Close()


            ' Continues the Enter-key path from the client boxes through ListBox3 to ComboBox5,
            ' and from there to Button1.
            ActiveControl = ComboBox5
        End If
    End Sub

    ''' <summary>
    ''' Enter on the city combo is swallowed and moves focus to Button1, so the rule can be added
    ''' without using the mouse.
    ''' </summary>
    Private Sub ComboBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox5.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True

            ActiveControl = Button1
        End If
    End Sub
End Class
