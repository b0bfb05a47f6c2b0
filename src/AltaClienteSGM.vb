' Registers clients in SGMCLIENTES and lists the registered ones with their responsible contacts.
' The city chosen in ComboBox5 sets the shared valorEmpresa and valorCentro codes, and every
' client query filters on them; each handler works these codes out again before it queries, so
' none of them depends on another having run first. A client is picked either by typing part of
' its name into TextBox8, which fills the ListBox3 suggestions, or by typing its code into
' TextBox11. Either way the name and code boxes are filled and the client's centres are bound to
' ComboBox3VPETTAC. PictureBox3 writes the SGMCLIENTES row plus up to four responsible contacts
' per client centre, and clicking the first grid column deletes an SGMCLIENTES row and records the
' deletion in MODIFPETICIONES.
Imports System.Data.SqlClient
Public Class AltaClienteSGM

    Dim dt6X As New DataTable
    ''' <summary>
    ''' Backing table of DataGridGUCSGM. The load handler fills it and the registration handler
    ''' refills it. Because the same instance is reused, clearing its rows empties the grid while
    ''' the grid keeps its column layout and the inserted button column.
    ''' </summary>
    Dim dt4b2q2 As New DataTable

    ''' <summary>
    ''' Gets the grid's DataSource just before a refresh. DataTable is a reference type, so this
    ''' points at dt4b2q2 itself, and clearing its rows clears the grid's table.
    ''' </summary>
    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' Untyped (Object) counters. Each is set from a Convert.ToString result and then has 1 added
    ''' through late binding, so a stored maximum of "57" becomes the number 58.
    ''' </summary>
    Dim nuevaID, nuevaID2

    ''' <summary>
    ''' Image column placed at index 0 of the grid on load. CellClick treats a click in column 0 as
    ''' a delete request, and inserting it moves every query column one position to the right.
    ''' </summary>
    Dim BotELIMINAR As New DataGridViewImageColumn()
    ''' <summary>
    ''' Holds the trimmed text of grid column 1, the ID of the clicked row. It is shown in the
    ''' delete confirmation and written into the audit text.
    ''' </summary>
    Dim VARUSUARIO
    ''' <summary>
    ''' Same role as dtLimpia2, but for the load handler: it points at whatever table the grid was
    ''' already bound to.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    Dim ListadoCK, CostesCK, ProyectoCK

    ''' <summary>
    ''' Converts any value to a String before it is passed to AddWithValue, so every such parameter
    ''' is sent as text. Convert.ToString returns an empty string for Nothing and DBNull, so the
    ''' parameter value is never null.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        Return Convert.ToString(valor)
    End Function

    ''' <summary>
    ''' Enter in the suggestion list confirms the highlighted client. The client is read again by
    ''' code to check that it is still unblocked in the current empresa and centro, then its name
    ''' and code are copied into the text boxes and focus moves on to the email box.
    ''' </summary>
    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress


        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ' SelectedValue is CLCODIGO because that is the list's ValueMember. Cli is set before
            ' the check below, so it keeps this value even when the lookup finds nothing.
            Cli = ListBox3.SelectedValue

            Dim conexion As New SqlConnection(CadenaConexionSYDANIA)
            conexion.Open()
            If conexion.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If
            Dim consultaCLIENTESm As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cliente", conexion)
            consultaCLIENTESm.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
            consultaCLIENTESm.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
            consultaCLIENTESm.Parameters.AddWithValue("@cliente", TextoSql(Cli))
            Dim adaptadorCLIENTESm As New SqlDataAdapter(consultaCLIENTESm)
            Dim dtCLIENTESm As New DataTable
            adaptadorCLIENTESm.Fill(dtCLIENTESm)
            ' If no unblocked client has this code, the handler leaves quietly: the text boxes
            ' stay as they were and the list stays visible.
            If dtCLIENTESm.Rows.Count = 0 Then
                conexion.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Assigning TextBox8.Text raises TextBox8_TextChanged. For names of three or more
            ' characters, that handler searches again, shows ListBox3 and rebinds the centres to
            ' the first match.
            TextBox8.Text = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLNOMBRE"))
            TextBox11.Text = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLCODIGO"))
            ' Hiding the list has to come after the TextBox8 assignment; otherwise the TextChanged
            ' handler it triggers would make the list visible again.
            ListBox3.Visible = False
            Me.Cursor = Cursors.Default
            conexion.Close()

            ' TextBox1 holds the first responsible's email, the field PictureBox3_Click requires
            ' before it registers anything.
            Me.ActiveControl = TextBox1

        End If




    End Sub
    ''' <summary>
    ''' Enter in the code box looks up the typed code as an unblocked client, fills in its name and
    ''' loads its centres. An empty box instead sends the user to the name search.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress


        If e.KeyChar = ChrW(Keys.Return) Then
            If TextBox11.Text = "" Then
                e.Handled = True

                Me.ActiveControl = TextBox8
                Return
            End If

            ' Same city mapping as the other handlers. For example, "Sevilla" gives centro "3";
            ' empresa is "1" in every case. Any other text leaves valorCentro and valorEmpresa as
            ' they were last set, so the query uses those earlier codes.
            Select Case ComboBox5.Text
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
                Case "Barcelona"
                    valorCentro = "8"
                    valorEmpresa = "1"
                Case "Bilbao"
                    valorCentro = "48"
                    valorEmpresa = "1"
                Case "Valencia"
                    valorCentro = "46"
                    valorEmpresa = "1"

            End Select

            Dim conexion As New SqlConnection(CadenaConexionSYDANIA)
            conexion.Open()
            If conexion.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)

            End If
            ' Exact match on the typed code, limited to unblocked clients in the selected empresa
            ' and centro.
            Dim consultaCLIENTESm As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    And CLCODIGO = @cliente", conexion)
            consultaCLIENTESm.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
            consultaCLIENTESm.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
            consultaCLIENTESm.Parameters.AddWithValue("@cliente", TextBox11.Text)
            Dim dtCLIENTESm As New DataTable
            Dim adaptadorCLIENTESm As New SqlDataAdapter(consultaCLIENTESm)
            Try
                ' Rows(0) on an empty result throws, so this catch handles both a failed query and
                ' a code with no unblocked client, and shows the same message for both.
                adaptadorCLIENTESm.Fill(dtCLIENTESm)

                ' This assignment also raises TextBox8_TextChanged, which searches by name and
                ' shows ListBox3. That is why focus moves to ListBox3 at the end of this handler.
                TextBox8.Text = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLNOMBRE"))
                Cli = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLCODIGO"))
            Catch ex As Exception
                MsgBox("Cliente bloqueado o no existe", vbInformation)
                Me.Cursor = Cursors.Default
                conexion.Close()
                Exit Sub
            End Try
            ' The code is taken from the database row rather than from the typed text, so the
            ' centre query below uses the stored value.
            Dim clicod = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLCODIGO"))

            ' Joins the client to its cencli centres on empresa, centro and code. It keeps centres
            ' whose blocked flag is 'N' or null, and drops a fixed list of placeholder names,
            ' either exact values or NOT LIKE patterns. The same filter text appears in two other
            ' handlers, so the copies must be changed together.
            Dim consultaCENTROS As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro )  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", conexion)
            consultaCENTROS.Parameters.AddWithValue("@cliente", TextoSql(clicod))
            consultaCENTROS.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
            consultaCENTROS.Parameters.AddWithValue("@centro", TextoSql(valorCentro))

            Dim adaptadorCENTROS = New SqlDataAdapter(consultaCENTROS)


            Dim dtCENTROSvpettac As New DataTable
            Try
                adaptadorCENTROS.Fill(dtCENTROSvpettac)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' The binding is cleared first because a ComboBox does not allow Items to be modified
            ' while a DataSource is set.
            ComboBox3VPETTAC.DataSource = Nothing
            ComboBox3VPETTAC.Items.Clear()
            With Me.ComboBox3VPETTAC
                .DataSource = dtCENTROSvpettac
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                ' Clears the displayed text after binding, so no centre looks chosen until the
                ' user picks one.
                .Text = ""
            End With
            Me.Cursor = Cursors.Default
            conexion.Close()
            e.Handled = True
            ' ListBox3 was made visible by the TextBox8 assignment above, so the user can confirm
            ' a suggestion with Enter through ListBox3_KeyPress.
            Me.ActiveControl = ListBox3

        End If
    End Sub
    ''' <summary>
    ''' Live name search. It runs on every change once the text is longer than two characters: "GA"
    ''' does nothing, while "GAR" queries and lists every unblocked client of the selected empresa
    ''' and centro whose name contains it.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        ' Stays Nothing when no client matches, and TextoSql then passes it to the centre query as
        ' an empty string.
        Dim clicod
        If Len(Me.TextBox8.Text) > 2 Then

            ListBox3.Visible = True
            ' Keeps the form above other windows from the first search onward; nothing in this
            ' form sets it back.
            TopMost = True

            Select Case ComboBox5.Text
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
                Case "Barcelona"
                    valorCentro = "8"
                    valorEmpresa = "1"
                Case "Bilbao"
                    valorCentro = "48"
                    valorEmpresa = "1"
                Case "Valencia"
                    valorCentro = "46"
                    valorEmpresa = "1"

            End Select

            Dim conexions As New SqlConnection(CadenaConexionSYDANIA)
            conexions.Open()
            If conexions.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
            End If

            ' The typed text is put between '%' signs inside the SQL, so it matches anywhere in
            ' CLNOMBRE. Any % or _ the user types also acts as a LIKE wildcard. Results are sorted
            ' by name.
            Dim consultaclientes As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", conexions)
            consultaclientes.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
            consultaclientes.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
            consultaclientes.Parameters.AddWithValue("@nombre", TextBox8.Text)
            Dim dtclientelistbox3 As New DataTable
            Dim adaptadorclientes As New SqlDataAdapter(consultaclientes)
            adaptadorclientes.Fill(dtclientelistbox3)

            ' Rebinding replaces the whole list on each change; the SelectedValue read by the
            ' ListBox3 handlers is CLCODIGO.
            With Me.ListBox3
                .DataSource = dtclientelistbox3
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            ' Uses the first row in name order, so the combo shows the top suggestion's centres
            ' until the user confirms another client.
            If dtclientelistbox3.Rows.Count > 0 Then
                clicod = Convert.ToString(dtclientelistbox3.Rows(0).Item("CLCODIGO"))
            End If

            Dim consultaCENTROS As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro )  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", conexions)
            consultaCENTROS.Parameters.AddWithValue("@cliente", TextoSql(clicod))
            consultaCENTROS.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
            consultaCENTROS.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
            Dim adaptadorCENTROS = New SqlDataAdapter(consultaCENTROS)


            Dim dtCENTROS As New DataTable
            Try
                adaptadorCENTROS.Fill(dtCENTROS)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ComboBox3VPETTAC.DataSource = Nothing
            ComboBox3VPETTAC.Items.Clear()
            With Me.ComboBox3VPETTAC
                .DataSource = dtCENTROS
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Text = ""
            End With
            Me.Cursor = Cursors.Default
            conexions.Close()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the shared codes in step with the city chosen. Unlisted text leaves them unchanged,
    ''' and empresa is "1" for every listed city.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.Text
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
            Case "Barcelona"
                valorCentro = "8"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"

        End Select

    End Sub
    ''' <summary>
    ''' This loads the list of registered clients and their responsables from the Privavia
    ''' connection, with joins into no3001.
    ''' </summary>
    Private Sub AltaClienteSGM_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim conexion As New SqlConnection(CadenaConexionPrivavia)
        conexion.Open()


        ' The grid has no DataSource before its first binding, so the Nothing check is needed.
        ' Clearing the old rows keeps them from piling up, because Fill appends to a table without
        ' a primary key.
        dtLimpia3 = DataGridGUCSGM.DataSource
        If Not dtLimpia3 Is Nothing Then
            dtLimpia3.Rows.Clear()
        End If
        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar
        BotELIMINAR.Width = 40

        ' The join gives one row per SGMCLIENTES entry, client centre and responsible contact,
        ' where the contact's coclnombre is one of the four RESPONSABLE SGM labels. The grid
        ' headers below are set by position, so this column order must not change.
        Dim consulta As New SqlCommand("SELECT distinct [ID],[IDCLIENTE],no3001.dbo.clientes.clnombre,coclcentrocliente,cclnombre,coclnombre,coclemail,[FECHAALTA],[USUARIO],[cocldepartamento],proyecto
        FROM [PRIVAVIA].[dbo].[SGMCLIENTES] inner join no3001.dbo.clientes on idcliente = no3001.dbo.clientes.clcodigo and empresa = no3001.dbo.clientes.clempresa and 
		centro = no3001.dbo.clientes.clcentro inner join no3001.dbo.cencli on cclempresa = clempresa and clcodigo = cclcodigo
        inner join no3001.dbo.contacencli on coclcliente=clcodigo and coclcempresa = clempresa and coclccentro = clcentro and cclcentrocliente = coclcentrocliente
        where (coclnombre = 'RESPONSABLE SGM' or coclnombre = 'RESPONSABLE SGM2' or coclnombre = 'RESPONSABLE SGM3' or coclnombre = 'RESPONSABLE SGM4')
		and (cclbloqueado = 'N' or cclbloqueado is null)

        order by clnombre,cclnombre", conexion)
        Dim adaptador As New SqlDataAdapter(consulta)
        adaptador.Fill(dt4b2q2)
        DataGridGUCSGM.DataSource = dt4b2q2
        DataGridGUCSGM.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
        ' After this insert, grid column 1 is ID, 2 is IDCLIENTE, 3 is clnombre, and so on up to
        ' 11 for proyecto. For example, cocldepartamento, the tenth query column, ends up in grid
        ' column 10 under "Ver costes".
        DataGridGUCSGM.Columns.Insert(0, BotELIMINAR)
        DataGridGUCSGM.Columns(1).HeaderText = "ID"
        DataGridGUCSGM.Columns(1).Width = 30
        DataGridGUCSGM.Columns(2).HeaderText = "Nº Cli"
        DataGridGUCSGM.Columns(2).Width = 40
        DataGridGUCSGM.Columns(3).HeaderText = "Cliente"
        DataGridGUCSGM.Columns(3).Width = 250
        DataGridGUCSGM.Columns(4).HeaderText = "Nº Sub"
        DataGridGUCSGM.Columns(4).Width = 35


        DataGridGUCSGM.Columns(5).HeaderText = "Departamento"
        DataGridGUCSGM.Columns(5).Width = 250
        DataGridGUCSGM.Columns(6).HeaderText = "Nombre"
        DataGridGUCSGM.Columns(6).Width = 130
        DataGridGUCSGM.Columns(7).HeaderText = "Email"
        DataGridGUCSGM.Columns(7).Width = 240
        DataGridGUCSGM.Columns(8).HeaderText = "Fecha Alta"
        DataGridGUCSGM.Columns(8).Width = 100
        DataGridGUCSGM.Columns(9).HeaderText = "Usuario"
        DataGridGUCSGM.Columns(9).Width = 80
        DataGridGUCSGM.Columns(10).HeaderText = "Ver costes"
        DataGridGUCSGM.Columns(10).Width = 90
        DataGridGUCSGM.Columns(11).HeaderText = "Proy"
        DataGridGUCSGM.Columns(11).Width = 35


        ' 0 to 11 covers the button column plus the eleven query columns; adding a column to the
        ' query means raising this bound.
        For NCOL = 0 To 11
            DataGridGUCSGM.Columns(NCOL).HeaderCell.Style.BackColor = Color.Orange
        Next

        conexion.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mouse version of the Enter handler. It also reloads the centres for the clicked client,
    ''' replacing the ones TextBox8_TextChanged bound for the first suggestion.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click

        Cli = ListBox3.SelectedValue
        ' Set from the list's CLCODIGO value, then replaced by the stored code once the client is
        ' confirmed below.
        Dim clicod = ListBox3.SelectedValue

        Dim conexion As New SqlConnection(CadenaConexionSYDANIA)
        conexion.Open()
        If conexion.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If
        Dim consultaCLIENTESm As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cliente", conexion)
        consultaCLIENTESm.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
        consultaCLIENTESm.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
        consultaCLIENTESm.Parameters.AddWithValue("@cliente", TextoSql(clicod))
        Dim adaptadorCLIENTESm As New SqlDataAdapter(consultaCLIENTESm)
        Dim dtCLIENTESm As New DataTable
        adaptadorCLIENTESm.Fill(dtCLIENTESm)
        ' A client that is no longer unblocked in this empresa and centro is ignored without a
        ' message.
        If dtCLIENTESm.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            conexion.Close()
            Exit Sub
        End If
        ' Raises TextBox8_TextChanged, which shows the list again and binds centres for the first
        ' name match; the two steps after it undo both.
        TextBox8.Text = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLCODIGO"))
        ' Hidden only after the text assignment, for the same reason as in the Enter handler.
        ListBox3.Visible = False

        clicod = Convert.ToString(dtCLIENTESm.Rows(0).Item("CLCODIGO"))


        Dim consultaCENTROS As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro )  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", conexion)
        consultaCENTROS.Parameters.AddWithValue("@cliente", TextoSql(clicod))
        consultaCENTROS.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
        consultaCENTROS.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
        Dim adaptadorCENTROS = New SqlDataAdapter(consultaCENTROS)

        Dim dtCENTROSvpettac As New DataTable

        Try
            adaptadorCENTROS.Fill(dtCENTROSvpettac)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Unbinding before Items.Clear is required while the combo is data-bound.
        ComboBox3VPETTAC.DataSource = Nothing
        ComboBox3VPETTAC.Items.Clear()
        With Me.ComboBox3VPETTAC
            .DataSource = dtCENTROSvpettac
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = ""
        End With

        conexion.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every click reads column 1, the ID, into VARUSUARIO and ResID. Only a click in the button
    ''' column on a data row goes on to delete.
    ''' </summary>
    Private Sub DataGridGUCSGM_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridGUCSGM.CellClick

        VARUSUARIO = Trim(Convert.ToString(DataGridGUCSGM.CurrentRow.Cells(1).Value))
        ResID = Trim(Convert.ToString(DataGridGUCSGM.CurrentRow.Cells(1).Value))


        ' RowIndex is -1 for the header row, so header clicks never delete.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then

            ' The confirmation shows the row's ID; the name columns are not read.
            Dim valor = MsgBox("SE VA A ELIMINAR AL CLIENTE " & VARUSUARIO, vbYesNo, "¿ ESTA SEGURO ?")
            If valor = vbYes Then


                Dim conexion As New SqlConnection(CadenaConexionPrivavia)
                conexion.Open()

                ' Only the SGMCLIENTES row is removed. The contacencli rows written at
                ' registration stay, which matches the screen's note that contact changes are made
                ' directly in SYDANIA.
                Dim consultaGUC As New SqlCommand("DELETE FROM SGMCLIENTES
                                             where ID = @id", conexion)
                consultaGUC.Parameters.AddWithValue("@id", TextoSql(ResID))

                Dim adaptadorGUC As New SqlDataAdapter(consultaGUC)
                Dim dtGUC As New DataTable
                ' Fill runs the DELETE command. No result set comes back, so the table stays
                ' empty; it exists only to execute the statement.
                adaptadorGUC.Fill(dtGUC)

                ' ISNULL(..., 0) makes the first audit entry 1. If the highest existing
                ' IDMODIFICACION is 41, the new entry gets 42.
                Dim consultaMaxMod As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", conexion)
                Dim adaptadorMaxMod As New SqlDataAdapter(consultaMaxMod)
                Dim dtMaxMod As New DataTable
                adaptadorMaxMod.Fill(dtMaxMod)

                Dim numRegMaxM As Integer
                ' The string result is converted to Integer implicitly when it is assigned.
                numRegMaxM = Convert.ToString(dtMaxMod.Rows(0).Item("IDMODIFICACION"))
                numRegMaxM = numRegMaxM + 1
                Dim consultaMOD As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@idmodificacion,@idpeticion,@usuario,@fechamod, @modificacion)", conexion)
                consultaMOD.Parameters.AddWithValue("@idmodificacion", CStr(numRegMaxM))
                consultaMOD.Parameters.AddWithValue("@idpeticion", TextoSql(ResID))
                consultaMOD.Parameters.AddWithValue("@usuario", TextoSql(NOMBREACCESO))
                ' The date goes in as text from CStr(Date.Now), so its format follows the current
                ' culture settings.
                consultaMOD.Parameters.AddWithValue("@fechamod", CStr(Date.Now))
                consultaMOD.Parameters.AddWithValue("@modificacion", "CLIENTE ELIMINADO DE SGM: " & Trim(VARUSUARIO))

                Dim adaptadorGUCMOD As New SqlDataAdapter(consultaMOD)
                Dim dtGUCMOD As New DataTable
                adaptadorGUCMOD.Fill(dtGUCMOD)
                conexion.Close()


            End If
        End If


    End Sub
    ''' <summary>
    ''' Registration runs in a fixed order: derive the codes, validate the input, check for an
    ''' existing entry, confirm, insert the SGMCLIENTES row, then add responsible contacts to each
    ''' client centre and reload the grid.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Select Case ComboBox5.Text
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
            Case "Barcelona"
                valorCentro = "8"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"

        End Select

        ' Only the client code and the first email are required; the name boxes are not checked.
        If TextBox11.Text = "" Then
            MsgBox("Falta poner el cliente", vbInformation)
            Exit Sub
        End If
        If TextBox1.Text = "" Then
            MsgBox("Falta poner el correo del responsable SGM", vbInformation)
            Exit Sub
        End If
        Dim conexion1 As New SqlConnection(CadenaConexionPrivavia)
        conexion1.Open()


        ' Looks for an SGMCLIENTES row with the same code, empresa and centro. Because of the
        ' inner join to contacencli, a row only counts when the client also has at least one
        ' contact row.
        Dim consultaexistente As New SqlCommand("SELECT [IDCLIENTE]
        FROM [PRIVAVIA].[dbo].[SGMCLIENTES] inner join no3001.dbo.clientes on idcliente = no3001.dbo.clientes.clcodigo and empresa = no3001.dbo.clientes.clempresa and centro = no3001.dbo.clientes.clcentro
        inner join no3001.dbo.contacencli on coclcliente=clcodigo and coclcempresa = clempresa and coclccentro = clcentro
        where idcliente = @cliente and empresa = @empresa and centro = @centro", conexion1)
        consultaexistente.Parameters.AddWithValue("@cliente", TextBox11.Text)
        consultaexistente.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
        consultaexistente.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
        Dim adaptadorexistente As New SqlDataAdapter(consultaexistente)
        Dim dtexistente As New DataTable
        adaptadorexistente.Fill(dtexistente)

        If dtexistente.Rows.Count > 0 Then
            MsgBox("EL cliente " & TextBox8.Text & " ya existe", vbInformation)
            conexion1.Close()
            Exit Sub
        Else

            Dim answer1 = MsgBox("Se va a dar de alta al cliente " & TextBox8.Text & "", vbYesNo, "¿ESTA SEGURO?")
            If answer1 = vbNo Then
                conexion1.Close()
                Exit Sub
            Else

                ' The new ID is the current maximum plus one, read on the same connection just
                ' before the insert; a maximum of 57 gives 58.
                Dim consultaMax As New SqlCommand(" SELECT MAX(id) id FROM SGMCLIENTES", conexion1)
                Dim adaptadorMax As New SqlDataAdapter(consultaMax)
                Dim dtMax As New DataTable
                adaptadorMax.Fill(dtMax)


                nuevaID = Convert.ToString(dtMax.Rows(0).Item("id"))
                nuevaID = nuevaID + 1

                ' The target centres come from the client's existing contacts, not from cencli. A
                ' client with no contact rows still gets its SGMCLIENTES row, but the loop below
                ' runs zero times and adds no contacts.
                Dim consultaCENTROSc As New SqlCommand(" SELECT distinct [coclcentrocliente] FROM no3001.dbo.contacencli where coclcliente = @cliente and coclcempresa = @empresa
            and coclccentro = @centro", conexion1)
                consultaCENTROSc.Parameters.AddWithValue("@cliente", TextBox11.Text)
                consultaCENTROSc.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                consultaCENTROSc.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                Dim adaptadorCENTROSc As New SqlDataAdapter(consultaCENTROSc)
                Dim dtCENTROSc As New DataTable
                adaptadorCENTROSc.Fill(dtCENTROSc)


                ' Only these five columns are supplied; any others take whatever the table
                ' provides.
                Dim consultainsert As New SqlCommand(" insert into SGMCLIENTES ( ID, IDCLIENTE, EMPRESA, CENTRO, USUARIO)
                                        VALUES (@id,@cliente,@empresa,@centro,@usuario)", conexion1)
                consultainsert.Parameters.AddWithValue("@id", TextoSql(nuevaID))
                consultainsert.Parameters.AddWithValue("@cliente", TextBox11.Text)
                consultainsert.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                consultainsert.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                consultainsert.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                Dim adaptadorinsert As New SqlDataAdapter(consultainsert)
                Dim dtinsert As New DataTable
                adaptadorinsert.Fill(dtinsert)


                ' x(0) is the coclcentrocliente value of each distinct centre, read as a string.
                For Each item As String In dtCENTROSc.Rows.OfType(Of DataRow)().Select(Function(x) x(0).ToString).ToArray()

                    Dim centrocliente = item

                    ' Contact numbers are counted separately for each client centre, so the
                    ' maximum is read per centre. The centre came from this client's contacencli
                    ' rows, so the query always has rows to aggregate.
                    Dim consultaCorr As New SqlCommand(" SELECT MAX(coclnumcont) coclnumcont FROM no3001.dbo.contacencli where coclcliente = @cliente and coclcempresa = @empresa
            and coclccentro = @centro and coclcentrocliente = @centrocliente", conexion1)
                    consultaCorr.Parameters.AddWithValue("@cliente", TextBox11.Text)
                    consultaCorr.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                    consultaCorr.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                    consultaCorr.Parameters.AddWithValue("@centrocliente", TextoSql(centrocliente))
                    Dim adaptadorCorr As New SqlDataAdapter(consultaCorr)
                    Dim dtCorr As New DataTable
                    adaptadorCorr.Fill(dtCorr)

                    nuevaID2 = Convert.ToString(dtCorr.Rows(0).Item("coclnumcont"))
                    nuevaID2 = nuevaID2 + 1


                    If CheckBox7.Checked = True Then
                        ListadoCK = "S"
                    Else
                        ListadoCK = "N"
                    End If

                    ' When CheckBox1 is ticked, department code "1" and "SGM VER COSTES" are
                    ' stored; the grid shows the latter under "Ver costes".
                    Dim COCLCODDEPARTAMENTOr = ""
                    Dim cocldepartamentor = ""
                    If CheckBox1.Checked = True Then
                        COCLCODDEPARTAMENTOr = "1"
                        cocldepartamentor = "SGM VER COSTES"
                    End If

                    ' The first contact is always written: its cargo is fixed as RESPONSABLE SGM,
                    ' the name comes from TextBox5 and the email from TextBox1. The remaining
                    ' flags are the fixed values 'N', 'N', 'N' and 'P'.
                    Dim consultacontacto1 As New SqlCommand(" insert into no3001.dbo.contacencli ( [coclcempresa]
        ,[coclccentro]
        ,[coclcliente]
        ,[coclcentrocliente]
        ,[coclnumcont]
        ,[coclnombre]
        ,coclcargo
        ,[coclcontratante]
        ,[coclemail]
        ,[coclrlt]
        ,[coclenviorecla]
        ,[coclestadotraspaso],[coclcoddepartamento],[cocldepartamento]) VALUES (@empresa,@centro,@cliente,@centrocliente,@numcont,
        @nombre,'RESPONSABLE SGM','N',@email,'N','N','P',@coddepartamento,@departamento)", conexion1)
                    consultacontacto1.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                    consultacontacto1.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                    consultacontacto1.Parameters.AddWithValue("@cliente", TextBox11.Text)
                    consultacontacto1.Parameters.AddWithValue("@centrocliente", TextoSql(centrocliente))
                    consultacontacto1.Parameters.AddWithValue("@numcont", TextoSql(nuevaID2))
                    consultacontacto1.Parameters.AddWithValue("@nombre", TextBox5.Text)
                    consultacontacto1.Parameters.AddWithValue("@email", TextBox1.Text)
                    consultacontacto1.Parameters.AddWithValue("@coddepartamento", COCLCODDEPARTAMENTOr)
                    consultacontacto1.Parameters.AddWithValue("@departamento", cocldepartamentor)
                    Dim adaptadorcontacto1 As New SqlDataAdapter(consultacontacto1)
                    Dim dtcontacto1 As New DataTable
                    adaptadorcontacto1.Fill(dtcontacto1)

                    ' The second contact is written only when its email, TextBox2, is filled; its
                    ' name comes from TextBox6 and its cargo is RESPONSABLE SGM2.
                    If Not TextBox2.Text = "" Then


                        Dim COCLCODDEPARTAMENTOr1 = ""
                        Dim cocldepartamentor1 = ""
                        If CheckBox1.Checked = True Then
                            COCLCODDEPARTAMENTOr1 = "1"
                            cocldepartamentor1 = "SGM VER COSTES"

                        End If

                        ' The number goes up only when a contact is actually written. With a
                        ' maximum of 4, an empty TextBox2 and a filled TextBox3, SGM gets 5 and
                        ' SGM3 gets 6.
                        nuevaID2 = nuevaID2 + 1
                        Dim consultacontacto2 As New SqlCommand(" insert into no3001.dbo.contacencli ( [coclcempresa]
        ,[coclccentro]
        ,[coclcliente]
        ,[coclcentrocliente]
        ,[coclnumcont]
        ,[coclnombre]
        ,coclcargo
        ,[coclcontratante]
        ,[coclemail]
        ,[coclrlt]
        ,[coclenviorecla]
        ,[coclestadotraspaso],[coclcoddepartamento],[cocldepartamento]) VALUES (@empresa,@centro,@cliente,@centrocliente,@numcont,
        @nombre,'RESPONSABLE SGM2','N',
        @email,'N','N','P',@coddepartamento,@departamento)", conexion1)
                        consultacontacto2.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                        consultacontacto2.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                        consultacontacto2.Parameters.AddWithValue("@cliente", TextBox11.Text)
                        consultacontacto2.Parameters.AddWithValue("@centrocliente", TextoSql(centrocliente))
                        consultacontacto2.Parameters.AddWithValue("@numcont", TextoSql(nuevaID2))
                        consultacontacto2.Parameters.AddWithValue("@nombre", TextBox6.Text)
                        consultacontacto2.Parameters.AddWithValue("@email", TextBox2.Text)
                        consultacontacto2.Parameters.AddWithValue("@coddepartamento", COCLCODDEPARTAMENTOr1)
                        consultacontacto2.Parameters.AddWithValue("@departamento", cocldepartamentor1)
                        Dim adaptadorcontacto2 As New SqlDataAdapter(consultacontacto2)
                        Dim dtcontacto2 As New DataTable
                        adaptadorcontacto2.Fill(dtcontacto2)
                    End If

                    ' Third contact, written only when TextBox3 has an email: name from TextBox7,
                    ' cargo RESPONSABLE SGM3.
                    If Not TextBox3.Text = "" Then



                        Dim COCLCODDEPARTAMENTOr2 = ""
                        Dim cocldepartamentor2 = ""
                        If CheckBox1.Checked = True Then
                            COCLCODDEPARTAMENTOr2 = "1"
                            cocldepartamentor2 = "SGM VER COSTES"

                        End If

                        nuevaID2 = nuevaID2 + 1
                        Dim consultacontacto3 As New SqlCommand(" insert into no3001.dbo.contacencli ( [coclcempresa]
        ,[coclccentro]
        ,[coclcliente]
        ,[coclcentrocliente]
        ,[coclnumcont]
        ,[coclnombre]
        ,coclcargo
        ,[coclcontratante]
        ,[coclemail]
        ,[coclrlt]
        ,[coclenviorecla]
        ,[coclestadotraspaso],[coclcoddepartamento],[cocldepartamento]) VALUES (@empresa,@centro,@cliente,@centrocliente,@numcont,
        @nombre,'RESPONSABLE SGM3','N',
        @email,'N','N','P',@coddepartamento,@departamento)", conexion1)
                        consultacontacto3.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                        consultacontacto3.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                        consultacontacto3.Parameters.AddWithValue("@cliente", TextBox11.Text)
                        consultacontacto3.Parameters.AddWithValue("@centrocliente", TextoSql(centrocliente))
                        consultacontacto3.Parameters.AddWithValue("@numcont", TextoSql(nuevaID2))
                        consultacontacto3.Parameters.AddWithValue("@nombre", TextBox7.Text)
                        consultacontacto3.Parameters.AddWithValue("@email", TextBox3.Text)
                        consultacontacto3.Parameters.AddWithValue("@coddepartamento", COCLCODDEPARTAMENTOr2)
                        consultacontacto3.Parameters.AddWithValue("@departamento", cocldepartamentor2)
                        Dim adaptadorcontacto3 As New SqlDataAdapter(consultacontacto3)
                        Dim dtcontacto3 As New DataTable
                        adaptadorcontacto3.Fill(dtcontacto3)
                    End If
                    ' Fourth contact, written only when TextBox4 has an email: name from TextBox9,
                    ' cargo RESPONSABLE SGM4.
                    If Not TextBox4.Text = "" Then
                        Dim COCLCODDEPARTAMENTOr3 = ""
                        Dim cocldepartamentor3 = ""
                        If CheckBox1.Checked = True Then
                            COCLCODDEPARTAMENTOr3 = "1"
                            cocldepartamentor3 = "SGM VER COSTES"

                        End If

                        nuevaID2 = nuevaID2 + 1
                        Dim consultacontacto4 As New SqlCommand(" insert into no3001.dbo.contacencli ( [coclcempresa]
        ,[coclccentro]
        ,[coclcliente]
        ,[coclcentrocliente]
        ,[coclnumcont]
        ,[coclnombre]
        ,coclcargo
        ,[coclcontratante]
        ,[coclemail]
        ,[coclrlt]
        ,[coclenviorecla]
        ,[coclestadotraspaso],[coclcoddepartamento],[cocldepartamento]) VALUES (@empresa,@centro,@cliente,@centrocliente,@numcont,
        @nombre,'RESPONSABLE SGM4','N',
        @email,'N','N','P',@coddepartamento,@departamento)", conexion1)
                        consultacontacto4.Parameters.AddWithValue("@empresa", TextoSql(valorEmpresa))
                        consultacontacto4.Parameters.AddWithValue("@centro", TextoSql(valorCentro))
                        consultacontacto4.Parameters.AddWithValue("@cliente", TextBox11.Text)
                        consultacontacto4.Parameters.AddWithValue("@centrocliente", TextoSql(centrocliente))
                        consultacontacto4.Parameters.AddWithValue("@numcont", TextoSql(nuevaID2))
                        consultacontacto4.Parameters.AddWithValue("@nombre", TextBox9.Text)
                        consultacontacto4.Parameters.AddWithValue("@email", TextBox4.Text)
                        consultacontacto4.Parameters.AddWithValue("@coddepartamento", COCLCODDEPARTAMENTOr3)
                        consultacontacto4.Parameters.AddWithValue("@departamento", cocldepartamentor3)
                        Dim adaptadorcontacto4 As New SqlDataAdapter(consultacontacto4)
                        Dim dtcontacto4 As New DataTable
                        adaptadorcontacto4.Fill(dtcontacto4)
                    End If


                Next


                ' The grid is refreshed only after all centres have been processed. Its rows are
                ' cleared first because Fill would otherwise append the reloaded rows to the old
                ' ones.
                dtLimpia2 = DataGridGUCSGM.DataSource
                If Not dtLimpia2 Is Nothing Then
                    dtLimpia2.Rows.Clear()
                End If
                ' Uses the same joins, responsible-label filter and ordering as the load query, so
                ' new entries appear where the load would place them.
                Dim consulta As New SqlCommand("SELECT distinct [ID],[IDCLIENTE],no3001.dbo.clientes.clnombre,coclcentrocliente,cclnombre,coclnombre,coclemail,[FECHAALTA],[USUARIO],[cocldepartamento]
        FROM [PRIVAVIA].[dbo].[SGMCLIENTES] inner join no3001.dbo.clientes on idcliente = no3001.dbo.clientes.clcodigo and empresa = no3001.dbo.clientes.clempresa and 
		centro = no3001.dbo.clientes.clcentro inner join no3001.dbo.cencli on cclempresa = clempresa and clcodigo = cclcodigo
        inner join no3001.dbo.contacencli on coclcliente=clcodigo and coclcempresa = clempresa and coclccentro = clcentro and cclcentrocliente = coclcentrocliente
        where (coclnombre = 'RESPONSABLE SGM' or coclnombre = 'RESPONSABLE SGM2' or coclnombre = 'RESPONSABLE SGM3' or coclnombre = 'RESPONSABLE SGM4')
		and (cclbloqueado = 'N' or cclbloqueado is null)

        order by clnombre,cclnombre", conexion1)
                Dim adaptador As New SqlDataAdapter(consulta)
                ' Refilling the same dt4b2q2 instance keeps the grid's header text, widths and
                ' delete column set on load.
                adaptador.Fill(dt4b2q2)
                DataGridGUCSGM.DataSource = dt4b2q2

                conexion1.Close()
                Me.Cursor = Cursors.Default

            End If

        End If
    End Sub
End Class
