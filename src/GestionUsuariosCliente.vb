' Manages which sub-client departments each client-level user may reach, using assignment rows in
' DETALLEEMPLEADOS. Loading, and the PictureBox7 refresh, take the logged-in employee's
' assignments (IDEmpleado) to fill the client combo, list the access-level 20 users for the chosen
' client, company and centre in DataGridView3GCGSH, and list that client's departments in
' DataGridView1GCGSH. Changing the combo reloads both grids for the new client. Clicking a user
' row stores its Id in LaID and shows that user's links in DataGridView2GCGSH. The add and delete
' picture boxes then insert checked departments for LaID or remove checked links, so a user row
' must be clicked before either is used; the shared variables Cli, CliE, valorEmpresa and
' valorCentro carry the current selection between handlers.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Public Class GestionUsuariosCliente

    ''' <summary>
    ''' Used for the clientes/cencli queries. Every command here runs through SqlDataAdapter.Fill,
    ''' which opens a closed connection for the call and closes it again, so no handler opens or
    ''' closes it explicitly.
    ''' </summary>
    Private ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' Used for the EMPLEADO and DETALLEEMPLEADOS reads and for the DETALLEEMPLEADOS inserts and
    ''' deletes.
    ''' </summary>
    Private ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim cadenitaAU
    Dim cadenitaAUC
    ''' <summary>
    ''' Holds an OR chain of DETALLEEMPLEADOS.IDSUBCLIENTE equality tests built from every
    ''' assignment row; after the loop it is wrapped as " AND (...)".
    ''' </summary>
    Dim cadenacliysubu
    Dim cadenacliysub2u
    Dim cadenacliysubuSINAND
    ''' <summary>
    ''' A single checkbox column instance reused on every reload of DataGridView1GCGSH. Because a
    ''' column can belong to only one grid's collection at a time, each reload clears the columns
    ''' before inserting it again.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' The checkbox column for DataGridView2GCGSH; the delete handler finds its cells by the name
    ''' "Del".
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    Dim primerogu = 0
    ''' <summary>
    ''' A temporary reference to a grid's bound DataTable, used only to empty its rows before the
    ''' grid is rebound.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' The trimmed Id of the user last clicked in DataGridView3GCGSH. It stays empty until a row is
    ''' clicked, and the add, delete and link queries all key on it.
    ''' </summary>
    Dim LaID
    ''' <summary>
    ''' These four strings hold the company, centre, client and sub-client of the department row
    ''' currently being inserted by PictureBox4.
    ''' </summary>
    Dim idempr = ""
    Dim idcen = ""
    Dim idcli = ""
    Dim idsub = ""
    ''' <summary>
    ''' Builds the whole initial screen by running five queries in a fixed order, where each later
    ''' step relies on values set by an earlier one: combo clients, assignment rows, parameter
    ''' groups, users, then departments.
    ''' </summary>
    Private Sub GestionUsuariosCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every early exit below resets the cursor to Default before leaving.
        Me.Cursor = Cursors.WaitCursor

        ' The builders are cleared so the string concatenation starts from nothing.
        cadenitaAU = ""
        cadenacliysubu = ""
        cadenacliysub2u = ""
        cadenacliysubuSINAND = ""
        Dim parametrosAU As New List(Of KeyValuePair(Of String, String))

        ' Lists the distinct clients the logged-in employee is assigned to, for the combo.
        ' Assignments count only when company, client, centre and sub-client all match an existing
        ' cencli row in the database "no3" & ModoSG.
        Dim comando As New SqlCommand("select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado", ConexionPrivavia)
        comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da As New SqlDataAdapter(comando)
        Dim dt As New DataTable

        ' If the query fails, the user gets a message and loading stops, leaving every control
        ' unbound.
        Try
            da.Fill(dt)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
        ' Runs the same join but keeps one row per assignment (sub-client, company, centre),
        ' ordered by client name; row 0 decides the client shown first.
        Dim comando4 As New SqlCommand("select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado order by CLNOMBRE", ConexionPrivavia)
        comando4.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da3 As New SqlDataAdapter(comando4)
        Dim dt3 As New DataTable
        Try
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no assignments, nothing is bound. The check is what guarantees that dt3.Rows(0)
        ' below exists.
        If dt3.Rows.Count = 0 Then
            MsgBox("No tienes clientes asociados, habla con el servicio técnico para que los asignen", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Setting DataSource can raise SelectedIndexChanged before ValueMember is set. The handler
        ' ignores that call because SelectedValue is then a DataRowView.
        With ComboBox1GCGSH
            .DataSource = dt
            .DisplayMember = "CLNOMBRE"
            .ValueMember = "clcodigo"
            .Select()
        End With

        ' The default client is the one with the alphabetically first name among the assignments,
        ' taken from the ordered dt3 rather than from the combo.
        Cli = Convert.ToString(dt3.Rows(0).Item("clcodigo"))
        CliE = Convert.ToString(dt3.Rows(0).Item("CLNOMBRE"))

        ' Adds one parameter group for each assignment row of the default client. Row 0 always
        ' matches, because Cli was read from it, so cadenitaAU is never empty afterwards.
        For i As Integer = 0 To dt3.Rows.Count - 1

            If Cli = Convert.ToString(dt3.Rows(i).Item("clcodigo")) Then

                ' The row index is used as the suffix so parameter names stay unique. If rows 0
                ' and 2 match, the parameters are @auccs0..@aucen0 and @auccs2..@aucen2, eight in
                ' all.
                Dim sufijoAU As String = i.ToString()
                If cadenitaAU = "" Then
                    cadenitaAU = " (cclCENTROCLIENTE = @auccs" & sufijoAU & " and clientes.clcodigo = @aucli" & sufijoAU & "
                            and clempresa = @auemp" & sufijoAU & " and cclcentro = @aucen" & sufijoAU & ")"
                Else
                    cadenitaAU = cadenitaAU & " or (cclCENTROCLIENTE = @auccs" & sufijoAU & " and clientes.clcodigo = @aucli" & sufijoAU & "
                            and clempresa = @auemp" & sufijoAU & " and cclcentro = @aucen" & sufijoAU & ")"
                End If
                parametrosAU.Add(New KeyValuePair(Of String, String)("@auccs" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("cclcentrocliente"))))
                parametrosAU.Add(New KeyValuePair(Of String, String)("@aucli" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("clcodigo"))))
                parametrosAU.Add(New KeyValuePair(Of String, String)("@auemp" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("empresa"))))
                parametrosAU.Add(New KeyValuePair(Of String, String)("@aucen" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("centro"))))
                ' When several rows match, these shared values end up holding the company and
                ' centre of the last matching row.
                valorEmpresa = Convert.ToString(dt3.Rows(i).Item("empresa"))
                valorCentro = Convert.ToString(dt3.Rows(i).Item("centro"))
            End If
        Next

        ' Returns the non-blocked sub-clients of the matched groups, excluding entries whose
        ' CCLNOMBRE equals one of the listed literals or matches the NOT LIKE patterns.
        Dim comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaAU & ")  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' The keys in parametrosAU are exactly the placeholders written into cadenitaAU, so every
        ' placeholder receives a value.
        For Each parametro As KeyValuePair(Of String, String) In parametrosAU
            comando2.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        Dim da2 As New SqlDataAdapter(comando2)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try

        ' This loop walks every assignment row, not only the default client's. Only the first row
        ' feeds cadenacliysub2u.
        For i As Integer = 0 To dt3.Rows.Count - 1
            Dim subclienteFila As String = Convert.ToString(dt3.Rows(i).Item("cclcentrocliente"))
            Dim clienteFila As String = Convert.ToString(dt3.Rows(i).Item("clcodigo"))
            Dim empresaFila As String = Convert.ToString(dt3.Rows(i).Item("empresa"))
            Dim centroFila As String = Convert.ToString(dt3.Rows(i).Item("centro"))

            If cadenacliysubu = "" Then
                cadenacliysubu = " DETALLEEMPLEADOS.IDSUBCLIENTE = '" & subclienteFila & "'"
                cadenacliysub2u = " and DETALLEEMPLEADOS.IDCLIENTE = '" & clienteFila & "' and DETALLEEMPLEADOS.EMPRESA = '" & empresaFila & "' and DETALLEEMPLEADOS.CENTRO = '" & centroFila & "'"
            Else
                cadenacliysubu = cadenacliysubu & " OR DETALLEEMPLEADOS.IDSUBCLIENTE = '" & subclienteFila & "'"
            End If
        Next

        ' The chain is wrapped only when at least one row exists. Two rows with sub-clients 3 and
        ' 7 give " AND ( DETALLEEMPLEADOS.IDSUBCLIENTE = '3' OR DETALLEEMPLEADOS.IDSUBCLIENTE =
        ' '7')".
        If cadenacliysubu <> "" Then
            cadenacliysubu = " AND (" & cadenacliysubu & ")"
        End If


        ' Restricts EMPLEADO to users registered under the current client, company and centre. The
        ' query below combines it with NivelAcceso = '20'.
        Dim valor As String = " and EMPLEADO.IDCLIENTE = @cli and EMPLEADO.EMPRESA = @empresa and EMPLEADO.CENTRO = @centro"

        ' The "--" starts an SQL line comment that ends at the line break inside the string, so
        ' the WHERE clause on the next line still applies.
        Dim comando3 As New SqlCommand("SELECT distinct ID,NombreCompleto, NOMBRE, PASS, NivelAcceso,correo FROM EMPLEADO --inner join DETALLEEMPLEADOS ON DETALLEEMPLEADOS.IDEMPLEADO = EMPLEADO.Id
            where NivelAcceso = '20' " & valor & " ORDER BY NOMBRE", ConexionPrivavia)
        ' If(x, "") turns a Nothing shared value into an empty string, so each parameter is sent
        ' with a value. An empty value simply matches no users.
        comando3.Parameters.AddWithValue("@cli", If(Cli, ""))
        comando3.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando3.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dt4 As New DataTable
        Dim da4 As New SqlDataAdapter(comando3)
        da4.Fill(dt4)
        DataGridView3GCGSH.DataSource = dt4


        ' Column positions follow the SELECT list: ID 0, NombreCompleto 1, NOMBRE 2, PASS 3,
        ' NivelAcceso 4, correo 5. ID stays hidden, but the row-click handler reads it as
        ' Cells(0).
        DataGridView3GCGSH.Columns(0).Visible = False
        DataGridView3GCGSH.Columns(1).HeaderText = "Nombre completo"
        DataGridView3GCGSH.Columns(1).Width = 150
        DataGridView3GCGSH.Columns(2).HeaderText = "Usuario"
        DataGridView3GCGSH.Columns(2).Width = 100
        DataGridView3GCGSH.Columns(3).HeaderText = "Contraseña"
        DataGridView3GCGSH.Columns(3).Width = 50
        DataGridView3GCGSH.Columns(4).Visible = False
        DataGridView3GCGSH.Columns(5).HeaderText = "Email"
        DataGridView3GCGSH.Columns(5).Width = 300
        For i As Integer = 0 To 5
            DataGridView3GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' For any access level other than "10", each password is replaced by one asterisk per
        ' character, so "abc" shows as "***". Because the grid is bound, the asterisks are written
        ' into the DataTable row as well, and a null PASS becomes an empty string.
        If VarAcceso <> "10" Then
            For Each row As System.Windows.Forms.DataGridViewRow In DataGridView3GCGSH.Rows
                row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
            Next

        End If
        ' The delete and add handlers look up the cell values by the names "Sel" and "Del", so
        ' these names must stay as they are.
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30
        celda2.Name = "Del"
        celda2.HeaderText = "Eli"
        celda2.Width = 30
        ' Lists the selectable departments, meaning the cencli rows in the cadenitaAU groups with
        ' an unblocked client, a cclcentrocliente greater than '0' compared as text, and none of
        ' the excluded names. Its columns are the keys the add handler later reads by name.
        Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE  " & cadenitaAU & " and (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						 
                        order by clnombre", ConexionSYDANIA)
        For Each parametro As KeyValuePair(Of String, String) In parametrosAU
            comando1.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        Dim dt1 As New DataTable
        Dim da1 As New SqlDataAdapter(comando1)
        Try
            da1.Fill(dt1)


            ' Clearing first detaches celda from its previous insertion. Setting DataSource then
            ' regenerates the six data columns.
            DataGridView1GCGSH.Columns.Clear()

            DataGridView1GCGSH.DataSource = dt1
            ' Inserting at index 0 shifts the data columns one place right: 1 clempresa, 2
            ' clcentro, 3 clcodigo, 4 clnombre, 5 cclcentrocliente, 6 cclnombre, and only 6 stays
            ' visible.
            DataGridView1GCGSH.Columns.Insert(0, celda)


            DataGridView1GCGSH.Columns(1).Visible = False
            DataGridView1GCGSH.Columns(2).Visible = False
            DataGridView1GCGSH.Columns(3).Visible = False
            DataGridView1GCGSH.Columns(4).Visible = False
            DataGridView1GCGSH.Columns(5).Visible = False
            DataGridView1GCGSH.Columns(6).HeaderText = "Departamento"
            DataGridView1GCGSH.Columns(6).Width = 200
            For i As Integer = 0 To 6
                DataGridView1GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            ' A failure while filling or laying out the department grid ends the load here, after
            ' the users have already been shown.
            MsgBox("No se ha podido obtener los centros disponibles", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads departments and users for the client picked in the combo, taking company and centre
    ''' from the employee's own assignment to that client.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1GCGSH.SelectedIndexChanged
        Try
            ' Exit Try skips the rest of the handler during binding but still reaches the cursor
            ' reset after End Try.
            If TypeOf ComboBox1GCGSH.SelectedValue Is DataRowView Then Exit Try
            ' Cli and CliE are updated first, so the queries below and any later handler see the
            ' new client.
            Cli = ComboBox1GCGSH.SelectedValue
            CliE = ComboBox1GCGSH.Text

            ' Finds the company/centre pairs through which the logged-in employee is assigned to
            ' this client. With several pairs only the first returned row is used; with none,
            ' valorEmpresa and valorCentro keep their previous values.
            Dim comandoEC As New SqlCommand("select distinct EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado and clcodigo = @cli", ConexionPrivavia)
            comandoEC.Parameters.AddWithValue("@idempleado", IDEmpleado)
            comandoEC.Parameters.AddWithValue("@cli", If(Cli, ""))
            Dim dtEC As New DataTable
            Dim daEC As New SqlDataAdapter(comandoEC)
            daEC.Fill(dtEC)
            If dtEC.Rows.Count > 0 Then
                valorEmpresa = Convert.ToString(dtEC.Rows(0).Item("EMPRESA"))
                valorCentro = Convert.ToString(dtEC.Rows(0).Item("centro"))
            End If

            ' The cast yields Nothing before the first binding, and in that case the clear is
            ' skipped.
            dtLimpia3 = CType(DataGridView1GCGSH.DataSource, DataTable)
            If dtLimpia3 Is Nothing Then
            Else
                dtLimpia3.Rows.Clear()
            End If

            ' Filters by a single company/centre pair instead of the per-row groups used at load
            ' time.
            cadenitaAUC = " and ( clientes.clcodigo = @cli
                            and clempresa = @empresa and cclcentro = @centro)"

            ' Runs the same department query as at load time, but filtered by cadenitaAUC instead
            ' of cadenitaAU.
            Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						" & cadenitaAUC & "
                        order by clnombre", ConexionSYDANIA)
            comando1.Parameters.AddWithValue("@cli", If(Cli, ""))
            comando1.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando1.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt1 As New DataTable
            Dim da1 As New SqlDataAdapter(comando1)
            ' A failure in this inner block shows its own message and leaves the handler before
            ' the user list is reloaded.
            Try
                da1.Fill(dt1)


                DataGridView1GCGSH.Columns.Clear()

                DataGridView1GCGSH.DataSource = dt1
                DataGridView1GCGSH.Columns.Insert(0, celda)


                DataGridView1GCGSH.Columns(1).Visible = False
                DataGridView1GCGSH.Columns(2).Visible = False
                DataGridView1GCGSH.Columns(3).Visible = False
                DataGridView1GCGSH.Columns(4).Visible = False
                DataGridView1GCGSH.Columns(5).Visible = False
                DataGridView1GCGSH.Columns(6).HeaderText = "Departamento"
                DataGridView1GCGSH.Columns(6).Width = 200
                For i As Integer = 0 To 6
                    DataGridView1GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                Next
            Catch ex As Exception
                MsgBox("No se ha podido obtener los centros disponibles", vbCritical)
                Me.Cursor = Cursors.Default

                Exit Sub
            End Try

            ' Reloads the user list exactly as at load time, now using the newly selected client,
            ' company and centre.
            Dim valor As String = " and EMPLEADO.IDCLIENTE = @cli and EMPLEADO.EMPRESA = @empresa and EMPLEADO.CENTRO = @centro"

            Dim comando3 As New SqlCommand("SELECT distinct ID,NombreCompleto, NOMBRE, PASS, NivelAcceso,correo FROM EMPLEADO --inner join DETALLEEMPLEADOS ON DETALLEEMPLEADOS.IDEMPLEADO = EMPLEADO.Id
            where NivelAcceso = '20' " & valor & " ORDER BY NOMBRE", ConexionPrivavia)
            comando3.Parameters.AddWithValue("@cli", If(Cli, ""))
            comando3.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando3.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dt4 As New DataTable
            Dim da4 As New SqlDataAdapter(comando3)
            da4.Fill(dt4)
            DataGridView3GCGSH.DataSource = dt4


            DataGridView3GCGSH.Columns(0).Visible = False
            DataGridView3GCGSH.Columns(1).HeaderText = "Nombre completo"
            DataGridView3GCGSH.Columns(1).Width = 150
            DataGridView3GCGSH.Columns(2).HeaderText = "Usuario"
            DataGridView3GCGSH.Columns(2).Width = 100
            DataGridView3GCGSH.Columns(3).HeaderText = "Contraseña"
            DataGridView3GCGSH.Columns(3).Width = 50
            DataGridView3GCGSH.Columns(4).Visible = False
            DataGridView3GCGSH.Columns(5).HeaderText = "Email"
            DataGridView3GCGSH.Columns(5).Width = 300
            For i As Integer = 0 To 5
                DataGridView3GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
            If VarAcceso <> "10" Then
                For Each row As System.Windows.Forms.DataGridViewRow In DataGridView3GCGSH.Rows
                    row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
                Next

            End If
        Catch ex As Exception
            ' Any other failure in the handler, including the user query, ends up here with the
            ' exception text appended.
            MsgBox("No se han podido cargar los datos del cliente seleccionado" & vbCrLf & ex.Message, vbCritical)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the new-user form without waiting for it. Nothing here reloads the user grid when it
    ''' closes; the PictureBox7 refresh does that.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1GCGSH.Click
        NuevoUsuario.Show()
    End Sub

    ''' <summary>
    ''' Selects a user, reloads the department list, and shows the departments already linked to
    ''' that user. It uses CurrentRow, so the row that counts is whichever row holds the current
    ''' cell when content is clicked.
    ''' </summary>
    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3GCGSH.CellContentClick
        Me.Cursor = Cursors.WaitCursor

        ' Cell positions match the user query: 0 ID, 1 NombreCompleto, 5 correo.
        LaID = Trim(Convert.ToString(DataGridView3GCGSH.CurrentRow.Cells(0).Value))
        Label12.Text = Trim(Convert.ToString(DataGridView3GCGSH.CurrentRow.Cells(1).Value))
        Dim correo As String = Trim(Convert.ToString(DataGridView3GCGSH.CurrentRow.Cells(5).Value))
        ' valorEmpresa is forced to "1" for the department query below, overriding the value set
        ' at load time or by the combo, while valorCentro is kept.
        valorEmpresa = "1"

        ' The department rows and the user's previous link rows are emptied before the new queries
        ' run.
        dtLimpia3 = CType(DataGridView1GCGSH.DataSource, DataTable)
        If dtLimpia3 Is Nothing Then
        Else
            dtLimpia3.Rows.Clear()
        End If
        dtLimpia3 = CType(DataGridView2GCGSH.DataSource, DataTable)
        If dtLimpia3 Is Nothing Then
        Else
            dtLimpia3.Rows.Clear()
        End If
        ' Cli and CliE are read again from the combo, so the department filter uses the currently
        ' selected client.
        Cli = ComboBox1GCGSH.SelectedValue
        CliE = ComboBox1GCGSH.Text

        dtLimpia3 = CType(DataGridView1GCGSH.DataSource, DataTable)
        If dtLimpia3 Is Nothing Then
        Else
            dtLimpia3.Rows.Clear()
        End If

        ' This is the same single-pair filter used by the combo handler.
        cadenitaAUC = " and ( clientes.clcodigo = @cli
                            and clempresa = @empresa and cclcentro = @centro)"

        ' Runs the same department query as the combo handler, with the company forced to "1".
        Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						" & cadenitaAUC & "
                        order by clnombre", ConexionSYDANIA)
        comando1.Parameters.AddWithValue("@cli", If(Cli, ""))
        comando1.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando1.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dt1 As New DataTable
        Dim da1 As New SqlDataAdapter(comando1)
        Try
            da1.Fill(dt1)


            DataGridView1GCGSH.Columns.Clear()

            DataGridView1GCGSH.DataSource = dt1
            DataGridView1GCGSH.Columns.Insert(0, celda)


            DataGridView1GCGSH.Columns(1).Visible = False
            DataGridView1GCGSH.Columns(2).Visible = False
            DataGridView1GCGSH.Columns(3).Visible = False
            DataGridView1GCGSH.Columns(4).Visible = False
            DataGridView1GCGSH.Columns(5).Visible = False
            DataGridView1GCGSH.Columns(6).HeaderText = "Departamento"
            DataGridView1GCGSH.Columns(6).Width = 200
            For i As Integer = 0 To 6
                DataGridView1GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los centros disponibles", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try


        ' Lists the clicked user's current links. DETALLEEMPLEADOS is reached in the database
        ' "PRIVAVIA" & ModoSG2 through a three-part name on this connection. A link appears only
        ' if its four keys match a clientes/cencli row, and IDTETALLEEMPEADO is kept for deletion.
        Dim comando2 As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre ,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
        ' LaID is sent as a string, so an empty LaID returns no rows.
        comando2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))

        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(comando2)
        Try
            da.Fill(dt)


            ' Clearing first removes celda2 so it can be inserted again. After the insert, the
            ' columns are 1 clempresa, 2 clcentro, 3 clcodigo, 4 clnombre, 5 cclcentrocliente, 6
            ' cclnombre and 7 IDTETALLEEMPEADO.
            DataGridView2GCGSH.Columns.Clear()

            DataGridView2GCGSH.DataSource = dt
            DataGridView2GCGSH.Columns.Insert(0, celda2)


            ' Hidden columns keep their values, and the delete handler reads IDTETALLEEMPEADO by
            ' name even though column 7 is hidden.
            DataGridView2GCGSH.Columns(1).Visible = False
            DataGridView2GCGSH.Columns(2).Visible = False


            DataGridView2GCGSH.Columns(3).HeaderText = "Cod"
            DataGridView2GCGSH.Columns(3).Width = 40
            DataGridView2GCGSH.Columns(4).HeaderText = "Cliente"
            DataGridView2GCGSH.Columns(4).Width = 230
            DataGridView2GCGSH.Columns(5).Visible = False
            DataGridView2GCGSH.Columns(6).HeaderText = "Subcliente"
            DataGridView2GCGSH.Columns(6).Width = 170
            DataGridView2GCGSH.Columns(7).Visible = False

            For i As Integer = 0 To 7
                DataGridView2GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Inserts one DETALLEEMPLEADOS row linking LaID to each department checked in
    ''' DataGridView1GCGSH, then reloads that user's links.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4GCGSH.Click
        PictureBox4GCGSH.Select()


        ' The check state is read from Value. A checkbox that was toggled but not yet committed
        ' still reports its previous state.
        For Each row As DataGridViewRow In DataGridView1GCGSH.Rows

            ' An untouched checkbox cell has Value Nothing, and CBool(Nothing) gives False, so
            ' such rows are skipped.
            Dim isChecked As Boolean = CBool(row.Cells("Sel").Value)
            If isChecked Then
                ' The link grid's columns are cleared for each checked row; the reload after the
                ' loop rebuilds them.
                DataGridView2GCGSH.Columns.Clear()
                ' The new key is the current maximum plus one, computed again for every checked
                ' row. With a maximum of 41, the first insert uses 42 and the next checked row
                ' uses 43.
                Dim comando3 As New SqlCommand(" SELECT MAX(IDTETALLEEMPEADO) IDTETALLEEMPEADO FROM DETALLEEMPLEADOS", ConexionPrivavia)
                Dim da3 As New SqlDataAdapter(comando3)
                Dim dt3 As New DataTable
                da3.Fill(dt3)
                ' The value passes through Convert.ToString and is then implicitly converted to
                ' Integer.
                Dim idDetalleNuevo As Integer = Convert.ToString(dt3.Rows(0).Item("IDTETALLEEMPEADO"))
                idDetalleNuevo = idDetalleNuevo + 1


                ' These cells are read by data-column name, so the department query's column names
                ' must match these strings.
                idempr = Trim(row.Cells("clempresa").Value)
                idcen = Trim(row.Cells("clcentro").Value)
                idcli = Trim(row.Cells("clcodigo").Value)
                idsub = Trim(row.Cells("cclcentrocliente").Value)


                Try
                    Dim comando As New SqlCommand("INSERT INTO DETALLEEMPLEADOS (IDTETALLEEMPEADO, idempleado,  empresa,centro,idcliente,idsubcliente) 
                                                    VALUES(@id, @idempleado, @empresa, @centro, @cliente, @subcliente)", ConexionPrivavia)
                    comando.Parameters.AddWithValue("@id", idDetalleNuevo)
                    comando.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
                    comando.Parameters.AddWithValue("@empresa", idempr)
                    comando.Parameters.AddWithValue("@centro", idcen)
                    comando.Parameters.AddWithValue("@cliente", idcli)
                    comando.Parameters.AddWithValue("@subcliente", idsub)
                    Dim da As New SqlDataAdapter(comando)
                    Dim dt As New DataTable
                    ' Fill executes the INSERT; no result set comes back, so dt stays empty.
                    da.Fill(dt)
                Catch ex As Exception
                    ' On the first failed insert the loop stops. Rows inserted before it remain,
                    ' later checked rows are not attempted, and the link list is still reloaded
                    ' below.
                    MsgBox("Ya has metido alguno de estos clientes" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default

                    Exit For
                End Try
            End If
        Next

        ' Shows the user's links again, now including the newly inserted rows.
        Dim comando2 As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
        comando2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))

        Dim dt2 As New DataTable
        Dim da2 As New SqlDataAdapter(comando2)
        Try
            da2.Fill(dt2)


            DataGridView2GCGSH.Columns.Clear()

            DataGridView2GCGSH.DataSource = dt2
            DataGridView2GCGSH.Columns.Insert(0, celda2)


            DataGridView2GCGSH.Columns(1).Visible = False
            DataGridView2GCGSH.Columns(2).Visible = False


            DataGridView2GCGSH.Columns(3).HeaderText = "Cod"
            DataGridView2GCGSH.Columns(3).Width = 40
            DataGridView2GCGSH.Columns(4).HeaderText = "Cliente"
            DataGridView2GCGSH.Columns(4).Width = 230
            DataGridView2GCGSH.Columns(5).Visible = False
            DataGridView2GCGSH.Columns(6).HeaderText = "Subcliente"
            DataGridView2GCGSH.Columns(6).Width = 170
            DataGridView2GCGSH.Columns(7).Visible = False

            For i As Integer = 0 To 7
                DataGridView2GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every link checked in the "Del" column of DataGridView2GCGSH by its IDTETALLEEMPEADO
    ''' key, then reloads the list.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5GCGSH.Click
        PictureBox5GCGSH.Select()


        ' Each checked row is deleted by its own command, with no transaction around them.
        For Each row As DataGridViewRow In DataGridView2GCGSH.Rows
            Dim isChecked As Boolean = CBool(row.Cells("Del").Value)
            If isChecked Then
                ' The key comes from the hidden column 7 of the link grid, read by name.
                Dim idDetalle = Trim(row.Cells("IDTETALLEEMPEADO").Value)
                Try
                    ' Only one row can be affected per command, because the WHERE clause matches
                    ' the single key.
                    Dim comando As New SqlCommand("delete from DETALLEEMPLEADOS where IDTETALLEEMPEADO = @id", ConexionPrivavia)
                    comando.Parameters.AddWithValue("@id", idDetalle)
                    Dim da As New SqlDataAdapter(comando)
                    Dim dt As New DataTable
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("No se ha podido elimiar las empresas seleccionadas" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default

                    ' Leaving here skips the reload, so the grid still shows rows whose deletion
                    ' already succeeded in this pass.
                    Exit Sub
                End Try
            End If
        Next

        ' Rebinding shows only the links that remain for LaID.
        Dim comando2 As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO 
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
        comando2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
        Dim dt2 As New DataTable
        Dim da2 As New SqlDataAdapter(comando2)
        Try
            da2.Fill(dt2)


            DataGridView2GCGSH.Columns.Clear()

            DataGridView2GCGSH.DataSource = dt2
            DataGridView2GCGSH.Columns.Insert(0, celda2)


            DataGridView2GCGSH.Columns(1).Visible = False
            DataGridView2GCGSH.Columns(2).Visible = False


            DataGridView2GCGSH.Columns(3).HeaderText = "Cod"
            DataGridView2GCGSH.Columns(3).Width = 40
            DataGridView2GCGSH.Columns(4).HeaderText = "Cliente"
            DataGridView2GCGSH.Columns(4).Width = 230
            DataGridView2GCGSH.Columns(5).Visible = False
            DataGridView2GCGSH.Columns(6).HeaderText = "Subcliente"
            DataGridView2GCGSH.Columns(6).Width = 170
            DataGridView2GCGSH.Columns(7).Visible = False

            For i As Integer = 0 To 7
                DataGridView2GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the load sequence step for step to refresh the screen, so any change to one routine
    ''' must be mirrored in the other. Cli goes back to the first assigned client, while LaID and
    ''' the link grid are left as they were.
    ''' </summary>
    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7GCGSH.Click
        Me.Cursor = Cursors.WaitCursor

        ' Clearing the builders is required here, because this handler can run many times and the
        ' strings would otherwise keep growing.
        cadenitaAU = ""
        cadenacliysubu = ""
        cadenacliysub2u = ""
        cadenacliysubuSINAND = ""
        Dim parametrosAU As New List(Of KeyValuePair(Of String, String))

        Dim comando As New SqlCommand("select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado", ConexionPrivavia)
        comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da As New SqlDataAdapter(comando)
        Dim dt As New DataTable

        Try
            da.Fill(dt)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
        Dim comando4 As New SqlCommand("select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado order by CLNOMBRE", ConexionPrivavia)
        comando4.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da3 As New SqlDataAdapter(comando4)
        Dim dt3 As New DataTable
        Try
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The refresh stops with a message when the employee has no assignments.
        If dt3.Rows.Count = 0 Then
            MsgBox("No tienes clientes asociados, habla con el servicio técnico para que los asignen", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Rebinding the combo moves the selection back to its first item.
        With ComboBox1GCGSH
            .DataSource = dt
            .DisplayMember = "CLNOMBRE"
            .ValueMember = "clcodigo"
            .Select()
        End With

        ' Cli returns to the first row of the name-ordered assignments, discarding any client
        ' chosen in the combo.
        Cli = Convert.ToString(dt3.Rows(0).Item("clcodigo"))
        CliE = Convert.ToString(dt3.Rows(0).Item("CLNOMBRE"))

        ' The parameter groups are rebuilt from scratch with suffixes starting again at the row
        ' index.
        For i As Integer = 0 To dt3.Rows.Count - 1

            If Cli = Convert.ToString(dt3.Rows(i).Item("clcodigo")) Then

                Dim sufijoAU As String = i.ToString()
                If cadenitaAU = "" Then
                    cadenitaAU = " (cclCENTROCLIENTE = @auccs" & sufijoAU & " and clientes.clcodigo = @aucli" & sufijoAU & "
                            and clempresa = @auemp" & sufijoAU & " and cclcentro = @aucen" & sufijoAU & ")"
                Else
                    cadenitaAU = cadenitaAU & " or (cclCENTROCLIENTE = @auccs" & sufijoAU & " and clientes.clcodigo = @aucli" & sufijoAU & "
                            and clempresa = @auemp" & sufijoAU & " and cclcentro = @aucen" & sufijoAU & ")"
                End If
                parametrosAU.Add(New KeyValuePair(Of String, String)("@auccs" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("cclcentrocliente"))))
                parametrosAU.Add(New KeyValuePair(Of String, String)("@aucli" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("clcodigo"))))
                parametrosAU.Add(New KeyValuePair(Of String, String)("@auemp" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("empresa"))))
                parametrosAU.Add(New KeyValuePair(Of String, String)("@aucen" & sufijoAU, Convert.ToString(dt3.Rows(i).Item("centro"))))
                valorEmpresa = Convert.ToString(dt3.Rows(i).Item("empresa"))
                valorCentro = Convert.ToString(dt3.Rows(i).Item("centro"))
            End If
        Next

        ' This query needs the parameter list built just above in this same call.
        Dim comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaAU & ")  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        For Each parametro As KeyValuePair(Of String, String) In parametrosAU
            comando2.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        Dim da2 As New SqlDataAdapter(comando2)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try

        ' The sub-client chain is rebuilt from every assignment row.
        For i As Integer = 0 To dt3.Rows.Count - 1
            Dim subclienteFila As String = Convert.ToString(dt3.Rows(i).Item("cclcentrocliente"))
            Dim clienteFila As String = Convert.ToString(dt3.Rows(i).Item("clcodigo"))
            Dim empresaFila As String = Convert.ToString(dt3.Rows(i).Item("empresa"))
            Dim centroFila As String = Convert.ToString(dt3.Rows(i).Item("centro"))

            If cadenacliysubu = "" Then
                cadenacliysubu = " DETALLEEMPLEADOS.IDSUBCLIENTE = '" & subclienteFila & "'"
                cadenacliysub2u = " and DETALLEEMPLEADOS.IDCLIENTE = '" & clienteFila & "' and DETALLEEMPLEADOS.EMPRESA = '" & empresaFila & "' and DETALLEEMPLEADOS.CENTRO = '" & centroFila & "'"
            Else
                cadenacliysubu = cadenacliysubu & " OR DETALLEEMPLEADOS.IDSUBCLIENTE = '" & subclienteFila & "'"
            End If
        Next

        If cadenacliysubu <> "" Then
            cadenacliysubu = " AND (" & cadenacliysubu & ")"
        End If


        ' The user filter uses the company and centre of the last matching assignment row.
        Dim valor As String = " and EMPLEADO.IDCLIENTE = @cli and EMPLEADO.EMPRESA = @empresa and EMPLEADO.CENTRO = @centro"

        Dim comando3 As New SqlCommand("SELECT distinct ID,NombreCompleto, NOMBRE, PASS, NivelAcceso,correo FROM EMPLEADO --inner join DETALLEEMPLEADOS ON DETALLEEMPLEADOS.IDEMPLEADO = EMPLEADO.Id
            where NivelAcceso = '20' " & valor & " ORDER BY NOMBRE", ConexionPrivavia)
        comando3.Parameters.AddWithValue("@cli", If(Cli, ""))
        comando3.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando3.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dt4 As New DataTable
        Dim da4 As New SqlDataAdapter(comando3)
        da4.Fill(dt4)
        DataGridView3GCGSH.DataSource = dt4


        DataGridView3GCGSH.Columns(0).Visible = False
        DataGridView3GCGSH.Columns(1).HeaderText = "Nombre completo"
        DataGridView3GCGSH.Columns(1).Width = 150
        DataGridView3GCGSH.Columns(2).HeaderText = "Usuario"
        DataGridView3GCGSH.Columns(2).Width = 100
        DataGridView3GCGSH.Columns(3).HeaderText = "Contraseña"
        DataGridView3GCGSH.Columns(3).Width = 50
        DataGridView3GCGSH.Columns(4).Visible = False
        DataGridView3GCGSH.Columns(5).HeaderText = "Email"
        DataGridView3GCGSH.Columns(5).Width = 300
        For i As Integer = 0 To 5
            DataGridView3GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' The same masking applies on refresh, for every access level except "10".
        If VarAcceso <> "10" Then
            For Each row As System.Windows.Forms.DataGridViewRow In DataGridView3GCGSH.Rows
                row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
            Next
        End If

        ' The column names are set again here, but the grids still reuse the same two instances.
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30
        celda2.Name = "Del"
        celda2.HeaderText = "Eli"
        celda2.Width = 30
        ' The department list is refiltered by the freshly built cadenitaAU groups.
        Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE  " & cadenitaAU & " and (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						 
                        order by clnombre", ConexionSYDANIA)
        For Each parametro As KeyValuePair(Of String, String) In parametrosAU
            comando1.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        Dim dt1 As New DataTable
        Dim da1 As New SqlDataAdapter(comando1)
        Try
            da1.Fill(dt1)


            ' As at load time, clearing the columns lets the shared celda be inserted at index 0
            ' again.
            DataGridView1GCGSH.Columns.Clear()

            DataGridView1GCGSH.DataSource = dt1
            DataGridView1GCGSH.Columns.Insert(0, celda)


            DataGridView1GCGSH.Columns(1).Visible = False
            DataGridView1GCGSH.Columns(2).Visible = False
            DataGridView1GCGSH.Columns(3).Visible = False
            DataGridView1GCGSH.Columns(4).Visible = False
            DataGridView1GCGSH.Columns(5).Visible = False
            DataGridView1GCGSH.Columns(6).HeaderText = "Departamento"
            DataGridView1GCGSH.Columns(6).Width = 200
            For i As Integer = 0 To 6
                DataGridView1GCGSH.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los centros disponibles", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
    End Sub
End Class
