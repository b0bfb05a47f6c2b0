' Manages application users, which are EMPLEADO rows, and the client/subclient pairs linked to
' each user in DETALLEEMPLEADOS. Load fills the company box and the user grid (DataGridView3CDEM).
' Clicking a user row copies its cells into the editor controls, keeps its ID in LaID, and loads
' two grids: the open client pairs for the chosen company and centre from the SYDANIA connection
' (grid 1, with a "Sel" tick column) and the pairs already linked to the user (grid 2, with a
' "Del" tick column). The picture-box handlers insert, update or delete a user, or add or remove
' links, and each one ends by re-querying and re-formatting the grid it changed. State is shared
' through LaID, cadenita, primero and the values valorEmpresa, valorCentro and Dpto.
Imports System.Data.SqlClient

Public Class ControlDeUsuarios
    ''' <summary>
    ''' Holds no table of its own. It is pointed at whatever DataTable grid 1 or grid 2 is bound to,
    ''' so that table's rows can be cleared before a new query fills the grid.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' ID of the user row last clicked in the user grid, as trimmed text. It keys the link queries,
    ''' the link inserts, the update and the delete. It stays an empty string until a row is
    ''' clicked.
    ''' </summary>
    Dim LaID = ""
    ''' <summary>
    ''' Access level text of the clicked row. It is used only to choose which level label to show in
    ''' ComboBox1CDEM.
    ''' </summary>
    Dim nIVEL = ""
    ''' <summary>
    ''' PRIVAVIA connection, used for EMPLEADO and DETALLEEMPLEADOS. It is never opened explicitly:
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again after each call.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' SYDANIA connection, used for the clientes and cencli tables and for the cross-database joins
    ''' back to the detail table.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' WHERE fragment appended to every user-list SELECT. Load sets it to "" or to the level-7
    ''' filter, and the insert handler may switch it to the grado filter. The update and delete
    ''' refreshes reuse whatever value it holds at that moment, so the parameters they always add
    ''' may go unused.
    ''' </summary>
    Dim cadenita = "WHERE NIVELACCESO = '7'"
    ''' <summary>
    ''' Unbound "Sel" tick column for grid 1. The same instance is re-inserted at index 0 each time
    ''' the grid is rebound, which is why Columns.Clear runs before each rebinding.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Unbound "Del" tick column for grid 2, reused in the same way as celda.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    Private Sub ControlDeUsuarios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When varAutorizado is "N", the company list is limited to companies that already have
        ' detail rows for the logged-in IDEmpleado. Otherwise every company found in
        ' DETALLEEMPLEADOS is listed.
        Dim autorizados = ""
        If varAutorizado = "N" Then
            autorizados = " and IDEMPLEADO = @idempleado "
        End If

        ' Joins the detail rows to the company table in no3001 to get each name, and leaves out
        ' companies 2, 7 and 8. The GROUP BY reduces the many detail rows per company to one row
        ' per company, ordered by name.
        Dim cmd8 As New SqlCommand("SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8) " & autorizados & " 
         group by EMPRESA,epnombre order by epnombre", ConexionPrivavia)
        ' Added even when autorizados is empty; the parameter is then sent but never referenced.
        cmd8.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt8 As New DataTable
        Dim sda8 As New SqlDataAdapter(cmd8)

        Try
            sda8.Fill(dt8)
        Catch ex As Exception
            ' If the company query fails, Load stops here, so the user grid is never filled and
            ' the cursor is reset.
            MsgBox("No se ha podido ver a que empresas tienes acceso", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Binding the data can raise ComboBox6CDEM's SelectedIndexChanged. At that point primero
        ' is still 0, so that handler sets up the city and department lists without querying
        ' clients. The placeholder text matches none of the company names.
        With ComboBox6CDEM
            .DataSource = dt8
            .DisplayMember = "epnombre"
            .ValueMember = "EMPRESA"
            .Text = "Selecciona empresa"
        End With
        ' Level "10" sees every user and the authorised check box. Any other level only lists
        ' users whose NIVELACCESO is 7.
        If VarAcceso = "10" Then
            cadenita = ""
            CheckBox1CDEM.Visible = True
        Else
            cadenita = "WHERE NIVELACCESO = '7'"
        End If
        ' Below level 10 the level box holds only the level-7 entry, so those users can only
        ' assign level 7.
        If VarAcceso <> "10" Then
            ComboBox1CDEM.Items.Clear()
            ComboBox1CDEM.Items.Add("Nivel 7 (Responsables en hoteles)")
        End If
        ' Column order matters. The formatting below and the row-click handler both read by index:
        ' 0 ID, 1 NOMBRE, 2 PASS, 3 level, 4 email, 5 autorizado, 6 dpto, 7 idcliente, 8 convenio,
        ' 9 SYDANIA.
        Dim cmd3 As New SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
        Dim dt3 As New DataTable
        Dim sda3 As New SqlDataAdapter(cmd3)
        sda3.Fill(dt3)


        DataGridView3CDEM.DataSource = dt3
        DataGridView3CDEM.Columns(0).HeaderText = "ID"
        DataGridView3CDEM.Columns(0).Width = 50
        DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
        DataGridView3CDEM.Columns(1).Width = 150
        DataGridView3CDEM.Columns(2).HeaderText = "PASS"
        DataGridView3CDEM.Columns(2).Width = 100
        DataGridView3CDEM.Columns(3).HeaderText = "NIV"
        DataGridView3CDEM.Columns(3).Width = 50
        DataGridView3CDEM.Columns(4).HeaderText = "Email"
        DataGridView3CDEM.Columns(4).Width = 300
        ' autorizado, idcliente, convenio and SYDANIA stay hidden but remain in the row for the
        ' click handler to read.
        DataGridView3CDEM.Columns(5).Visible = False
        DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
        DataGridView3CDEM.Columns(6).Width = 100
        DataGridView3CDEM.Columns(7).Visible = False
        DataGridView3CDEM.Columns(8).Visible = False
        DataGridView3CDEM.Columns(9).Visible = False

        ' Only columns 0–7 get the orange header.
        For i As Integer = 0 To 7
            DataGridView3CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Overwrites each bound PASS value with asterisks of the same length, for example "abc"
        ' becomes "***". The bound table now holds the mask, so a row click copies the mask into
        ' the password box, and the update handler recognises that mask and leaves PASS unchanged.
        If VarAcceso <> "10" Then
            For Each dgv As DataGridViewRow In DataGridView3CDEM.Rows
                dgv.Cells("PASS").Value = New String("*", Convert.ToString(dgv.Cells("PASS").Value).Length)
            Next
        End If
        ' Only the column properties are set here. The columns join grids 1 and 2 when those grids
        ' are bound.
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30

        celda2.Name = "Del"
        celda2.HeaderText = "Eli"
        celda2.Width = 30
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3CDEM.CellContentClick
        Me.Cursor = Cursors.WaitCursor
        ' Fills the editor from the clicked row by position: 1 name, 2 password (possibly masked),
        ' 3 level, 0 ID, 4 email and 9 SYDANIA. Label12 repeats the name.
        TextBox11CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(1).Value))
        TextBox1CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(2).Value))
        nIVEL = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(3).Value))
        LaID = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(0).Value))
        TextBox2CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(4).Value))
        Label12.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(1).Value))
        TextBox3CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(9).Value))

        ' A stored autorizado of "S" ticks CheckBox1CDEM; any other value, including empty,
        ' unticks it.
        Dim SINO = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(5).Value))
        If SINO = "S" Then
            CheckBox1CDEM.Checked = True
        Else
            CheckBox1CDEM.Checked = False
        End If
        ' Turns the level code into the exact label that the insert and update handlers map back
        ' to a code. A code with no case here, such as "9", leaves the label from the previous row
        ' in place.
        Select Case nIVEL
            Case "1"
                ComboBox1CDEM.Text = "Nivel 1 (Cesa y recepcion)"
            Case "2"
                ComboBox1CDEM.Text = "Nivel 2 (pisosETT)"
            Case "3"
                ComboBox1CDEM.Text = "Nivel 3 (educa)"
            Case "4"
                ComboBox1CDEM.Text = "Nivel 4 (Cocina)"
            Case "5"
                ComboBox1CDEM.Text = "Nivel 5 (Administracion)"
            Case "8"
                ComboBox1CDEM.Text = "Nivel 8 (Restauracion)"
            Case "10"
                ComboBox1CDEM.Text = "Nivel 10 (SUPERVISOR)"
            Case "12"
                ComboBox1CDEM.Text = "Nivel 12 (RRHH)"
            Case "6"
                ComboBox1CDEM.Text = "Nivel 6 (Comercial)"
            Case "13"
                ComboBox1CDEM.Text = "Nivel 13 (pisosNH)"
            Case "14"
                ComboBox1CDEM.Text = "Nivel 14 (pisosPP)"
            Case "7"
                ComboBox1CDEM.Text = "Nivel 7 (Responsables en hoteles)"
            Case "15"
                ComboBox1CDEM.Text = "Nivel 15 (Mantenimiento)"
            Case "20"
                ComboBox1CDEM.Text = "Nivel 20 (Clientes)"

        End Select
        ' The centre comes from the city box and the company code from the company name. A company
        ' text that matches none of the five cases, such as the placeholder, leaves the previous
        ' valorEmpresa unchanged.
        valorCentro = CentroDeCiudad(ComboBox5CDEM.Text)
        ComboBox6CDEM.SelectedText = ""

        Select Case ComboBox6CDEM.Text
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "ALDETALLE"
                valorEmpresa = "5"
            Case "RIARYS"
                valorEmpresa = "6"
            Case "HORECA"
                valorEmpresa = "9"
        End Select

        ' Empties the tables currently bound to both grids, so if a query below fails the grids
        ' show no stale rows from the previous user.
        dtLimpia3 = DataGridView1CDEM.DataSource
        If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()
        dtLimpia3 = DataGridView2CDEM.DataSource
        If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

        ' Lists the subclient pairs of open clients for the chosen company and centre. Blocked
        ' clients and blocked subclients are excluded, subclients with a NULL block flag count as
        ' open, and a set of placeholder subclient names is filtered out.
        Dim cmd As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro
                        order by clnombre", ConexionSYDANIA)
        ' If() turns a value that was never set into an empty string instead of Nothing.
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dt As New DataTable
        Dim sda As New SqlDataAdapter(cmd)
        Try
            sda.Fill(dt)
            ' Clearing the columns first removes the previous celda before it is inserted again.
            ' After the insert, every data column moves up one index: 1 clempresa, 2 clcentro, 3
            ' clcodigo, 4 clnombre, 5 cclcentrocliente, 6 cclnombre.
            DataGridView1CDEM.Columns.Clear()
            DataGridView1CDEM.DataSource = dt
            DataGridView1CDEM.Columns.Insert(0, celda)
            DataGridView1CDEM.Columns(1).Visible = False
            DataGridView1CDEM.Columns(2).Visible = False
            DataGridView1CDEM.Columns(3).HeaderText = "Cod"
            DataGridView1CDEM.Columns(3).Width = 40
            DataGridView1CDEM.Columns(4).HeaderText = "Cliente"
            DataGridView1CDEM.Columns(4).Width = 230
            DataGridView1CDEM.Columns(5).Visible = False
            DataGridView1CDEM.Columns(6).HeaderText = "Subcliente"
            DataGridView1CDEM.Columns(6).Width = 170

            For i As Integer = 0 To 6
                DataGridView1CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim USUARIO = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(8).Value))

        ' Lists the pairs linked to the clicked user. The detail table's database name is built as
        ' "PRIVAVIA" & ModoSG2. The inner joins mean a link only appears while its client and
        ' subclient still exist in clientes and cencli. IDTETALLEEMPEADO is returned so a row can
        ' later be deleted by its key.
        Dim cmd2 As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre ,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
        ' Uses LaID, which was set from the clicked row earlier in this handler.
        cmd2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
        Dim dt2 As New DataTable
        Dim sda2 As New SqlDataAdapter(cmd2)
        Try
            sda2.Fill(dt2)
            DataGridView2CDEM.Columns.Clear()
            DataGridView2CDEM.DataSource = dt2
            ' The same index shift applies as in grid 1, and the detail key ends up in hidden
            ' column 7.
            DataGridView2CDEM.Columns.Insert(0, celda2)
            DataGridView2CDEM.Columns(1).Visible = False
            DataGridView2CDEM.Columns(2).Visible = False
            DataGridView2CDEM.Columns(3).HeaderText = "Cod"
            DataGridView2CDEM.Columns(3).Width = 40
            DataGridView2CDEM.Columns(4).HeaderText = "Cliente"
            DataGridView2CDEM.Columns(4).Width = 230
            DataGridView2CDEM.Columns(5).Visible = False
            DataGridView2CDEM.Columns(6).HeaderText = "Subcliente"
            DataGridView2CDEM.Columns(6).Width = 170
            DataGridView2CDEM.Columns(7).Visible = False
            For i As Integer = 0 To 7
                DataGridView2CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6CDEM.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        ' Each company case sets the company code, whether the city box is shown, VarServicioOEtt
        ' ("T" only for ETT), the city list and the department list with its default entry. For
        ' example, ETT gives code "1", seven cities, seven departments and the default
        ' Restauracion.
        ComboBox5CDEM.SelectedItem = "Madrid"
        Select Case ComboBox6CDEM.Text
            Case "ETT"
                valorEmpresa = "1"
                Label9.Visible = True
                ComboBox5CDEM.Visible = True
                VarServicioOEtt = "T"
                ComboBox5CDEM.Items.Clear()
                ComboBox5CDEM.Items.Add("Madrid")
                ComboBox5CDEM.Items.Add("Malaga")
                ComboBox5CDEM.Items.Add("Sevilla")
                ComboBox5CDEM.Items.Add("Guadalajara")
                ComboBox5CDEM.Items.Add("Barcelona")
                ComboBox5CDEM.Items.Add("Bilbao")
                ComboBox5CDEM.Items.Add("Valencia")
                ComboBox4CDEM.Items.Clear()
                ComboBox4CDEM.Items.Add("Restauracion")
                ComboBox4CDEM.Items.Add("Cocina")
                ComboBox4CDEM.Items.Add("PisosETT")
                ComboBox4CDEM.Items.Add("PisosNH")
                ComboBox4CDEM.Items.Add("PisosPP")
                ComboBox4CDEM.Items.Add("PisosAD")
                ComboBox4CDEM.Items.Add("RRHH")
                ComboBox4CDEM.Text = "Restauracion"

            ' OUTSOURCING and RIARYS hide the city box but leave its items and text as they were.
            Case "OUTSOURCING"
                valorEmpresa = "3"
                Label9.Visible = False
                ComboBox5CDEM.Visible = False
                VarServicioOEtt = "S"
                ComboBox4CDEM.Items.Clear()
                ComboBox4CDEM.Items.Add("PisosETT")
                ComboBox4CDEM.Items.Add("PisosNH")
                ComboBox4CDEM.Items.Add("PisosPP")
                ComboBox4CDEM.Items.Add("PisosAD")
                ComboBox4CDEM.Text = "PisosETT"

            Case "ALDETALLE"
                valorEmpresa = "5"
                Label9.Visible = True
                ComboBox5CDEM.Visible = True
                VarServicioOEtt = "S"
                ComboBox5CDEM.Items.Clear()
                ComboBox5CDEM.Items.Clear()
                ComboBox5CDEM.Items.Add("Madrid")
                ComboBox5CDEM.Items.Add("Malaga")
                ComboBox5CDEM.Items.Add("Sevilla")
                ComboBox5CDEM.Items.Add("Valencia")
                ComboBox4CDEM.Items.Clear()
                ComboBox4CDEM.Items.Add("PisosETT")
                ComboBox4CDEM.Items.Add("PisosNH")
                ComboBox4CDEM.Items.Add("PisosPP")
                ComboBox4CDEM.Items.Add("PisosAD")
                ComboBox4CDEM.Text = "PisosETT"
            Case "RIARYS"
                valorEmpresa = "6"
                Label9.Visible = False
                ComboBox5CDEM.Visible = False
                VarServicioOEtt = "S"
                ComboBox4CDEM.Items.Clear()
                ComboBox4CDEM.Items.Add("PisosETT")
                ComboBox4CDEM.Items.Add("PisosNH")
                ComboBox4CDEM.Items.Add("PisosPP")
                ComboBox4CDEM.Items.Add("PisosAD")
                ComboBox4CDEM.Text = "PisosETT"
            Case "HORECA"
                valorEmpresa = "9"
                Label9.Visible = True
                ComboBox5CDEM.Visible = True
                VarServicioOEtt = "S"
                ComboBox5CDEM.Items.Clear()
                ComboBox5CDEM.Items.Clear()
                ComboBox5CDEM.Items.Add("Barcelona")
                ComboBox5CDEM.Items.Add("Bilbao")
                ComboBox4CDEM.Items.Clear()
                ComboBox4CDEM.Items.Add("PisosETT")
                ComboBox4CDEM.Items.Add("PisosNH")
                ComboBox4CDEM.Items.Add("PisosPP")
                ComboBox4CDEM.Items.Add("PisosAD")
                ComboBox4CDEM.Text = "PisosETT"
        End Select

        ' A hidden city box still supplies whatever text it holds. Empty or unknown text gives
        ' centre "1" through CentroDeCiudad.
        valorCentro = CentroDeCiudad(ComboBox5CDEM.Text)
        ' On the first company or city change, which can come from Load's binding, primero is 0,
        ' so no client query runs; it is set to 1 at the end of the handler. Later changes reload
        ' only grid 1. The linked grid keeps showing the last user's links.
        If primero <> 0 Then

            dtLimpia3 = DataGridView1CDEM.DataSource
            If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

            Dim cmd As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro
                        order by clnombre", ConexionSYDANIA)
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dt2 As New DataTable
            Dim sda2 As New SqlDataAdapter(cmd)
            Try
                sda2.Fill(dt2)
                DataGridView1CDEM.Columns.Clear()
                DataGridView1CDEM.DataSource = dt2
                DataGridView1CDEM.Columns.Insert(0, celda)
                DataGridView1CDEM.Columns(1).Visible = False
                DataGridView1CDEM.Columns(2).Visible = False
                DataGridView1CDEM.Columns(3).HeaderText = "Cod"
                DataGridView1CDEM.Columns(3).Width = 40
                DataGridView1CDEM.Columns(4).HeaderText = "Cliente"
                DataGridView1CDEM.Columns(4).Width = 230
                DataGridView1CDEM.Columns(5).Visible = False
                DataGridView1CDEM.Columns(6).HeaderText = "Subcliente"
                DataGridView1CDEM.Columns(6).Width = 170
                For i As Integer = 0 To 6
                    DataGridView1CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                Next

            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
        Me.Cursor = Cursors.Default
        ' Shared with the city handler, so whichever of the two runs first ends the skip.
        primero = 1
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4CDEM.Click
        ' Moving focus off grid 1 ends any tick-box edit, so the loop reads the committed Value.
        PictureBox4CDEM.Select()
        For Each FILA As DataGridViewRow In DataGridView1CDEM.Rows
            ' A tick that was never set is Nothing, and CType turns Nothing into False, so that
            ' row is skipped.
            Dim seleccion = CType(FILA.Cells("Sel").Value, Boolean)

            If seleccion Then
                DataGridView2CDEM.Columns.Clear()
                ' The new detail key is MAX + 1, read again for each ticked row so successive
                ' inserts are numbered in order. For example, with a maximum of 41 the first
                ' ticked row gets 42 and the next gets 43.
                Dim cmd14 As New SqlCommand(" SELECT MAX(IDTETALLEEMPEADO) IDTETALLEEMPEADO FROM DETALLEEMPLEADOS", ConexionPrivavia)
                Dim sda14 As New SqlDataAdapter(cmd14)
                Dim dt14 As New DataTable
                sda14.Fill(dt14)
                Dim idDetalleNuevo As Integer = Convert.ToString(dt14.Rows(0).Item("IDTETALLEEMPEADO"))
                idDetalleNuevo = idDetalleNuevo + 1
                ' Cells are read by their bound column names, so they do not depend on the index
                ' shift caused by celda.
                Dim empresa = Trim(FILA.Cells("clempresa").Value)
                Dim centro = Trim(FILA.Cells("clcentro").Value)
                Dim codigo = Trim(FILA.Cells("clcodigo").Value)
                Dim subcliente = Trim(FILA.Cells("cclcentrocliente").Value)
                Try

                    Dim cmd12 As New SqlCommand("INSERT INTO DETALLEEMPLEADOS (IDTETALLEEMPEADO, idempleado,  empresa,centro,idcliente,idsubcliente) 
                                                    VALUES(@id,@idempleado,@empresa,@centro,@cliente,@subcliente )", ConexionPrivavia)
                    cmd12.Parameters.AddWithValue("@id", idDetalleNuevo.ToString())
                    cmd12.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
                    cmd12.Parameters.AddWithValue("@empresa", empresa)
                    cmd12.Parameters.AddWithValue("@centro", centro)
                    cmd12.Parameters.AddWithValue("@cliente", codigo)
                    cmd12.Parameters.AddWithValue("@subcliente", subcliente)
                    Dim SDE As New SqlDataAdapter(cmd12)
                    Dim TABEL As New DataTable
                    ' The INSERT runs through Fill, which executes the command and returns no
                    ' rows, so TABEL stays empty. The same pattern is used for every write in this
                    ' class.
                    SDE.Fill(TABEL)

                Catch ex As Exception
                    ' The first failure stops the loop. Rows already inserted stay, and grid 2 is
                    ' still refreshed below.
                    MsgBox("Ya has metido alguno de estos clientes" & vbNewLine & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit For
                End Try
            End If
        Next
        ' Grid 2 is re-queried after the loop, whether or not any row was ticked.
        Dim cmd2 As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
        cmd2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
        Dim dt2 As New DataTable
        Dim sda2 As New SqlDataAdapter(cmd2)
        Try
            sda2.Fill(dt2)
            DataGridView2CDEM.Columns.Clear()
            DataGridView2CDEM.DataSource = dt2
            DataGridView2CDEM.Columns.Insert(0, celda2)
            DataGridView2CDEM.Columns(1).Visible = False
            DataGridView2CDEM.Columns(2).Visible = False
            DataGridView2CDEM.Columns(3).HeaderText = "Cod"
            DataGridView2CDEM.Columns(3).Width = 40
            DataGridView2CDEM.Columns(4).HeaderText = "Cliente"
            DataGridView2CDEM.Columns(4).Width = 230
            DataGridView2CDEM.Columns(5).Visible = False
            DataGridView2CDEM.Columns(6).HeaderText = "Subcliente"
            DataGridView2CDEM.Columns(6).Width = 170
            DataGridView2CDEM.Columns(7).Visible = False
            For i As Integer = 0 To 7
                DataGridView2CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5CDEM.Click
        ' Commits any pending "Del" tick before the rows are read, as in the add handler.
        PictureBox5CDEM.Select()

        For Each FILA As DataGridViewRow In DataGridView2CDEM.Rows
            Dim seleccion = CType(FILA.Cells("Del").Value, Boolean)

            If seleccion Then
                ' The delete key comes from the hidden detail-key column, which is reached by its
                ' column name.
                Dim idDetalle = Trim(FILA.Cells("IDTETALLEEMPEADO").Value)
                Try
                    Dim cmd13 As New SqlCommand("delete from DETALLEEMPLEADOS where IDTETALLEEMPEADO = @id", ConexionPrivavia)
                    cmd13.Parameters.AddWithValue("@id", idDetalle)
                    Dim sd8 As New SqlDataAdapter(cmd13)
                    Dim dt8 As New DataTable
                    sd8.Fill(dt8)
                Catch ex As Exception
                    ' A failed delete aborts before the refresh. Deletes that already succeeded
                    ' are kept.
                    MsgBox("No se ha podido elimiar las empresas seleccionadas" & vbNewLine & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next
        Dim cmd2 As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO 
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
        cmd2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
        Dim dt2 As New DataTable
        Dim sda2 As New SqlDataAdapter(cmd2)
        Try
            sda2.Fill(dt2)
            DataGridView2CDEM.Columns.Clear()
            DataGridView2CDEM.DataSource = dt2
            DataGridView2CDEM.Columns.Insert(0, celda2)
            DataGridView2CDEM.Columns(1).Visible = False
            DataGridView2CDEM.Columns(2).Visible = False
            DataGridView2CDEM.Columns(3).HeaderText = "Cod"
            DataGridView2CDEM.Columns(3).Width = 40
            DataGridView2CDEM.Columns(4).HeaderText = "Cliente"
            DataGridView2CDEM.Columns(4).Width = 230
            DataGridView2CDEM.Columns(5).Visible = False
            DataGridView2CDEM.Columns(6).HeaderText = "Subcliente"
            DataGridView2CDEM.Columns(6).Width = 170
            DataGridView2CDEM.Columns(7).Visible = False
            For i As Integer = 0 To 7
                DataGridView2CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1CDEM.Click

        ' The required fields are checked in a fixed order: SYDANIA number, name, password, then
        ' email. The first empty one stops the handler before the cursor changes.
        If TextBox3CDEM.Text = "" Then
            MsgBox("Falta el nº SYDANIA")
            Exit Sub
        End If
        If TextBox11CDEM.Text = "" Then
            MsgBox("Falta el nombre de usuario")
            Exit Sub
        End If

        If TextBox1CDEM.Text = "" Then
            MsgBox("Falta la contraseña")
            Exit Sub
        End If
        If TextBox2CDEM.Text = "" Then
            MsgBox("Falta el correo")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        Dim autorizzado = "N"
        If CheckBox1CDEM.Checked Then
            autorizzado = "S"
        End If


        ' The new user ID is MAX(ID) + 1. Adding 1 to the string converts it to a number and back,
        ' so "57" becomes "58".
        Dim cmd14 As New SqlCommand(" SELECT MAX(ID) ID FROM EMPLEADO", ConexionPrivavia)
        Dim sda14 As New SqlDataAdapter(cmd14)
        Dim dt14 As New DataTable
        sda14.Fill(dt14)
        Dim idEmpleadoNuevo As String = Convert.ToString(dt14.Rows(0).Item("ID"))
        idEmpleadoNuevo = idEmpleadoNuevo + 1


        ' Matches the level label's Text against the same strings the row-click handler writes,
        ' turning it back into the level code.
        Dim lA = ""
        Select Case ComboBox1CDEM.Text
            Case "Nivel 1 (Cesa y recepcion)"
                lA = "1"
            Case "Nivel 2 (pisosETT)"
                lA = "2"
            Case "Nivel 3 (educa)"
                lA = "3"
            Case "Nivel 4 (Cocina)"
                lA = "4"
            Case "Nivel 5 (Administracion)"
                lA = "5"
            Case "Nivel 8 (Restauracion)"
                lA = "8"
            Case "Nivel 10 (SUPERVISOR)"
                lA = "10"
            Case "Nivel 12 (RRHH)"
                lA = "12"
            Case "Nivel 6 (Comercial)"
                lA = "6"
            Case "Nivel 13 (pisosNH)"
                lA = "13"
            Case "Nivel 14 (pisosPP)"
                lA = "14"
            Case "Nivel 7 (Responsables en hoteles)"
                lA = "7"
            Case "Nivel 15 (Mantenimiento)"
                lA = "15"
            Case "Nivel 20 (Clientes)"
                lA = "20"
        End Select
        ' Text that matches no label, such as the empty text left by Label16, stops the insert.
        If lA = "" Then
            MsgBox("Nivel de acceso no seleccionado")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Only a selected department updates Dpto. With nothing selected, the value from the last
        ' ComboBox4CDEM change is used.
        Select Case ComboBox4CDEM.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
            Case "Cocina"
                Dpto = "Cocina"
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "RRHH"
                Dpto = "RRHH"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"
        End Select

        ' The new user's grado is one above the creator's VarGrado, except that grado 1 gives 3.
        ' For example, 4 gives 5 and 1 gives 3.
        Dim xix
        If VarGrado = 1 Then
            xix = VarGrado + 2
        Else
            xix = VarGrado + 1
        End If

        valorcentro2 = CentroDeCiudad(ComboBox5CDEM.Text)

        ' EMPRESA is always stored as '1'. The chosen company code goes into convenio through
        ' valorEmpresa. The client and subclient come from Cli and CLI2.
        Dim cmd11 As New SqlCommand("INSERT INTO EMPLEADO (ID, NOMBRE,PASS,NivelAcceso,correo,autorizado,idcliente,idsubcliente,empresa,centro,dpto,convenio, SYDANIA,grado ) 
        VALUES(@id,@nombre,@pass,@nivel,@correo,@autorizado,@cliente,
        @subcliente,'1',@centro,@dpto,@convenio,@sydania,@grado)", ConexionPrivavia)
        cmd11.Parameters.AddWithValue("@id", If(idEmpleadoNuevo, ""))
        cmd11.Parameters.AddWithValue("@nombre", TextBox11CDEM.Text)
        cmd11.Parameters.AddWithValue("@pass", TextBox1CDEM.Text)
        cmd11.Parameters.AddWithValue("@nivel", lA)
        cmd11.Parameters.AddWithValue("@correo", TextBox2CDEM.Text)
        cmd11.Parameters.AddWithValue("@autorizado", autorizzado)
        cmd11.Parameters.AddWithValue("@cliente", If(Cli, ""))
        cmd11.Parameters.AddWithValue("@subcliente", If(CLI2, ""))
        cmd11.Parameters.AddWithValue("@centro", Convert.ToString(valorcentro2))
        cmd11.Parameters.AddWithValue("@dpto", If(Dpto, ""))
        cmd11.Parameters.AddWithValue("@convenio", If(valorEmpresa, ""))
        cmd11.Parameters.AddWithValue("@sydania", TextBox3CDEM.Text)
        cmd11.Parameters.AddWithValue("@grado", Convert.ToString(xix))
        Dim SDE As New SqlDataAdapter(cmd11)
        Dim TABEL As New DataTable
        Try
            SDE.Fill(TABEL)
            MsgBox("Usuario añadido con exito", vbInformation)
        Catch ex As Exception
            MsgBox("No se ha podido añadir el usuario nuevo" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' After an insert, users below level 10 switch to the grado filter: rows whose grado is
        ' above their own VarGrado, plus their own row through IDEmpleado. cadenita keeps this
        ' filter for the later update and delete refreshes.
        If VarAcceso = "10" Then
            cadenita = ""
        Else
            cadenita = "where (( grado > @grado) or (id = @idusuario))"
        End If

        Dim cmd6 As New SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
        cmd6.Parameters.AddWithValue("@grado", Convert.ToString(VarGrado))
        cmd6.Parameters.AddWithValue("@idusuario", IDEmpleado)
        Dim dt6 As New DataTable
        Dim sda6 As New SqlDataAdapter(cmd6)
        sda6.Fill(dt6)

        DataGridView3CDEM.DataSource = dt6
        DataGridView3CDEM.Columns(0).HeaderText = "ID"
        DataGridView3CDEM.Columns(0).Width = 50
        DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
        DataGridView3CDEM.Columns(1).Width = 150
        DataGridView3CDEM.Columns(2).HeaderText = "PASS"
        DataGridView3CDEM.Columns(2).Width = 100
        DataGridView3CDEM.Columns(3).HeaderText = "NIV"
        DataGridView3CDEM.Columns(3).Width = 50
        DataGridView3CDEM.Columns(4).HeaderText = "Email"
        DataGridView3CDEM.Columns(4).Width = 300
        DataGridView3CDEM.Columns(5).Visible = False
        DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
        DataGridView3CDEM.Columns(6).Width = 100
        DataGridView3CDEM.Columns(7).Visible = False
        DataGridView3CDEM.Columns(8).Visible = False
        DataGridView3CDEM.Columns(9).Visible = False

        ' Masks the refreshed passwords for users below level 10, as Load does.
        If VarAcceso <> "10" Then
            For Each dgv As DataGridViewRow In DataGridView3CDEM.Rows
                dgv.Cells("PASS").Value = New String("*", Convert.ToString(dgv.Cells("PASS").Value).Length)
            Next
        End If

        For i As Integer = 0 To 7
            DataGridView3CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3CDEM.Click
        If TextBox11CDEM.Text = "" Then
            MsgBox("No hay seleccionado ningun usuario")
            Exit Sub
        End If
        ' MsgBox returns 6 for Yes. Any other answer skips the delete and only resets the cursor.
        valor3 = MsgBox("SE VA A ELIMINAR A " & TextBox11CDEM.Text & "", vbYesNo, "¿ ESTA SEGURO ?")
        If valor3 = 6 Then

            ' The user row is deleted first, then its links. If the link delete fails, the user is
            ' already gone and the grid is not refreshed.
            Dim cmd6 As New SqlCommand("DELETE FROM EMPLEADO WHERE ID = @id", ConexionPrivavia)
            cmd6.Parameters.AddWithValue("@id", Convert.ToString(LaID))
            Dim sda6 As New SqlDataAdapter(cmd6)
            Dim dt6 As New DataTable
            Try
                sda6.Fill(dt6)
            Catch ex As Exception
                MsgBox("No se ha podido eliminar el usuario")
                Exit Sub
            End Try
            Dim cmd7 As New SqlCommand("DELETE FROM DETALLEEMPLEADOS WHERE IDEMPLEADO = @id", ConexionPrivavia)
            cmd7.Parameters.AddWithValue("@id", Convert.ToString(LaID))
            Dim sda7 As New SqlDataAdapter(cmd7)
            Dim dt7 As New DataTable
            Try
                sda7.Fill(dt7)
            Catch ex As Exception
                MsgBox("No se ha podido eliminar los detalles del usuario")
                Exit Sub
            End Try
            ' Refreshes with whichever user filter cadenita holds at this point.
            Dim cmd8 As New SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
            cmd8.Parameters.AddWithValue("@grado", Convert.ToString(VarGrado))
            cmd8.Parameters.AddWithValue("@idusuario", IDEmpleado)
            Dim dt8 As New DataTable
            Dim sda8 As New SqlDataAdapter(cmd8)
            sda8.Fill(dt8)

            DataGridView3CDEM.DataSource = dt8
            DataGridView3CDEM.Columns(0).HeaderText = "ID"
            DataGridView3CDEM.Columns(0).Width = 50
            DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
            DataGridView3CDEM.Columns(1).Width = 150
            DataGridView3CDEM.Columns(2).HeaderText = "PASS"
            DataGridView3CDEM.Columns(2).Width = 100
            DataGridView3CDEM.Columns(3).HeaderText = "NIV"
            DataGridView3CDEM.Columns(3).Width = 50
            DataGridView3CDEM.Columns(4).HeaderText = "Email"
            DataGridView3CDEM.Columns(4).Width = 300
            DataGridView3CDEM.Columns(5).Visible = False
            DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
            DataGridView3CDEM.Columns(7).Visible = False
            DataGridView3CDEM.Columns(8).Visible = False
            DataGridView3CDEM.Columns(9).Visible = False

            For i As Integer = 0 To 7
                DataGridView3CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            If VarAcceso <> "10" Then
                For Each dgv As DataGridViewRow In DataGridView3CDEM.Rows
                    dgv.Cells("PASS").Value = New String("*", Convert.ToString(dgv.Cells("PASS").Value).Length)
                Next
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4CDEM.SelectedIndexChanged
        ' Each case copies its own item text, so Dpto equals the chosen department when it is one
        ' of these seven. Otherwise Dpto keeps its previous value.
        Select Case ComboBox4CDEM.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
            Case "Cocina"
                Dpto = "Cocina"
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "RRHH"
                Dpto = "RRHH"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"
        End Select
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2CDEM.Click
        If TextBox3CDEM.Text = "" Then
            MsgBox("Falta el nº SYDANIA")
            Exit Sub
        End If
        If TextBox11CDEM.Text = "" Then
            MsgBox("Falta el nombre de usuario")
            Exit Sub
        End If

        If TextBox1CDEM.Text = "" Then
            MsgBox("Falta la contraseña")
            Exit Sub
        End If
        If TextBox2CDEM.Text = "" Then
            MsgBox("Falta el correo")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim autorizzado = "N"
        If CheckBox1CDEM.Checked Then
            autorizzado = "S"
        End If
        Dim lA = ""
        ' Reads SelectedItem rather than Text, so the label must be an item in the list. Below
        ' level 10 the list holds only level 7, so the update stops at the check below unless
        ' level 7 is selected.
        Select Case ComboBox1CDEM.SelectedItem
            Case "Nivel 1 (Cesa y recepcion)"
                lA = "1"
            Case "Nivel 2 (pisosETT)"
                lA = "2"
            Case "Nivel 3 (educa)"
                lA = "3"
            Case "Nivel 4 (Cocina)"
                lA = "4"
            Case "Nivel 5 (Administracion)"
                lA = "5"
            Case "Nivel 8 (Restauracion)"
                lA = "8"
            Case "Nivel 10 (SUPERVISOR)"
                lA = "10"
            Case "Nivel 12 (RRHH)"
                lA = "12"
            Case "Nivel 6 (Comercial)"
                lA = "6"
            Case "Nivel 13 (pisosNH)"
                lA = "13"
            Case "Nivel 14 (pisosPP)"
                lA = "14"
            Case "Nivel 7 (Responsables en hoteles)"
                lA = "7"
            Case "Nivel 15 (Mantenimiento)"
                lA = "15"
            Case "Nivel 20 (Clientes)"
                lA = "20"
        End Select
        If lA = "" Then
            MsgBox("Nivel de acceso no seleccionado")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Select Case ComboBox4CDEM.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
            Case "Cocina"
                Dpto = "Cocina"
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "RRHH"
                Dpto = "RRHH"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"
        End Select
        ' PASS is in the update by default. Below level 10 it is left out when the box holds only
        ' asterisks, which is the mask copied from the grid, so the stored password is kept. For
        ' example, "****" leaves PASS as it was, while "abcd" writes it.
        Dim SCH = ", PASS = @pass"
        If VarAcceso <> "10" Then
            If TextBox1CDEM.Text = New String("*"c, TextBox1CDEM.Text.Length) Then
                SCH = ""
            End If

        End If
        valorcentro2 = CentroDeCiudad(ComboBox5CDEM.Text)

        Dim cmd11 As New SqlCommand("UPDATE EMPLEADO SET NOMBRE =@nombre, NivelAcceso = @nivel, correo = @correo,
        IDCLIENTE = @cliente,IDSUBCLIENTE = @subcliente, EMPRESA = '1', CENTRO = @centro, AUTORIZADO = @autorizado,DPTO = @dpto,convenio = @convenio, SYDANIA = @sydania  " & SCH & "
        where id= @id", ConexionPrivavia)
        cmd11.Parameters.AddWithValue("@nombre", TextBox11CDEM.Text)
        cmd11.Parameters.AddWithValue("@nivel", lA)
        cmd11.Parameters.AddWithValue("@correo", Trim(TextBox2CDEM.Text))
        cmd11.Parameters.AddWithValue("@cliente", If(Cli, ""))
        cmd11.Parameters.AddWithValue("@subcliente", If(CLI2, ""))
        cmd11.Parameters.AddWithValue("@centro", Convert.ToString(valorcentro2))
        cmd11.Parameters.AddWithValue("@autorizado", autorizzado)
        cmd11.Parameters.AddWithValue("@dpto", If(Dpto, ""))
        cmd11.Parameters.AddWithValue("@convenio", If(valorEmpresa, ""))
        cmd11.Parameters.AddWithValue("@sydania", TextBox3CDEM.Text)
        ' Always added, even when SCH has removed the PASS clause.
        cmd11.Parameters.AddWithValue("@pass", TextBox1CDEM.Text)
        cmd11.Parameters.AddWithValue("@id", Convert.ToString(LaID))

        Dim SDE As New SqlDataAdapter(cmd11)
        Dim TABEL As New DataTable
        Try
            SDE.Fill(TABEL)
        Catch ex As Exception
            MsgBox("No se ha podido eliminar el usuario usuario")
            Exit Sub
        End Try

        ' Refreshes with the current cadenita, which may be Load's level-7 filter or the grado
        ' filter set by an earlier insert.
        Dim cmd6 As New SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
        cmd6.Parameters.AddWithValue("@grado", Convert.ToString(VarGrado))
        cmd6.Parameters.AddWithValue("@idusuario", IDEmpleado)
        Dim dt6 As New DataTable
        Dim sda6 As New SqlDataAdapter(cmd6)
        sda6.Fill(dt6)

        DataGridView3CDEM.DataSource = dt6
        DataGridView3CDEM.Columns(0).HeaderText = "ID"
        DataGridView3CDEM.Columns(0).Width = 50
        DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
        DataGridView3CDEM.Columns(1).Width = 150
        DataGridView3CDEM.Columns(2).HeaderText = "PASS"
        DataGridView3CDEM.Columns(2).Width = 100
        DataGridView3CDEM.Columns(3).HeaderText = "NIV"
        DataGridView3CDEM.Columns(3).Width = 50
        DataGridView3CDEM.Columns(4).HeaderText = "Email"
        DataGridView3CDEM.Columns(4).Width = 300
        DataGridView3CDEM.Columns(5).Visible = False
        DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
        DataGridView3CDEM.Columns(7).Visible = False
        DataGridView3CDEM.Columns(8).Visible = False
        DataGridView3CDEM.Columns(9).Visible = False

        For i As Integer = 0 To 7
            DataGridView3CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        If VarAcceso <> "10" Then
            For Each dgv As DataGridViewRow In DataGridView3CDEM.Rows
                dgv.Cells("PASS").Value = New String("*", Convert.ToString(dgv.Cells("PASS").Value).Length)
            Next
        End If
        Me.Cursor = Cursors.Default
        ' Cleared after an update. The insert handler does not clear it.
        valorcentro2 = ""
    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
        ' Clears the editor so a new user can be typed. LaID and the SYDANIA box keep the last
        ' clicked user's values.
        TextBox1CDEM.Text = ""
        TextBox11CDEM.Text = ""
        TextBox2CDEM.Text = ""
        ComboBox1CDEM.Text = ""
        CheckBox1CDEM.Checked = False

    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5CDEM.SelectedIndexChanged
        ' Recalculates the centre on every city change. Grid 1 is reloaded only once primero is
        ' set, using the company code left by the company handler.
        valorCentro = CentroDeCiudad(ComboBox5CDEM.Text)

        If primero <> 0 Then
            dtLimpia3 = DataGridView1CDEM.DataSource
            If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

            Dim cmd As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro
                        order by clnombre", ConexionSYDANIA)
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dt2 As New DataTable
            Dim sda2 As New SqlDataAdapter(cmd)
            Try
                sda2.Fill(dt2)
                DataGridView1CDEM.Columns.Clear()
                DataGridView1CDEM.DataSource = dt2
                DataGridView1CDEM.Columns.Insert(0, celda)
                DataGridView1CDEM.Columns(1).Visible = False
                DataGridView1CDEM.Columns(2).Visible = False
                DataGridView1CDEM.Columns(3).HeaderText = "Cod"
                DataGridView1CDEM.Columns(3).Width = 40
                DataGridView1CDEM.Columns(4).HeaderText = "Cliente"
                DataGridView1CDEM.Columns(4).Width = 230
                DataGridView1CDEM.Columns(5).Visible = False
                DataGridView1CDEM.Columns(6).HeaderText = "Subcliente"
                DataGridView1CDEM.Columns(6).Width = 170
                For i As Integer = 0 To 6
                    DataGridView1CDEM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                Next

            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
        Me.Cursor = Cursors.Default
        primero = 1
    End Sub
    ''' <summary>
    ''' Object field that starts at 0 and becomes 1 after the first company or city change.
    ''' </summary>
    Dim primero = 0
    ''' <summary>
    ''' Centre code that the insert and update handlers compute from the city box just before
    ''' writing EMPLEADO.
    ''' </summary>
    Dim valorcentro2

    ''' <summary>The centre code of a city of the centre lists (ComboBox5CDEM here and in ControlDetalleEmpleados); any other city is centre 1.</summary>
    Friend Shared Function CentroDeCiudad(ciudad As String) As String
        ' Used by the row-click, company, city, insert and update handlers. The result is sent as
        ' text, for example "Bilbao" gives "48" and an empty box gives "1".
        Select Case ciudad
            Case "Madrid"
                Return "1"
            Case "Guadalajara"
                Return "19"
            Case "Malaga"
                Return "2"
            Case "Sevilla"
                Return "3"
            Case "Barcelona"
                Return "8"
            Case "Bilbao"
                Return "48"
            Case "Valencia"
                Return "46"
            Case Else
                Return "1"
        End Select
    End Function

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2CDEM.CheckedChanged
        ' Ticks or unticks "Sel" in every row of grid 1. If grid 1 has not been loaded yet it has
        ' no rows, and the loop does nothing.
        If CheckBox2CDEM.Checked Then
            For Each FILA As DataGridViewRow In DataGridView1CDEM.Rows
                Dim c = CType(FILA.Cells("sel"), DataGridViewCheckBoxCell)
                c.Value = True
            Next
        Else
            For Each FILA As DataGridViewRow In DataGridView1CDEM.Rows
                Dim c = CType(FILA.Cells("sel"), DataGridViewCheckBoxCell)
                c.Value = False
            Next
        End If
    End Sub

End Class
