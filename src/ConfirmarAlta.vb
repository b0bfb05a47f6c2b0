' Lets an operator search, edit, accept, reject and block rows of the AccesoHoteles access-request
' table, filtered by delegation, pending state, blocked state and client. A delegation chosen in
' ComboBox5 is turned into company and centre codes by the same Select, repeated in several
' handlers, and those codes scope every client query. The client is picked either by code
' (TextBox11) or by typing part of a name (TextBox8, then ListBox3), after which its sub-centres
' fill ListBox4; the picked codes are kept in the shared variables Cli, CLI2 and residsubcliente.
' Clicking a grid row copies its values into the edit controls and ResID, which PictureBox3 later
' writes back and can mail to the requester. The Enter key moves the focus through the fields in a
' fixed order ending at Button4.
Imports System.Data.SqlClient

Public Class ConfirmarAlta
    Dim dtLimpia3 As New DataTable
    Dim celda As New DataGridViewCheckBoxColumn
    Dim celda2 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Image column inserted at grid position 0 on the first search; a click in it (see
    ''' DataGridView1_CellClick) offers to block that row's user. Because it sits in front of the
    ''' bound columns, every data column's grid index is one more than its position in the SELECT
    ''' list.
    ''' </summary>
    Dim BotELIMINAR As New DataGridViewImageColumn

    Dim OBSERVAPARTE As Object = ""
    Dim HENT As Object
    Dim HSAL As Object
    Dim HORAS As Decimal
    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' Zero until the first search has inserted BotELIMINAR and set headers, widths and hidden
    ''' columns; set to 1 afterwards, so that setup, including the column insert, runs once per form
    ''' instance.
    ''' </summary>
    Dim primer As Integer = 0
    Dim posi1 As Integer = 0
    ''' <summary>
    ''' Becomes "S" or "R" once ComboBox2 has an accepted or rejected item chosen; PictureBox3_Click
    ''' writes it to ACEPTADA and uses "S" to pick the accepted mail body, any other value giving
    ''' the rejected one.
    ''' </summary>
    Dim ValorAceptada As Object = "N"
    ''' <summary>
    ''' Login of the row last clicked, shown in the block confirmation and embedded in the audit
    ''' text written when a user is blocked.
    ''' </summary>
    Dim VarUsuario As Object
    Dim VarPass As Object
    ''' <summary>
    ''' Department code "1" to "10", derived from the ComboBox1 text in PictureBox3_Click and saved
    ''' as DPTO.
    ''' </summary>
    Dim VarPoderes As Object

    ''' <summary>
    ''' Every parameter is sent as a string: Convert.ToString turns Nothing into an empty string and
    ''' numbers into their text, so AddWithValue always yields an nvarchar parameter and SQL Server
    ''' converts it when it is compared with a numeric column. An empty value therefore matches
    ''' nothing rather than acting as NULL.
    ''' </summary>
    Private Sub AgregarParametro(ByVal comando As SqlCommand, ByVal nombre As String, ByVal valor As Object)
        comando.Parameters.AddWithValue(nombre, Convert.ToString(valor))
    End Sub

    ''' <summary>
    ''' Search handler: builds the WHERE text in the shared Cadena1 from the check boxes and client
    ''' fields, runs it against AccesoHoteles and binds the result to DataGridView1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Maps the delegation to centre and company codes, e.g. "Bilbao" gives centre "48" and
        ' company "1"; with no delegation selected, or an unlisted one, the previous codes stay in
        ' place.
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Barcelona"
                valorCentro = "8"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
        End Select

        ' Cadena1 is shared, so it is emptied before building. Example: CheckBox1 checked,
        ' CheckBox2 unchecked, TextBox11 "123", TextBox9 blank gives "where ACEPTADA = 'N' and
        ' bloqueado = 'N' and IDCLIENTE = @IDCLIENTE and empresa = @EMPRESA and centro = @CENTRO".
        Cadena1 = ""
        If CheckBox1.Checked = True Then
            Cadena1 = "where ACEPTADA  = 'N'"

        End If
        ' One of the two bloqueado branches always runs, so from here on Cadena1 always starts
        ' with "where" and later filters are joined with "and". CheckBox2 decides whether blocked
        ' or unblocked rows are listed; no setting lists both.
        If CheckBox2.Checked = False Then
            If Cadena1 = "" Then
                Cadena1 = "where bloqueado  = 'N'"
            Else
                Cadena1 = Cadena1 + " and bloqueado  = 'N'"
            End If
        Else
            If Cadena1 = "" Then
                Cadena1 = "where bloqueado  = 'S'"
            Else
                Cadena1 = Cadena1 + " and bloqueado  = 'S'"
            End If
        End If


        ' Client code filter; it carries the company and centre conditions with it, and the
        ' TextBox11 = "" case below adds them otherwise, so they appear exactly once. TextBox11 is
        ' compared untrimmed, unlike TextBox9.
        If TextBox11.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = "where IDCLIENTE = @IDCLIENTE and empresa = @EMPRESA and centro = @CENTRO"
            Else
                Cadena1 = Cadena1 + " and IDCLIENTE = @IDCLIENTE and empresa = @EMPRESA and centro = @CENTRO"

            End If
        End If
        ' The sub-centre filter takes its value from residsubcliente, set when a ListBox4 entry is
        ' chosen or a grid row is clicked, not from the TextBox9 text itself.
        If Trim(TextBox9.Text) <> "" Then
            If Cadena1 = "" Then
                Cadena1 = "where IDsubCLIENTE = @IDSUBCLIENTE"
            Else
                Cadena1 = Cadena1 + " and IDsubCLIENTE = @IDSUBCLIENTE"

            End If
        End If
        ' With no client code the search is still limited to the current delegation's company and
        ' centre.
        If TextBox11.Text = "" Then
            Cadena1 = Cadena1 + " and empresa = @EMPRESA and centro = @CENTRO"

        End If
        ' DataSource is cast to a DataTable here; on the first search it is Nothing and nothing is
        ' cleared, later it is the table bound by the previous search, whose rows are emptied
        ' before the new table is bound.
        dtLimpia2 = DataGridView1.DataSource
        If dtLimpia2 IsNot Nothing Then dtLimpia2.Rows.Clear()


        ' The column object is a field, so these settings are reapplied on every search, but the
        ' column is only inserted into the grid inside the primer block.
        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar
        BotELIMINAR.Width = 40


        ' AccesoHoteles is read and written through this connection string, here and in the block
        ' and save handlers; the client and sub-centre tables use the other one.
        Dim CONSULTA As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        CONSULTA.Open()
        dtLimpia3 = DataGridView1.DataSource
        If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()


        ' The SELECT names DPTO twice; the second copy lands at grid index 18, which
        ' DataGridView1_CellClick reads for the department. Cadena1 is pasted into the text, while
        ' the values themselves go in as parameters.
        Dim COMANDO As SqlCommand = New SqlCommand("SELECT NOMBRE, APELLIDO1, APELLIDO2, USUARIO, PASS, DPTO, EMAIL, EMPRESASOLICITADA, ACEPTADA, IDCLIENTE, CLIENTE, AUTORIZADOPOR, idacceso, centro,empresa, IDSUBCLIENTE, SUBCLIENTE,DPTO
                                      FROM  AccesoHoteles
                                      " & Cadena1 & " ", CONSULTA)
        ' All four parameters are added whatever filter was built, so each placeholder Cadena1 can
        ' contain has a value.
        AgregarParametro(COMANDO, "@IDCLIENTE", TextBox11.Text)
        AgregarParametro(COMANDO, "@EMPRESA", AsignacionVariables.valorEmpresa)
        AgregarParametro(COMANDO, "@CENTRO", AsignacionVariables.valorCentro)
        AgregarParametro(COMANDO, "@IDSUBCLIENTE", residsubcliente)
        Dim TABLA As New DataTable
        Dim ADAPTADOR As New SqlDataAdapter(COMANDO)
        ADAPTADOR.Fill(TABLA)

        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        ' Binding the new table replaces the previous one; the header and width settings below
        ' assume the order of the SELECT list.
        DataGridView1.DataSource = TABLA

        ' Layout after the insert: 1 NOMBRE to 12 AUTORIZADOPOR are shown, while 13 idacceso, 14
        ' centro, 15 empresa, 16 IDSUBCLIENTE, 17 SUBCLIENTE and 18 the second DPTO are hidden but
        ' still read by DataGridView1_CellClick.
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, BotELIMINAR)

            DataGridView1.Columns(1).HeaderText = "Nombre"
            DataGridView1.Columns(1).Width = 70
            DataGridView1.Columns(2).HeaderText = "1º Apellido"
            DataGridView1.Columns(2).Width = 100
            DataGridView1.Columns(3).HeaderText = "2º Apellido"
            DataGridView1.Columns(3).Width = 100
            DataGridView1.Columns(4).HeaderText = "Unuario"
            DataGridView1.Columns(4).Width = 70
            DataGridView1.Columns(5).HeaderText = "Pass"
            DataGridView1.Columns(5).Width = 60
            DataGridView1.Columns(6).HeaderText = "Dpto"
            DataGridView1.Columns(6).Width = 40
            DataGridView1.Columns(7).HeaderText = "Email"
            DataGridView1.Columns(7).Width = 150
            DataGridView1.Columns(8).HeaderText = "Solicitado para"
            DataGridView1.Columns(8).Width = 150
            DataGridView1.Columns(9).HeaderText = "Est"
            DataGridView1.Columns(9).Width = 30
            DataGridView1.Columns(10).HeaderText = "Cli"
            DataGridView1.Columns(10).Width = 45
            DataGridView1.Columns(11).HeaderText = "Cliente"
            DataGridView1.Columns(11).Width = 180
            DataGridView1.Columns(12).HeaderText = "Autorizado por"
            DataGridView1.Columns(12).Width = 130

            DataGridView1.Columns(13).Visible = False
            DataGridView1.Columns(14).Visible = False
            DataGridView1.Columns(15).Visible = False
            DataGridView1.Columns(16).Visible = False
            DataGridView1.Columns(17).Visible = False
            DataGridView1.Columns(18).Visible = False
            ' Colours 19 headers: the button column plus the 18 bound columns.
            For lv = 0 To 18
                DataGridView1.Columns(lv).HeaderCell.Style.BackColor = Color.Orange

            Next
            primer = 1
        End If

        ' Shows the grid's row count as the result count.
        Label3.Text = DataGridView1.Rows.Count.ToString
        CONSULTA.Close()
        Button4.Select()
        ' Leaves the shared Cadena1 empty for the next builder.
        Cadena1 = ""
    End Sub

    ''' <summary>
    ''' Enter in the client-code box. An empty box hands the focus to the name box TextBox8 for a
    ''' search by name; otherwise the code is looked up among unblocked clients of the current
    ''' company and centre.
    ''' </summary>
    Private Sub TextBox11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox11.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8
                Exit Sub
            End If
            ' Codes are refreshed from ComboBox5 first, so the lookup uses the delegation
            ' currently chosen rather than codes left by a clicked grid row.
            Select Case ComboBox5.SelectedItem
                Case "Madrid"
                    valorCentro = "1"   '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case "Malaga"
                    valorCentro = "2"   '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Sevilla"
                    valorCentro = "3"    '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Barcelona"
                    valorCentro = "8"   '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Bilbao"
                    valorCentro = "48"    '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Valencia"
                    valorCentro = "46"    '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
            End Select


            Dim CONSULTA As New SqlConnection(CadenaConexionSYDANIA)
            CONSULTA.Open()
            If CONSULTA.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Try
                ' Exact match on CLCODIGO among clients whose CLBLOQUEADO is 'N'.
                Dim COMANDO99 As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLCODIGO = @CLCODIGO", CONSULTA)
                AgregarParametro(COMANDO99, "@EMPRESA", AsignacionVariables.valorEmpresa)
                AgregarParametro(COMANDO99, "@CENTRO", AsignacionVariables.valorCentro)
                AgregarParametro(COMANDO99, "@CLCODIGO", TextBox11.Text)
                Dim TABLA99 As New DataTable
                Dim ADAPTADOR99 As New SqlDataAdapter(COMANDO99)
                ADAPTADOR99.Fill(TABLA99)

                ' Rows(0) throws when no row came back, and the Catch turns that into the
                ' blocked-or-missing message. Setting TextBox8.Text fires TextBox8_TextChanged,
                ' which for names longer than two characters fills and shows ListBox3 with
                ' matching clients.
                TextBox8.Text = Convert.ToString(TABLA99.Rows(0)("CLNOMBRE"))
                ' Cli holds the chosen client code; the ListBox4 handlers pass it as @CLCODIGO.
                Cli = Convert.ToString(TABLA99.Rows(0)("CLCODIGO"))
            Catch ex As Exception
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                CONSULTA.Close()
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
            CONSULTA.Close()

            ' e.Handled stops further processing of the Enter key; the focus then moves to
            ' ListBox3, filled by the name search just triggered, where Enter or a click picks the
            ' client and loads its sub-centres.
            e.Handled = True
            Me.ActiveControl = ListBox3
        End If
    End Sub

    ''' <summary>
    ''' Runs a contains search on client names from the third character on, e.g. typing "HOT" lists
    ''' every unblocked client of the current company and centre whose name contains "HOT", ordered
    ''' by name. It also runs when code sets TextBox8.Text, which is why handlers that fill this box
    ''' hide ListBox3 afterwards.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        If Len(TextBox8.Text) > 2 Then
            ListBox3.Visible = True
            ' TopMost keeps the form above other windows once the list has been shown; it is not
            ' reset in this class.
            Me.TopMost = True
            ' Overwrites valorCentro and valorEmpresa from ComboBox5 on every qualifying change,
            ' including changes made by DataGridView1_CellClick.
            Select Case ComboBox5.SelectedItem
                Case "Madrid"
                    valorCentro = "1"   '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case "Malaga"
                    valorCentro = "2"   '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Sevilla"
                    valorCentro = "3"    '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Barcelona"
                    valorCentro = "8"   '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Bilbao"
                    valorCentro = "48"    '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
                Case "Valencia"
                    valorCentro = "46"    '******** ( en función de la delegación(madrid,malaga....)
                    valorEmpresa = "1"
            End Select

            Dim CONSULTA As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
            CONSULTA.Open()
            If CONSULTA.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' The '%' wildcards are joined around the parameter on the server, so the typed text
            ' goes in as a value; any % or _ the user types still acts as a LIKE wildcard.
            Dim COMANDO As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLNOMBRE  LIKE '%' + @NOMBRE + '%' ORDER BY CLNOMBRE", CONSULTA)
            AgregarParametro(COMANDO, "@EMPRESA", AsignacionVariables.valorEmpresa)
            AgregarParametro(COMANDO, "@CENTRO", AsignacionVariables.valorCentro)
            AgregarParametro(COMANDO, "@NOMBRE", TextBox8.Text)
            Dim TABLA As New DataTable
            Dim ADAPTADOR As New SqlDataAdapter(COMANDO)
            ADAPTADOR.Fill(TABLA)

            With ListBox3

                ' ListBox3 shows CLNOMBRE and returns CLCODIGO as SelectedValue.
                .DataSource = TABLA
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"

            End With

            Me.Cursor = Cursors.Default
            CONSULTA.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mouse pick of a client from ListBox3: confirms the code is still an unblocked client, fills
    ''' the code and name boxes, then loads that client's sub-centres into ListBox4.
    ''' </summary>
    Private Sub ListBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3.Click

        ' SelectedValue is the CLCODIGO bound by TextBox8_TextChanged; with nothing selected it
        ' becomes an empty parameter, the lookup returns no row and the handler leaves quietly.
        Cli = ListBox3.SelectedValue
        Dim CONSULTA99 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
        CONSULTA99.Open()
        If CONSULTA99.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim COMANDO99 As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLCODIGO  = @CLCODIGO", CONSULTA99)
        AgregarParametro(COMANDO99, "@EMPRESA", AsignacionVariables.valorEmpresa)
        AgregarParametro(COMANDO99, "@CENTRO", AsignacionVariables.valorCentro)
        AgregarParametro(COMANDO99, "@CLCODIGO", Cli)
        Dim ADAPTADOR99 As New SqlDataAdapter(COMANDO99)
        Dim TABLA99 As New DataTable
        ADAPTADOR99.Fill(TABLA99)
        ' No row means the client is blocked or gone; the handler stops without a message and the
        ' lists stay as they were.
        If TABLA99.Rows.Count = 0 Then
            CONSULTA99.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Setting TextBox8 re-runs the name search, which makes ListBox3 visible again, so the
        ' list is hidden only after these assignments.
        TextBox8.Text = Convert.ToString(TABLA99.Rows(0)("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(TABLA99.Rows(0)("CLCODIGO"))
        ListBox3.Visible = False
        ListBox4.Visible = True
        ' A second connection is opened while CONSULTA99 is still open; both are closed at the
        ' end.
        Dim CONSULTA994 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
        CONSULTA994.Open()
        If CONSULTA994.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Sub-centres of the client, joined on company, centre and client code, keeping those with
        ' cclbloqueado 'N' or NULL and dropping a fixed set of names such as "." or "CENTRO 1" or
        ' any containing "NO VALE". The same filter appears in the three other sub-centre queries;
        ' if one is changed alone, a listed entry may no longer be found when it is picked.
        Dim COMANDO994 As SqlCommand = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @CLCODIGO) AND (CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", CONSULTA994)
        AgregarParametro(COMANDO994, "@CLCODIGO", Cli)
        AgregarParametro(COMANDO994, "@EMPRESA", AsignacionVariables.valorEmpresa)
        AgregarParametro(COMANDO994, "@CENTRO", AsignacionVariables.valorCentro)
        Dim ADAPTADOR994 As New SqlDataAdapter(COMANDO994)
        Dim TABLA994 As New DataTable
        ADAPTADOR994.Fill(TABLA994)
        With ListBox4
            ' ListBox4 shows the sub-centre name and returns cclCENTROCLIENTE as SelectedValue.
            .DataSource = TABLA994
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = "Selecciona Subcliente"
        End With
        Me.Cursor = Cursors.Default
        CONSULTA994.Close()
        CONSULTA99.Close()
    End Sub


    ''' <summary>
    ''' Mouse pick of a sub-centre: re-reads it with the same filters plus its own code, then shows
    ''' its name in TextBox9 and keeps its code in residsubcliente for the search and the save.
    ''' </summary>
    Private Sub ListBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox4.Click

        ' CLI2 is the cclCENTROCLIENTE bound by the ListBox3 handlers; Cli must still hold the
        ' client chosen there, since both go into the query.
        CLI2 = ListBox4.SelectedValue

        Dim CONSULTA994 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
        CONSULTA994.Open()
        If CONSULTA994.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim COMANDO994 As SqlCommand = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @CLCODIGO) AND (CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @CENTROCLIENTE", CONSULTA994)
        AgregarParametro(COMANDO994, "@CLCODIGO", Cli)
        AgregarParametro(COMANDO994, "@EMPRESA", AsignacionVariables.valorEmpresa)
        AgregarParametro(COMANDO994, "@CENTRO", AsignacionVariables.valorCentro)
        AgregarParametro(COMANDO994, "@CENTROCLIENTE", CLI2)
        Dim ADAPTADOR994 As New SqlDataAdapter(COMANDO994)
        Dim TABLA994 As New DataTable
        ADAPTADOR994.Fill(TABLA994)
        Try
            ' Rows(0) throws when the sub-centre no longer passes the filters; the Catch then
            ' leaves without a message and ListBox4 stays visible.
            TextBox9.Text = Convert.ToString(TABLA994.Rows(0)("cCLNOMBRE"))
            residsubcliente = Convert.ToString(TABLA994.Rows(0)("cclCENTROCLIENTE"))
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CONSULTA994.Close()
            Exit Sub
        End Try

        ListBox4.Visible = False
        Me.Cursor = Cursors.Default

        CONSULTA994.Close()

    End Sub

    ''' <summary>
    ''' Keyboard version of ListBox3_Click: the same lookup and ListBox4 fill on Enter, then the
    ''' focus moves to ListBox4 so Enter can pick a sub-centre.
    ''' </summary>
    Private Sub ListBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBox3.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True

            Cli = ListBox3.SelectedValue
            Dim CONSULTA99 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
            CONSULTA99.Open()
            If CONSULTA99.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim COMANDO99 As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLCODIGO  = @CLCODIGO", CONSULTA99)
            AgregarParametro(COMANDO99, "@EMPRESA", AsignacionVariables.valorEmpresa)
            AgregarParametro(COMANDO99, "@CENTRO", AsignacionVariables.valorCentro)
            AgregarParametro(COMANDO99, "@CLCODIGO", Cli)
            Dim ADAPTADOR99 As New SqlDataAdapter(COMANDO99)
            Dim TABLA99 As New DataTable
            ADAPTADOR99.Fill(TABLA99)
            If TABLA99.Rows.Count = 0 Then
                CONSULTA99.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8.Text = Convert.ToString(TABLA99.Rows(0)("CLNOMBRE"))
            TextBox11.Text = Convert.ToString(TABLA99.Rows(0)("CLCODIGO"))
            ListBox3.Visible = False
            ListBox4.Visible = True
            Dim CONSULTA994 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
            CONSULTA994.Open()
            If CONSULTA994.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Dim COMANDO994 As SqlCommand = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @CLCODIGO) AND (CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", CONSULTA994)
            AgregarParametro(COMANDO994, "@CLCODIGO", Cli)
            AgregarParametro(COMANDO994, "@EMPRESA", AsignacionVariables.valorEmpresa)
            AgregarParametro(COMANDO994, "@CENTRO", AsignacionVariables.valorCentro)
            Dim ADAPTADOR994 As New SqlDataAdapter(COMANDO994)
            Dim TABLA994 As New DataTable
            ADAPTADOR994.Fill(TABLA994)

            With ListBox4

                .DataSource = TABLA994
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Text = "Selecciona Subcliente"
            End With
            Me.Cursor = Cursors.Default
            CONSULTA994.Close()
            CONSULTA99.Close()

            Me.ActiveControl = ListBox4
        End If

    End Sub

    ''' <summary>
    ''' Keyboard version of ListBox4_Click; after a successful pick the focus goes to TextBox6, the
    ''' authorizer field.
    ''' </summary>
    Private Sub ListBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBox4.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True

            CLI2 = ListBox4.SelectedValue

            Dim CONSULTA994 As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
            CONSULTA994.Open()
            If CONSULTA994.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim COMANDO994 As SqlCommand = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @CLCODIGO) AND (CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'   and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @CENTROCLIENTE", CONSULTA994)
            AgregarParametro(COMANDO994, "@CLCODIGO", Cli)
            AgregarParametro(COMANDO994, "@EMPRESA", AsignacionVariables.valorEmpresa)
            AgregarParametro(COMANDO994, "@CENTRO", AsignacionVariables.valorCentro)
            AgregarParametro(COMANDO994, "@CENTROCLIENTE", CLI2)
            Dim ADAPTADOR994 As New SqlDataAdapter(COMANDO994)
            Dim TABLA994 As New DataTable
            ADAPTADOR994.Fill(TABLA994)
            Try
                TextBox9.Text = Convert.ToString(TABLA994.Rows(0)("cCLNOMBRE"))
                residsubcliente = Convert.ToString(TABLA994.Rows(0)("cclCENTROCLIENTE"))
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                CONSULTA994.Close()
                Exit Sub
            End Try

            ListBox4.Visible = False
            Me.Cursor = Cursors.Default

            CONSULTA994.Close()
            Me.ActiveControl = TextBox6
        End If
    End Sub

    ''' <summary>
    ''' Enter in the department box moves to the authorizer box; with the next two handlers this
    ''' gives the order ComboBox1, TextBox6, ComboBox2, Button4.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = TextBox6
        End If
    End Sub

    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = ComboBox2
        End If
    End Sub

    ''' <summary>
    ''' Enter in the state box lands on Button4, so a further Enter there runs a search, not the
    ''' save.
    ''' </summary>
    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = Button4
        End If
    End Sub


    ''' <summary>
    ''' Copies the clicked row into the edit controls and into the shared values the save uses,
    ''' then, when the click was on the E column, offers to block that user.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Grid indexes follow the layout set in Button4_Click: 1 NOMBRE, 4 USUARIO, 5 PASS, 7
        ' EMAIL, 9 ACEPTADA, 10 IDCLIENTE, 11 CLIENTE, 12 AUTORIZADOPOR, 13 idacceso, 14 centro,
        ' 15 empresa, 16 IDSUBCLIENTE, 17 SUBCLIENTE, 18 DPTO. The surnames and EMPRESASOLICITADA
        ' are not copied.
        TextBox1.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(1).Value))
        TextBox2.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value))
        Dim NPASS As String = Convert.ToString(DataGridView1.CurrentRow.Cells(5).Value)
        TextBox3.Text = Trim(NPASS)
        TextBox5.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(7).Value))
        TextBox6.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(12).Value))
        ' Company and centre come from the row, so a save would write them back unchanged; but the
        ' TextBox8 assignment below runs TextBox8_TextChanged, which resets both from ComboBox5
        ' when a delegation is selected and the client name is longer than two characters.
        valorCentro = Convert.ToString(DataGridView1.CurrentRow.Cells(14).Value)
        valorEmpresa = Convert.ToString(DataGridView1.CurrentRow.Cells(15).Value)
        residsubcliente = Convert.ToString(DataGridView1.CurrentRow.Cells(16).Value)
        TextBox9.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(17).Value))
        ' ResID is the row's idacceso, the key that PictureBox3_Click updates and that the block
        ' below targets.
        ResID = Convert.ToString(DataGridView1.CurrentRow.Cells(13).Value)
        TextBox11.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(10).Value))
        TextBox8.Text = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(11).Value))
        Dim varDEPTO As String = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(18).Value))
        ' Department code to ComboBox1 text, e.g. "4" gives "Recepcion (4)"; PictureBox3_Click
        ' maps the text back to the same number. A blank or unknown code stops the handler here,
        ' before the state box is set and before the block column is checked.
        Select Case varDEPTO
            Case Is = "1"
                ComboBox1.Text = "Sala (1)"
            Case Is = "2"
                ComboBox1.Text = "Cocina (2)"
            Case Is = "3"
                ComboBox1.Text = "Pisos (3)"
            Case Is = "4"
                ComboBox1.Text = "Recepcion (4)"
            Case Is = "5"
                ComboBox1.Text = "Mantenimiento (5)"
            Case Is = "6"
                ComboBox1.Text = "Azafata (6)"
            Case Is = "7"
                ComboBox1.Text = "Reponedor (7)"

            Case Is = "8"
                ComboBox1.Text = "Gerocultor (8)"
            Case Is = "9"
                ComboBox1.Text = "Todas las categorias (9)"
            Case Is = "10"
                ComboBox1.Text = "Sala y cocina (10)"
            Case Else
                MsgBox("Falta poner el departamento", MsgBoxStyle.Critical)
                Exit Sub
        End Select

        Dim varESTADO As String = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(9).Value))
        ' ACEPTADA "S" and "R" show as accepted and rejected; "N" and anything else show the
        ' prompt text.
        Select Case varESTADO
            Case Is = "S"
                ComboBox2.Text = "ACEPTADA"
            Case Is = "R"
                ComboBox2.Text = "RECHAZADA"
            Case Else
                ComboBox2.Text = "SELECCIONA ESTADO"
        End Select
        ' Hides both lists, which the TextBox8 assignment above may have shown.
        ListBox3.Visible = False
        ListBox4.Visible = False

        VarUsuario = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value))
        ResID = Trim(Convert.ToString(DataGridView1.CurrentRow.Cells(13).Value))
        ' Only the E column of a data row offers the block; header clicks have RowIndex -1.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim varsino As MsgBoxResult
            varsino = MsgBox("SE VA A BLOQUEAR AL USUARIO " & VarUsuario, MsgBoxStyle.YesNo, "¿ ESTA SEGURO ?")
            If varsino = vbYes Then
                Dim CONSULTA As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
                CONSULTA.Open()
                ' Blocking also marks the request rejected. The statement is run through an
                ' adapter Fill, which executes it and returns no rows.
                Dim COMANDO As SqlCommand = New SqlCommand("update AccesoHoteles
                                            set BLOQUEADO = 'S', ACEPTADA = 'R'
                                            from AccesoHoteles where idacceso = @IDACCESO", CONSULTA)
                AgregarParametro(COMANDO, "@IDACCESO", ResID)
                Dim ADAPTADOR As New SqlDataAdapter(COMANDO)
                Dim TABLA As New DataTable
                ADAPTADOR.Fill(TABLA)
                ' Next audit id is the current maximum plus one, with 0 for an empty table, so the
                ' first entry gets 1 and after 41 comes 42.
                Dim COMANDO22 As SqlCommand = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", CONSULTA)
                Dim ADAPTADOR22 As New SqlDataAdapter(COMANDO22)
                Dim TABLA22 As New DataTable
                ADAPTADOR22.Fill(TABLA22)
                Dim MODIFICACION As Integer = Convert.ToString(TABLA22.Rows(0)("IDMODIFICACION"))
                MODIFICACION = MODIFICACION + 1
                ' Audit row: ResID as the request, NOMBREACCESO as the operator, the current time
                ' as text in the current culture, and a message naming the blocked login. The grid
                ' is not refreshed, so the row stays listed until the next search.
                Dim COMANDO3 As SqlCommand = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@IDMODIFICACION,@IDPETICION,@USUARIO,@FECHAMOD, 'BLOQUEADO USUARIO ' + @VARUSUARIO + ' DE SGM')", CONSULTA)
                AgregarParametro(COMANDO3, "@IDMODIFICACION", CStr(MODIFICACION))
                AgregarParametro(COMANDO3, "@IDPETICION", ResID)
                AgregarParametro(COMANDO3, "@USUARIO", NOMBREACCESO)
                AgregarParametro(COMANDO3, "@FECHAMOD", CStr(Date.Now))
                AgregarParametro(COMANDO3, "@VARUSUARIO", VarUsuario)
                Dim ADAPTADOR3 As New SqlDataAdapter(COMANDO3)
                Dim TABLA3 As New DataTable
                ADAPTADOR3.Fill(TABLA3)

                CONSULTA.Close()
            End If
            ' Any click on the E column ends here, whether or not the block was confirmed.
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Keeps the company and centre codes in step with the delegation as soon as it changes, so
    ''' lookups made before a search use it.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Barcelona"
                valorCentro = "8"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
        End Select
    End Sub

    ''' <summary>
    ''' Only the items "Aceptada" and "Rechazada" change ValorAceptada; any other selection leaves
    ''' the last value.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Select Case ComboBox2.SelectedItem
            Case "Aceptada"
                ValorAceptada = "S"
            Case "Rechazada"
                ValorAceptada = "R"
        End Select
    End Sub

    ''' <summary>
    ''' Save handler. It refreshes the delegation codes, requires a state and a department, then a
    ''' picked record, email, authorizer, client code and password, stopping at the first missing
    ''' one with a message and before any database call. It then updates the AccesoHoteles row
    ''' identified by ResID, optionally mails the requester, clears the form and reloads the grid.
    ''' </summary>
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Barcelona"
                valorCentro = "8"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
        End Select
        Select Case ComboBox2.SelectedItem
            Case "Aceptada"
                ValorAceptada = "S"
            Case "Rechazada"
                ValorAceptada = "R"
            Case Else
                MsgBox("Falta poner el estado de la petición", MsgBoxStyle.Critical)
                Exit Sub
        End Select
        ' Text back to the department code stored in DPTO, the reverse of the mapping in
        ' DataGridView1_CellClick.
        Select Case ComboBox1.SelectedItem
            Case "Sala (1)"
                VarPoderes = "1"
            Case "Cocina (2)"
                VarPoderes = "2"
            Case "Pisos (3)"
                VarPoderes = "3"
            Case "Recepcion (4)"
                VarPoderes = "4"
            Case "Mantenimiento (5)"
                VarPoderes = "5"
            Case "Azafata (6)"
                VarPoderes = "6"
            Case "Reponedor (7)"
                VarPoderes = "7"
            Case "Gerocultor (8)"
                VarPoderes = "8"
            Case "Todas las categorias (9)"
                VarPoderes = "9"
            Case "Sala y cocina (10)"
                VarPoderes = "10"
            Case Else
                MsgBox("Falta poner el departamento", MsgBoxStyle.Critical)
                Exit Sub
        End Select
        ' TextBox1 is only filled by clicking a grid row, so an empty name means no record was
        ' picked.
        If TextBox1.Text = "" Then
            MsgBox("Selecciona un registro", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If TextBox5.Text = "" Then
            MsgBox("Falta poner el correo electronico", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If TextBox6.Text = "" Then
            MsgBox("Falta poner quien ha autorizado el alta", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If TextBox11.Text = "" Then
            MsgBox("Falta poner el cliente", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If TextBox3.Text = "" Then
            MsgBox("Falta poner la contraseña", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim CONSULTA As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        CONSULTA.Open()
        ' The email is trimmed once, before both the update and the mail address use it.
        TextBox5.Text = Trim(TextBox5.Text)
        ' Every editable field is written at once, including company and centre from the current
        ' codes; the row is found by ResID, which a row click set.
        Dim COMANDO As SqlCommand = New SqlCommand("update AccesoHoteles 
                                        set IDCLIENTE = @IDCLIENTE, CLIENTE = @CLIENTE,IDSUBCLIENTE = @IDSUBCLIENTE, SUBCLIENTE = @SUBCLIENTE, PASS = @PASS
                                        , USUARIO = @USUARIO, NOMBRE = @NOMBRE, AUTORIZADOPOR = @AUTORIZADOPOR, EMAIL = @EMAIL
                                        , DPTO = @DPTO, ACEPTADA = @ACEPTADA, empresa = @EMPRESA, centro = @CENTRO from AccesoHoteles
                                        WHERE IDACCESO = @IDACCESO", CONSULTA)
        ' Client and sub-centre come from the boxes and residsubcliente, whichever of a row click
        ' or a list pick last set them.
        AgregarParametro(COMANDO, "@IDCLIENTE", TextBox11.Text)
        AgregarParametro(COMANDO, "@CLIENTE", TextBox8.Text)
        AgregarParametro(COMANDO, "@IDSUBCLIENTE", residsubcliente)
        AgregarParametro(COMANDO, "@SUBCLIENTE", TextBox9.Text)
        AgregarParametro(COMANDO, "@PASS", TextBox3.Text)
        AgregarParametro(COMANDO, "@USUARIO", TextBox2.Text)
        AgregarParametro(COMANDO, "@NOMBRE", TextBox1.Text)
        AgregarParametro(COMANDO, "@AUTORIZADOPOR", TextBox6.Text)
        AgregarParametro(COMANDO, "@EMAIL", TextBox5.Text)
        AgregarParametro(COMANDO, "@DPTO", VarPoderes)
        AgregarParametro(COMANDO, "@ACEPTADA", ValorAceptada)
        AgregarParametro(COMANDO, "@EMPRESA", AsignacionVariables.valorEmpresa)
        AgregarParametro(COMANDO, "@CENTRO", AsignacionVariables.valorCentro)
        AgregarParametro(COMANDO, "@IDACCESO", AsignacionVariables.ResID)

        Dim TABLA As New DataTable
        Dim ADAPTADOR As New SqlDataAdapter(COMANDO)
        ' Any exception from the update or from building the mail lands in the outer Catch; a
        ' failed send has its own Catch, so the update stays and the form is still cleared.
        Try
            ADAPTADOR.Fill(TABLA)

            ' CheckBox3 decides whether the requester is told by mail.
            If CheckBox3.Checked = True Then
                Dim client As New System.Net.Mail.SmtpClient
                Dim emails As New System.Net.Mail.MailMessage

                Dim img As String
                Dim imgfaldon As String
                Dim imgaceptada As String
                Dim imgrechazada As String
                Dim widthimg As String
                Dim widthimg2 As String
                Dim widthimg3 As String
                Dim widthimg4 As String
                Dim Ttarget As String
                Dim href As String
                Dim fontsize As String

                ' These image addresses and sizes are inserted into the HTML body below; widthimg2
                ' and widthimg4 are used as heights.
                img = "https://www.empresa.example/wp-content/uploads/2019/11/conreloj.png"

                imgfaldon = "http://www.empresa.example/wp-content/uploads/2020/01/Faldon-2020.jpg"
                imgaceptada = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                imgrechazada = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
                widthimg = "100"
                widthimg2 = "100"
                widthimg3 = "800"
                widthimg4 = "200"


                Ttarget = "_blank"
                href = "http://www.empresa.example/politica-de-privacidad/"
                fontsize = "1"

                ' Server, port and password come from My.Settings; SSL is on.
                With client
                    .Port = My.Settings.SmtpPort
                    .Host = My.Settings.MailEmpresa
                    .Credentials = New System.Net.NetworkCredential("peticion@empresa.example", My.Settings.ClaveCorreoPeticion)
                    .EnableSsl = True
                End With
                With emails
                    .From = New System.Net.Mail.MailAddress("peticion@empresa.example")
                    ' The address from TextBox5 is the only To recipient, with a fixed blind copy.
                    ' An address that MailAddress rejects throws here and reaches the outer Catch
                    ' after the update has already run.
                    .To.Add(Trim(TextBox5.Text))
                    .Bcc.Add("informatica@empresa.example")
                    .Subject = "Confirmación de alta de nuevo usuario"
                    ' The body is encoded as ISO-8859-1, which covers the accented Spanish
                    ' characters in the text.
                    .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
                    ' "S" selects the accepted wording; any other value, including the initial
                    ' "N", gives the rejected wording. Both carry the login and password.
                    If ValorAceptada = "S" Then
                        .Body = "<strong>" & "<img src= " & img & " height=" & widthimg2 & " width=" & widthimg & " />" & "<br/>" & "<br/>" & "Estado de la solicitud de nuevo usuario" & "<br/>Usuario: " & TextBox2.Text & "<br/>Contraseña: " & TextBox3.Text & "<br/>Estado: Petición aceptada" & "<br/>"

                        'aceptada
                    Else

                        .Body = "<strong>" & "<img src= " & img & " height=" & widthimg2 & " width=" & widthimg & " />" & "<br/>" & "<br/>" & "Estado de la solicitud de nuevo usuario" & "<br/>Usuario: " & TextBox2.Text & "<br/>Contraseña: " & TextBox3.Text & "<br/>Estado: Petición Rechazada" & "<br/>"
                        'Rechazada
                    End If
                    ' Footer appended to either body: a notice, a banner image and the
                    ' data-protection text; IsBodyHtml below makes the tags render.
                    .Body = .Body & "</TABLE>" & "<br/>" _
                    & "Gestionado automaticamente por BelteLio Movil" & "<br/>" _
                    & "Correo enviado automaticamente, no responda a este correo. Cualquier duda contacte con informatica@empresa.example" _
                    & "<br/>" & "<font size = " & fontsize & "><font face= " & """" & "Verdana, Arial, Helvetica, sans-serif" & """" & "<font color = " & """" & "Teal" & """" & "><font style = " & """" & "font-style: italic" & """" _
                    & "<br/>" & "<img src= " & imgfaldon & " height=" & widthimg4 & " width=" & widthimg3 & " />" _
                    & "<br/>" & "AVISO" & "<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, " _
                    & "siendo para el uso exclusivo del destinatario arriba mencionado. " _
                    & "Si usted lee este mensaje y no es el destinatario señalado, " _
                    & "le informamos que está totalmente prohibida cualquier divulgación, " _
                    & "distribución o reproducción de esta comunicación, y le rogamos que " _
                    & "nos lo notifique, nos devuelva el mensaje original a la dirección arriba " _
                    & "mencionada y borre el mensaje.<br/><br/>" & "PROTECCIÓN DE DATOS – " _
                    & "Responsable: PRIVAVIA " _
                    & "Finalidad. Envío de información, respuesta a consultas y contactos " _
                    & "genéricos, mientras dure nuestra relación y tengamos su consentimiento. " _
                    & "Destinatarios. No se cederán datos a terceros salvo obligación legal. " _
                    & "Derechos. Puede ejercer los derechos de acceso, rectificación, supresión " _
                    & "y oposición, limitar el tratamiento de sus datos, o directamente oponerse " _
                    & "al tratamiento, o ejercer el derecho a la portabilidad de los mismos. " _
                    & "Todo ello, mediante escrito, acompañado de copia de documento oficial que " _
                    & "le identifique, dirigido al RESPONSABLE. " _
                    & "En caso de disconformidad con el tratamiento, también tiene derecho " _
                    & "a presentar una reclamación ante la Agencia Española de Protección de " _
                    & "Datos. También podrá oponerse a nuestros envíos de comunicaciones " _
                    & "comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de " _
                    & "correo electrónico: datos@empresa.example</strong>"



                    .IsBodyHtml = True
                    .Priority = Net.Mail.MailPriority.Normal
                End With
                ' A send failure only shows a message; the database row has already been updated.
                Try
                    client.Send(emails)

                Catch ex As Exception
                    MsgBox("No se ha podido enviar el correo de confirmación", MsgBoxStyle.Critical)
                End Try
            End If
        Catch ex As Exception
            ' Shown for any failure of the update or the mail setup, whatever the cause; the
            ' connection is closed and the form keeps its values for another try.
            MsgBox("Usuario o contraseña no valido", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            CONSULTA.Close()

            Exit Sub
        End Try


        ' Clears the edit fields and the shared sub-centre code; emptying TextBox8 fires
        ' TextBox8_TextChanged, which does nothing for fewer than three characters.
        TextBox3.Text = ""

        TextBox11.Text = ""

        TextBox6.Text = ""
        Cadena1 = ""
        TextBox8.Text = ""


        TextBox9.Text = ""
        residsubcliente = ""

        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox5.Text = ""
        ' Codes reset from the delegation, replacing those a row click may have set.
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Barcelona"
                valorCentro = "8"   '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"    '******** ( en función de la delegación(madrid,malaga....)
                valorEmpresa = "1"
        End Select

        ' Reload filter built only from CheckBox1 and CheckBox2, e.g. both unchecked gives "where
        ' bloqueado = 'N'"; the client filters of Button4_Click are not applied, so no parameters
        ' are needed.
        If CheckBox1.Checked = True Then
            Cadena1 = "where ACEPTADA  = 'N'"
        End If

        If CheckBox2.Checked = False Then
            If Cadena1 = "" Then
                Cadena1 = "where bloqueado  = 'N'"
            Else
                Cadena1 = Cadena1 + " and bloqueado  = 'N'"
            End If
        Else
            If Cadena1 = "" Then
                Cadena1 = "where bloqueado  = 'S'"
            Else
                Cadena1 = Cadena1 + " and bloqueado  = 'S'"
            End If
        End If
        ' Same column list as Button4_Click, so the existing grid layout still fits; the
        ' connection opened for the update is reused and closed after binding.
        Dim COMANDO22 As SqlCommand = New SqlCommand("SELECT NOMBRE, APELLIDO1, APELLIDO2, USUARIO, PASS, DPTO, EMAIL, EMPRESASOLICITADA, ACEPTADA, IDCLIENTE, CLIENTE, AUTORIZADOPOR, idacceso, centro,empresa, IDSUBCLIENTE, SUBCLIENTE,
        DPTO FROM  AccesoHoteles 
                                      " & Cadena1 & " ", CONSULTA)

        Dim TABLA22 As New DataTable
        Dim ADAPTADOR22 As New SqlDataAdapter(COMANDO22)
        ADAPTADOR22.Fill(TABLA22)
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        DataGridView1.DataSource = TABLA22
        CONSULTA.Close()
    End Sub
End Class
