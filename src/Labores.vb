' Maintains the LABORES table of concepts and shows it in DataGridView1. Each concept row ties a
' client and subclient (code and name) to a concept and three numeric values. The form loads the
' whole table, unfiltered, into the grid, and reloads it after each successful add or delete.
' Before a row is added, a client is chosen, either by a code typed in TextBox11 or by a name
' search in TextBox8 picked in ListBox3. A subclient is then searched in TextBox9 or listed for
' that client, and picked in ListBox4. Each pick writes the shared client values, and the name
' searches, the code lookup and the save first map ComboBox5's office to the empresa and centro
' strings sent as query parameters.
Imports System.Data.SqlClient

''' <summary>
''' Concept rows are read and written through CadenaConexionPrivavia, while client and subclient
''' lookups go through cadenaconexionSYDANIA. Cli, CliE, CLI2, CLIE2, valorEmpresa and valorCentro are
''' shared between handlers, so whichever handler ran last decides what AÑADIR stores.
''' </summary>
Public Class Labores
    ''' <summary>
    ''' Holds the grid's current DataTable just long enough to empty its rows before a fresh table
    ''' is bound. It is reassigned on each add and delete.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' Last IDLABOR issued by Button1_Click, computed as the table's highest IDLABOR plus one. It
    ''' is a field but is only read inside that handler.
    ''' </summary>
    Dim nuevaID As Integer
    ''' <summary>
    ''' Runs once when the form opens, so the grid starts with every row regardless of office.
    ''' EMPRESA and CENTRO are stored by the save but never selected for display.
    ''' </summary>
    Private Sub Labores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sqlConnection1 As New SqlConnection(CadenaConexionPrivavia)
        Dim cmd As SqlCommand
        Dim reader As SqlDataReader

        ' Conexion BBDD
        sqlConnection1.Open()
        If sqlConnection1.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        ' The same SELECT text is repeated in Button1_Click and Button3_Click. The column setup
        ' below depends on all three returning these nine columns in this order.
        Dim consulta As String = "SELECT IDLABOR,IDCLIENTE, CLIENTE, IDSUBCLIENTE,SUBCLIENTE, LABOR,HORASRATIO,
                                    RATIO,VALOR FROM LABORES  ORDER BY LABOR"

        Dim command As New SqlClient.SqlCommand(consulta, sqlConnection1)
        Dim dataTable As New DataTable
        Dim adaptador As New SqlDataAdapter(command)
        ' Fill runs on the connection opened above and loads every row into one in-memory table
        ' before it is bound.
        adaptador.Fill(dataTable)
        DataGridView1.DataSource = dataTable

        ' Indexes follow the SELECT list: 0 IDLABOR, 1 IDCLIENTE, 2 CLIENTE, 3 IDSUBCLIENTE, 4
        ' SUBCLIENTE, 5 LABOR, 6 HORASRATIO, 7 RATIO and 8 VALOR, which is shown under the header
        ' Peso. Adding or reordering a selected column shifts every header and width.
        DataGridView1.Columns(0).HeaderText = "ID"
        DataGridView1.Columns(0).Width = 50
        DataGridView1.Columns(1).HeaderText = "Nº"
        DataGridView1.Columns(1).Width = 50
        DataGridView1.Columns(2).HeaderText = "Cliente"
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(3).HeaderText = "Nº"
        DataGridView1.Columns(3).Width = 50
        DataGridView1.Columns(4).HeaderText = "SubCliente"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Concepto"
        DataGridView1.Columns(5).Width = 190
        DataGridView1.Columns(6).HeaderText = "Horas Ratio"
        DataGridView1.Columns(6).Width = 60
        DataGridView1.Columns(7).HeaderText = "Ratio"
        DataGridView1.Columns(7).Width = 50
        DataGridView1.Columns(8).HeaderText = "Peso"
        DataGridView1.Columns(8).Width = 50

        sqlConnection1.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves one new concept row. It reads the next IDLABOR and inserts within one transaction,
    ''' then reloads the grid. Client and subclient fields come from the shared values left by
    ''' earlier lookups, and are stored as empty strings if no lookup has set them.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        ' Recomputed here so the stored EMPRESA and CENTRO match the office showing at save time.
        ' An item outside these four names leaves both values as the last handler set them.
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
        End Select

        Dim sqlConnection1 As New SqlConnection(CadenaConexionPrivavia)

        sqlConnection1.Open()
        Try
        ' The transaction covers only the ID read and the insert. The grid reload after Commit
        ' runs on the same connection without it.
        Dim trans As SqlTransaction = sqlConnection1.BeginTransaction()
        ' UPDLOCK with HOLDLOCK keeps the locks taken by this read until Commit, so a second save
        ' running the same statement waits instead of reading the same maximum. ISNULL turns an
        ' empty table into 0, so the first row gets ID 1.
        Dim comando As New SqlCommand(" SELECT ISNULL(MAX(IDLABOR), 0) IDLABOR FROM LABORES WITH (UPDLOCK, HOLDLOCK)", sqlConnection1, trans)
        Dim adaptador0 As New SqlDataAdapter(comando)
        Dim dt0 As New DataTable
        adaptador0.Fill(dt0)
        ' The maximum passes through a string and back into the Integer field. With a highest ID
        ' of 41 this gives 41, and the next line makes it 42.
        nuevaID = Convert.ToString(dt0.Rows(0).Item("IDLABOR"))
        nuevaID = nuevaID + 1

        ' Parameter names do not follow column order. @param3 feeds HORASRATIO from TextBox3,
        ' @param2 feeds RATIO from TextBox2, and @param1 feeds VALOR from TextBox1.
        Dim cmd As New SqlClient.SqlCommand("INSERT INTO LABORES (IDLABOR,IDCLIENTE, CLIENTE, IDSUBCLIENTE,SUBCLIENTE, LABOR,HORASRATIO, RATIO,VALOR, EMPRESA, CENTRO) 
                                            VALUES(@idlabor, @idcliente, @cliente, @idsubcliente, @subcliente, @labor, @param3, @param2, @param1,
                                            @empresa, @centro)", sqlConnection1, trans)
        Dim adaptador As New SqlDataAdapter(cmd)
        Dim table As New DataTable
        cmd.Parameters.AddWithValue("@idlabor", nuevaID)
        ' If(x, "") sends an empty string rather than Nothing when no lookup has set the shared
        ' value yet.
        cmd.Parameters.AddWithValue("@idcliente", If(Cli, ""))
        cmd.Parameters.AddWithValue("@cliente", If(CliE, ""))
        cmd.Parameters.AddWithValue("@idsubcliente", If(CLI2, ""))
        cmd.Parameters.AddWithValue("@subcliente", If(CLIE2, ""))
        ' Convert.ToString turns an unselected ComboBox1 into an empty concept rather than
        ' Nothing.
        cmd.Parameters.AddWithValue("@labor", Convert.ToString(ComboBox1.SelectedItem))
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        ' Convert.ToDecimal parses with the current culture and throws on empty or non-numeric
        ' text. The exception leaves the Try before Commit, so Finally closes the connection and
        ' no row is saved. Under a culture with a comma decimal separator, "2,5" gives 2.5.
        cmd.Parameters.AddWithValue("@param1", Convert.ToDecimal(TextBox1.Text))
        cmd.Parameters.AddWithValue("@param2", Convert.ToDecimal(TextBox2.Text))
        cmd.Parameters.AddWithValue("@param3", Convert.ToDecimal(TextBox3.Text))
        ' Fill serves only to execute the INSERT. It returns no rows, so table stays empty.
        adaptador.Fill(table)
        trans.Commit()

        ' DataSource is read back as the DataTable bound earlier, and its rows are cleared before
        ' the new table replaces it.
        dtLimpia3 = DataGridView1.DataSource
        If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

        Dim consulta As String = "SELECT IDLABOR,IDCLIENTE, CLIENTE, IDSUBCLIENTE,SUBCLIENTE, LABOR,HORASRATIO,
                                    RATIO,VALOR FROM LABORES  ORDER BY LABOR"
        Dim command As New SqlClient.SqlCommand(consulta, sqlConnection1)
        Dim dataTable As New DataTable
        Dim adaptador2 As New SqlDataAdapter(command)
        adaptador2.Fill(dataTable)
        DataGridView1.DataSource = dataTable

        Finally
            sqlConnection1.Close()
        End Try

    End Sub

    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        ' Len counts characters, so "ab" does nothing and "abc" runs the query. Shorter text
        ' leaves ListBox4 as it was.
        If Len(TextBox9.Text) > 2 Then

            ListBox4.Visible = True
            ' No handler here sets TopMost back to False, so the form stays above other windows
            ' once a search has run.
            Me.TopMost = True

            Select Case ComboBox5.SelectedItem
                Case "Madrid"
                    valorCentro = "1"
                    valorEmpresa = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case "Malaga"
                    valorCentro = "2"
                    valorEmpresa = "1"
                Case "Sevilla"
                    valorCentro = "3"
                    valorEmpresa = "1"
            End Select

            Dim connection As New SqlConnection(cadenaconexionSYDANIA)

            ' Conexion BBDD
            connection.Open()
            If connection.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Try
            ' LISTADOS CLIENTES
            Dim comando As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'  and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null) 
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and CCLNOMBRE  LIKE @filtro ORDER BY CCLNOMBRE", connection)
            ' The same exclusions appear in ListBox4_Click and both ListBox3 handlers, and only
            ' this copy adds the name filter. @filtro wraps the text in %, so "gar" matches any
            ' name containing gar. A % or _ typed by the user also acts as a wildcard.
            comando.Parameters.AddWithValue("@cli", If(Cli, ""))
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            comando.Parameters.AddWithValue("@filtro", "%" & TextBox9.Text & "%")
            Dim adaptador As New SqlDataAdapter(comando)
            Dim dt1 As New DataTable
            adaptador.Fill(dt1)
            ' ValueMember cclCENTROCLIENTE is what ListBox4_Click reads back as SelectedValue into
            ' CLI2.
            With ListBox4
                .DataSource = dt1
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
            End With
            Finally
                ' Finally runs even when the query throws, so the cursor and the connection are
                ' restored either way.
                Me.Cursor = Cursors.Default
                connection.Close()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Confirms the clicked subclient. It rereads the subclient by code under the current client
    ''' and office, then copies its name and code into TextBox9, CLIE2 and CLI2, which Button1_Click
    ''' stores.
    ''' </summary>
    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4.Click
        ' CLI2 takes the SelectedValue before the query runs. If the query then finds no row, CLI2
        ' keeps this value while CLIE2 and TextBox9 keep their earlier contents.
        CLI2 = ListBox4.SelectedValue

        Dim connection As New SqlConnection(cadenaconexionSYDANIA)

        ' Conexion BBDD
        connection.Open()
        If connection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            ' This exit comes before the Try, so its Finally does not run.
            Exit Sub
        End If
        Try

        ' LISTADOS CLIENTES
        Dim comando As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'  and  (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null) 
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @cli2", connection)
        comando.Parameters.AddWithValue("@cli", If(Cli, ""))
        comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        comando.Parameters.AddWithValue("@cli2", If(CLI2, ""))
        Dim adaptador As New SqlDataAdapter(comando)
        Dim dt1 As New DataTable
        adaptador.Fill(dt1)
        ' Hidden before the read so the list closes even when no row comes back.
        ListBox4.Visible = False
        ' An empty result makes Rows(0) throw. The empty Catch absorbs it, so the click simply
        ' ends with nothing copied.
        Try
            ' Setting TextBox9.Text raises TextBox9_TextChanged. For names of three or more
            ' characters, that handler reruns the search and shows ListBox4 again, so the list is
            ' hidden a second time on the next line.
            TextBox9.Text = Convert.ToString(dt1.Rows(0).Item("cCLNOMBRE"))
            ListBox4.Visible = False
            CLIE2 = Convert.ToString(dt1.Rows(0).Item("CCLNOMBRE"))
            CLI2 = Convert.ToString(dt1.Rows(0).Item("CCLCENTROCLIENTE"))

        Catch ex As Exception
        End Try

        Finally
            Me.Cursor = Cursors.Default
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the shared office codes as soon as the selection changes. Madrid gives centro "1",
    ''' Guadalajara "19", Malaga "2" and Sevilla "3", all with empresa "1". The same mapping is
    ''' repeated in each search and in the save, so a new office has to be added to every copy.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
        End Select
    End Sub

    ''' <summary>
    ''' Picks a client from ListBox3. It rereads the client by code, fills the name and code boxes
    ''' and the shared Cli and CliE, then lists all of that client's subclients in ListBox4. It uses
    ''' the office values already set, without remapping ComboBox5.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is the clicked row's CLCODIGO, through the ValueMember set in
        ' TextBox8_TextChanged.
        Cli = ListBox3.SelectedValue
        Dim connection As New SqlConnection(cadenaconexionSYDANIA)

        ' Conexion BBDD
        connection.Open()
        If connection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Query para extraer los datos en el Listbox
        Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cli", connection)
        comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        comando.Parameters.AddWithValue("@cli", If(Cli, ""))
        Dim adaptador As New SqlDataAdapter(comando)
        Dim dt1 As New DataTable
        adaptador.Fill(dt1)

        ' A click with no client selected, or a code not found, finds no row and changes nothing.
        If dt1.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            connection.Close()
            Exit Sub
        End If
        ' Writing TextBox8.Text raises TextBox8_TextChanged, which shows ListBox3 and refills it
        ' with names containing the full client name. The hide below then closes it again.
        TextBox8.Text = Convert.ToString(dt1.Rows(0).Item("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dt1.Rows(0).Item("CLCODIGO"))
        CliE = Convert.ToString(dt1.Rows(0).Item("CLNOMBRE"))
        Cli = Convert.ToString(dt1.Rows(0).Item("CLCODIGO"))
        ListBox3.Visible = False
        ListBox4.Visible = True

        ' A second connection runs the subclient query while the first stays open. Both are closed
        ' at the end, and neither close runs if a query throws.
        Dim connection2 As New SqlConnection(cadenaconexionSYDANIA)

        connection2.Open()
        If connection2.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Same exclusions as the subclient search but with no name condition, so every unblocked
        ' subclient of this client that passes them is listed.
        Dim comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'  and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null) 
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", connection2)
        comando2.Parameters.AddWithValue("@cli", If(Cli, ""))
        comando2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim adaptador2 As New SqlDataAdapter(comando2)
        Dim dt2 As New DataTable
        adaptador2.Fill(dt2)
        With ListBox4
            .DataSource = dt2
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = "Selecciona Subcliente"
        End With
        Me.Cursor = Cursors.Default

        connection2.Close()
        connection.Close()
        ' Focus moves to ListBox4 so the subclient can be chosen next with the keyboard.
        Me.ActiveControl = Me.ListBox4

    End Sub

    ''' <summary>
    ''' Enter in the code box. An empty code sends focus to the name search in TextBox8. Otherwise
    ''' the code is matched exactly among unblocked clients of the chosen office.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            If TextBox11.Text = "" Then
                e.Handled = True
                Me.ActiveControl = Me.TextBox8
                Exit Sub
            End If
            Select Case ComboBox5.SelectedItem
                Case "Madrid"
                    valorCentro = "1"
                    valorEmpresa = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case "Malaga"
                    valorCentro = "2"
                    valorEmpresa = "1"
                Case "Sevilla"
                    valorCentro = "3"
                    valorEmpresa = "1"
            End Select
            Dim connection As New SqlConnection(cadenaconexionSYDANIA)

            ' Conexion BBDD
            connection.Open()
            If connection.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' Query para extraer los datos en el Listbox
            Try

                Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", connection)
                comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                comando.Parameters.AddWithValue("@codigo", TextBox11.Text)
                Dim dt1 As New DataTable
                Dim adaptador As New SqlDataAdapter(comando)
                adaptador.Fill(dt1)

                ' With no match, dt1 is empty, Rows(0) throws, and the Catch reports the client as
                ' blocked or missing; any other failure in the Try shows the same message. Writing
                ' TextBox8.Text also raises TextBox8_TextChanged, so ListBox3 is shown and filled
                ' with names containing this one before focus moves to it below.
                TextBox8.Text = Convert.ToString(dt1.Rows(0).Item("CLNOMBRE"))
                CliE = Convert.ToString(dt1.Rows(0).Item("CLNOMBRE"))
                ' Unlike the ListBox3 handlers, this path does not load subclients into ListBox4
                ' and does not touch CLI2 or CLIE2. Those keep any earlier subclient pick.
                Cli = Convert.ToString(dt1.Rows(0).Item("CLCODIGO"))
            Catch ex As Exception

                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                connection.Close()
                Exit Sub

            End Try

            Me.Cursor = Cursors.Default
            connection.Close()
            e.Handled = True
            Me.ActiveControl = Me.ListBox3
        End If
    End Sub

    ''' <summary>
    ''' Client search. From the third character, it lists unblocked clients of the chosen office
    ''' whose name contains the text, sorted by name, into ListBox3. Each entry shows CLNOMBRE and
    ''' carries CLCODIGO as its value.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If Len(TextBox8.Text) > 2 Then

            ListBox3.Visible = True
            Me.TopMost = True

            Select Case ComboBox5.SelectedItem
                Case "Madrid"
                    valorCentro = "1"
                    valorEmpresa = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case "Malaga"
                    valorCentro = "2"
                    valorEmpresa = "1"
                Case "Sevilla"
                    valorCentro = "3"
                    valorEmpresa = "1"
            End Select
            Dim connection As New SqlConnection(cadenaconexionSYDANIA)

            ' Conexion BBDD
            connection.Open()
            If connection.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Query para extraer los datos en el Listbox
            Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE @filtro ORDER BY CLNOMBRE", connection)
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            comando.Parameters.AddWithValue("@filtro", "%" & TextBox8.Text & "%")
            Dim dt1 As New DataTable
            Dim adaptador As New SqlDataAdapter(comando)
            adaptador.Fill(dt1)
            With ListBox3
                .DataSource = dt1
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Me.Cursor = Cursors.Default
            connection.Close()

        End If
    End Sub

    ''' <summary>
    ''' Deletes the grid's current row after a Yes/No prompt showing its ID, then reloads the full
    ''' table. Answering No does nothing.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The current row's IDLABOR is read into a local variable, so the shared client and
        ' office values are left as they are. With an empty grid, CurrentRow is Nothing and this
        ' line throws.
        Dim idLabor As String = Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value)

        Dim msg1 = MsgBox("VA A ELIMINAR EL REGISTRO: " & idLabor & "", MsgBoxStyle.YesNo, "¿ESTA SEGURO ?")
        Select Case msg1
            Case MsgBoxResult.Yes

                Dim Con As New SqlConnection(CadenaConexionPrivavia)
                Con.Open()
                ' Fill only executes the DELETE, with no transaction. If the ID is already gone,
                ' no row matches and the grid is simply reloaded.
                Dim comando As New SqlCommand("delete from LABORES  where IDLABOR = @idlabor", Con)
                comando.Parameters.AddWithValue("@idlabor", If(idLabor, ""))
                Dim adaptador As New SqlDataAdapter(comando)
                Dim dt As New DataTable
                adaptador.Fill(dt)

                ' Same clear-and-rebind refresh as after a save.
                dtLimpia3 = DataGridView1.DataSource
                If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

                Dim consulta As String = "SELECT IDLABOR,IDCLIENTE, CLIENTE, IDSUBCLIENTE,SUBCLIENTE, LABOR,HORASRATIO,
                                    RATIO,VALOR FROM LABORES  ORDER BY LABOR"
                Dim command As New SqlCommand(consulta, Con)
                Dim dataTable As New DataTable
                Dim adaptador2 As New SqlDataAdapter(command)
                adaptador2.Fill(dataTable)
                DataGridView1.DataSource = dataTable

                Con.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Closes the form without saving anything pending in the input boxes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter on ListBox3 repeats ListBox3_Click step for step, so a change made in one of the two
    ''' handlers does not reach the other. e.Handled is set first so the list does not process the
    ''' key further.
    ''' </summary>
    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Cli = ListBox3.SelectedValue
            Dim connection As New SqlConnection(cadenaconexionSYDANIA)

            ' Conexion BBDD
            connection.Open()
            If connection.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Query para extraer los datos en el Listbox
            Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cli", connection)
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            comando.Parameters.AddWithValue("@cli", If(Cli, ""))
            Dim adaptador As New SqlDataAdapter(comando)
            Dim dt1 As New DataTable
            adaptador.Fill(dt1)
            If dt1.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                connection.Close()
                Exit Sub
            End If

            ' As in the click handler, writing TextBox8.Text reruns the client search and reshows
            ' ListBox3 until the hide below.
            TextBox8.Text = Convert.ToString(dt1.Rows(0).Item("CLNOMBRE"))
            TextBox11.Text = Convert.ToString(dt1.Rows(0).Item("CLCODIGO"))
            CliE = Convert.ToString(dt1.Rows(0).Item("CLNOMBRE"))
            Cli = Convert.ToString(dt1.Rows(0).Item("CLCODIGO"))
            ListBox3.Visible = False
            ListBox4.Visible = True

            Dim connection2 As New SqlConnection(cadenaconexionSYDANIA)

            connection2.Open()
            If connection2.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Dim comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", connection2)
            comando2.Parameters.AddWithValue("@cli", If(Cli, ""))
            comando2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim adaptador2 As New SqlDataAdapter(comando2)
            Dim dt2 As New DataTable
            adaptador2.Fill(dt2)
            With ListBox4
                .DataSource = dt2
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Text = "Selecciona Subcliente"
            End With
            connection2.Close()
            connection.Close()
            Me.ActiveControl = Me.ListBox4
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Enter in the office box sends focus straight to Button1, so a save can follow without the
    ''' mouse. The key is marked handled so the combo box does not act on it.
    ''' </summary>
    Private Sub ComboBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox5.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = Me.Button1
        End If
    End Sub
End Class
