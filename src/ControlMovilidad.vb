' Searches daily contract records by company, centre, client, sub-client, worker and sent status,
' and shows them in DataGridViewmov. For the rows selected there, it builds a PDF travel
' certificate with iTextSharp, mails it to each worker through System.Net.Mail and marks the
' matching records as sent. The combo boxes and lookup handlers write shared values into
' AsignacionVariables (company, centre, client), and the class fields carry the rest of the state
' between handlers. PictureBox8_Click turns the filter boxes into SQL fragments in
' AsignacionVariables.Cadena1 and quever, with their values in the filtro fields, which
' ComandoFiltro binds as parameters. PictureBox2_Click works on the grid rows left by that search
' and then re-runs the same stored query to refresh the sent flags, so a search must come before
' sending.
Imports System.Math
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO


Public Class ControlMovilidad
    Dim ClienteASacar As String = ""
    Dim cuenta As Integer = 0
    Dim maspag As Integer = 1
    Dim pag As Integer = 0
    Dim i As Integer
    Dim y As Integer
    Dim z As Integer
    Dim x As Integer
    Dim j As Integer
    Dim sal As String
    Dim sal2 As String
    ''' <summary>
    ''' Horizontal bounds, in PDF points, of a text column; PictureBox2_Click fills element 0 of its
    ''' local array and passes those bounds to SetSimpleColumn.
    ''' </summary>
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure
    Dim posi1 As Integer = 0
    Dim sELECpEDIDO As Integer = 0
    Dim FechaTra As String = ""
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim diasalt
    Dim messalt
    Dim anosalt
    Dim cadenitaA = ""
    Dim cadenita3 = ""
    ''' <summary>
    ''' Both connections stay closed between calls: SqlDataAdapter.Fill opens a closed connection
    ''' and closes it again afterwards, which is why no handler calls Open. Queries on
    ''' ConexionPrivavia reach clientes, cencli, trabajador and contraxref through three-part names
    ''' built from AsignacionVariables.ModoSG. Queries on ConexionSYDANIA name those tables
    ''' directly.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Receives the grid's current DataSource at the start of each search, so the old rows can be
    ''' emptied before the new table is bound.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim contaCOM2 As Integer = 0

    ''' <summary>
    ''' Fields with initialisers, such as celda declared just below, are created when the form is
    ''' constructed, before Load runs, so celda is already an instance here and only its name,
    ''' header and width are set.
    ''' </summary>
    Private Sub ControlMovilidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        celda.Name = "Sel"
        celda.HeaderText = "Env"
        celda.Width = 35
    End Sub
    Dim celda As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Start and end of the certificate period as day/month/year text, assembled from fixed
    ''' character positions of DateTimePicker3 and DateTimePicker4. Their ValueChanged handlers set
    ''' these fields, and PictureBox2_Click recomputes them before use.
    ''' </summary>
    Dim Fechainiparte As String
    Dim Fechasalparte As String

    ''' <summary>
    ''' Maps each company choice to the code stored in AsignacionVariables.valorEmpresa ("1", "3",
    ''' "5" or "6") and rebuilds the centre choices offered for it. The last case hides the centre
    ''' selector and does not touch AsignacionVariables.valorCentro, so later queries keep whatever
    ''' centre code was stored before.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Select Case ComboBox4.SelectedItem
            Case "ETT"
                AsignacionVariables.valorEmpresa = "1"
                Me.Label10.Visible = True
                Me.ComboBox2.Visible = True
                Me.ComboBox2.Items.Clear()
                Me.ComboBox2.Items.Add("Madrid")
                Me.ComboBox2.Items.Add("Malaga")
                Me.ComboBox2.Items.Add("Sevilla")
                Me.ComboBox2.Items.Add("Guadalajara")
            Case "OUTSOURCING"
                AsignacionVariables.valorEmpresa = "3"
                Me.Label10.Visible = True
                Me.ComboBox2.Visible = True
                Me.ComboBox2.Items.Clear()
                Me.ComboBox2.Items.Add("Madrid")
                Me.ComboBox2.Items.Add("Servicios internos")
            Case "ALDETALLE"
                AsignacionVariables.valorEmpresa = "5"
                Me.Label10.Visible = True
                Me.ComboBox2.Visible = True
                Me.ComboBox2.Items.Clear()
                Me.ComboBox2.Items.Add("Madrid")
                Me.ComboBox2.Items.Add("Malaga")
                Me.ComboBox2.Items.Add("Sevilla")
            Case "GALVONOR"
                AsignacionVariables.valorEmpresa = "6"
                Me.Label10.Visible = False
                Me.ComboBox2.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Translates the centre name into the code kept in AsignacionVariables.valorCentro; for
    ''' example, "Sevilla" stores "3". The same mapping is repeated in TextBox11_KeyPress,
    ''' TextBox8_TextChanged and PictureBox8_Click, so a new centre has to be added to every copy.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

        Select Case ComboBox2.SelectedItem
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
            Case "Servicios internos"
                AsignacionVariables.valorCentro = "99"
        End Select
    End Sub

    ''' <summary>
    ''' On Enter, validates the client code typed in TextBox11 and shows its name in TextBox8. An
    ''' empty box moves focus to the name search box TextBox8 instead. Users whose varAutorizado is
    ''' "S" skip the permission check. All other users need at least one DETALLEEMPLEADOS row whose
    ''' client, company and centre all match the current selection.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress

        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            Cursor = Cursors.WaitCursor

            If TextBox11.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8
            Else
                ' Re-reads the centre from ComboBox2, so the permission check and the lookup use
                ' the current selection even if ComboBox2_SelectedIndexChanged has not stored it
                ' yet.
                Select Case ComboBox2.SelectedItem
                    Case "Madrid"
                        AsignacionVariables.valorCentro = "1"
                    Case "Guadalajara"
                        AsignacionVariables.valorCentro = "19"
                    Case "Malaga"
                        AsignacionVariables.valorCentro = "2"
                    Case "Sevilla"
                        AsignacionVariables.valorCentro = "3"
                    Case "Servicios internos"
                        AsignacionVariables.valorCentro = "99"
                End Select
                Dim cuentaa As Integer = 0
                ' Each lookup starts a fresh sub-client condition. The @subN names produced by
                ' CondicionSubcliente restart at @sub0 only because the list is cleared here.
                cadenitaA = ""
                subclientesFiltro.Clear()
                If AsignacionVariables.varAutorizado = "S" Then
                    cuentaa = 1
                Else

                    ' Lists every client/sub-client pair assigned to the logged-in employee,
                    ' joined to clientes and cencli in the database chosen by ModoSG; the result
                    ' has one row per assigned sub-client.
                    Dim cmddd As New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    cmddd.Parameters.AddWithValue("@idempleado", "" & AsignacionVariables.IDEmpleado)
                    Dim adp4 As New SqlClient.SqlDataAdapter(cmddd)
                    Dim dt4 As New DataTable
                    Try
                        adp4.Fill(dt4)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' An employee with no assignments at all is stopped here, before any client
                    ' comparison takes place.
                    If dt4.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' Counts the assigned rows that match the typed code and the selected company
                    ' and centre, and ORs a @subN test for each one into cadenitaA. Example: two
                    ' matching rows with sub-client codes 4 and 7 give cadenitaA = "
                    ' cclCENTROCLIENTE = @sub0  or cclCENTROCLIENTE = @sub1 " and
                    ' subclientesFiltro = {"4", "7"}.
                    For i As Integer = 0 To dt4.Rows.Count - 1
                        If TextBox11.Text = Convert.ToString(dt4.Rows(i).Item("clcodigo")) And AsignacionVariables.valorEmpresa = Convert.ToString(dt4.Rows(i).Item("EMPRESA")) And AsignacionVariables.valorCentro = Convert.ToString(dt4.Rows(i).Item("centro")) Then
                            cuentaa = cuentaa + 1
                            If cadenitaA = "" Then
                                cadenitaA = CondicionSubcliente(dt4.Rows(i).Item("cclcentrocliente"))
                            Else
                                cadenitaA = cadenitaA & " or" & CondicionSubcliente(dt4.Rows(i).Item("cclcentrocliente"))
                            End If
                        End If
                    Next
                    If cuentaa = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    Else
                        ' Wraps the OR chain so it can follow other conditions, giving " AND ( ...
                        ' or ... )".
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If
                End If
                ' cuentaa is 1 for authorised users and the match count for everyone else, so
                ' reaching this point means the client may be looked up.
                If cuentaa > 0 Then
                    Try
                        ' Only unblocked clients of the selected company and centre qualify. When
                        ' no row comes back, Rows(0) throws and the outer Catch reports the client
                        ' as blocked or missing, so that message also covers a code that does not
                        ' exist.
                        Dim cmd2 As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" + AsignacionVariables.valorEmpresa + "' AND CLCENTRO = '" + AsignacionVariables.valorCentro + "' 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        cmd2.Parameters.AddWithValue("@codigo", TextBox11.Text)
                        Dim tb2 As New DataTable
                        Dim adp2 As New SqlClient.SqlDataAdapter(cmd2)
                        Try
                            adp2.Fill(tb2)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        TextBox8.Text = Convert.ToString(tb2.Rows(0).Item("CLNOMBRE"))
                        ' PictureBox8_Click takes the client filter value from
                        ' AsignacionVariables.Cli, not from the text box.
                        AsignacionVariables.Cli = Convert.ToString(tb2.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Cursor = Cursors.Default
                    e.Handled = True
                    Me.ActiveControl = ListBox3
                End If
            End If
        End If
        Cursor = Cursors.Default

    End Sub

    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click

        ' Captured first, because writing TextBox8.Text below raises TextBox8_TextChanged, which
        ' rebinds ListBox3 and can change its selection.
        AsignacionVariables.Cli = ListBox3.SelectedValue
        Cursor = Cursors.WaitCursor
        cadenitaA = ""
        subclientesFiltro.Clear()
        Dim cadenarara As Object


        Dim cmd As SqlClient.SqlCommand
        Dim cmd2 As SqlClient.SqlCommand
        If AsignacionVariables.varAutorizado = "S" Then
            ' For authorised users, every sub-client of the client in the selected company and
            ' centre is allowed. An empty result exits without any message.
            cmd2 = New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & AsignacionVariables.ModoSG & ".dbo.clientes
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = '" & AsignacionVariables.valorEmpresa & "' AND CLCENTRO = '" & AsignacionVariables.valorCentro & "'", ConexionPrivavia)
            cmd2.Parameters.AddWithValue("@cli", "" & AsignacionVariables.Cli)
            Dim adp11 As New SqlClient.SqlDataAdapter(cmd2)
            Dim dt11 As New DataTable
            Try
                adp11.Fill(dt11)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If dt11.Rows.Count = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Setting TextBox8 re-runs the name search and shows ListBox3 again when the name is
            ' longer than two characters. Hiding the list must therefore come after these
            ' assignments, or it would reappear.
            Me.TextBox8.Text = Convert.ToString(dt11.Rows(0).Item("CLNOMBRE"))
            Me.TextBox11.Text = Convert.ToString(dt11.Rows(0).Item("CLCODIGO"))
            ListBox3.Visible = False
            For i As Integer = 0 To dt11.Rows.Count - 1
                If TextBox11.Text = Convert.ToString(dt11.Rows(i).Item("clcodigo")) And AsignacionVariables.valorEmpresa = Convert.ToString(dt11.Rows(i).Item("CLEMPRESA")) And AsignacionVariables.valorCentro = Convert.ToString(dt11.Rows(i).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = CondicionSubcliente(dt11.Rows(i).Item("cclcentrocliente"))
                    Else
                        cadenitaA = cadenitaA & " or" & CondicionSubcliente(dt11.Rows(i).Item("cclcentrocliente"))
                    End If
                End If
            Next
        Else
            ' Adds the employee restriction to the WHERE clause so only sub-clients assigned to
            ' this user come back. The fragment ends in "and" so it joins the client condition
            ' that follows it.
            cadenarara = "idempleado = @idempleado and"

            cmd2 = New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & cadenarara & " idcliente = @cli and CLEMPRESA = '" & AsignacionVariables.valorEmpresa & "' AND CLCENTRO = '" & AsignacionVariables.valorCentro & "'", ConexionPrivavia)
            cmd2.Parameters.AddWithValue("@idempleado", "" & AsignacionVariables.IDEmpleado)
            cmd2.Parameters.AddWithValue("@cli", "" & AsignacionVariables.Cli)
            Dim adp11 As New SqlClient.SqlDataAdapter(cmd2)
            Dim dt11 As New DataTable
            Try
                adp11.Fill(dt11)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' In this branch an empty result means the employee has no assignment for this client,
            ' so it is reported as missing authorisation.
            If dt11.Rows.Count = 0 Then
                MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If
            Me.TextBox8.Text = Convert.ToString(dt11.Rows(0).Item("CLNOMBRE"))
            Me.TextBox11.Text = Convert.ToString(dt11.Rows(0).Item("CLCODIGO"))
            ListBox3.Visible = False
            For i As Integer = 0 To dt11.Rows.Count - 1
                If TextBox11.Text = Convert.ToString(dt11.Rows(i).Item("clcodigo")) And AsignacionVariables.valorEmpresa = Convert.ToString(dt11.Rows(i).Item("EMPRESA")) And AsignacionVariables.valorCentro = Convert.ToString(dt11.Rows(i).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = CondicionSubcliente(dt11.Rows(i).Item("cclcentrocliente"))
                    Else
                        cadenitaA = cadenitaA & " or" & CondicionSubcliente(dt11.Rows(i).Item("cclcentrocliente"))
                    End If
                End If
            Next
        End If


        ' With no allowed sub-clients, cadenitaA stays empty and the query below is not restricted
        ' by sub-client.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' Returns the client's unblocked sub-clients, where a null cclbloqueado counts as
        ' unblocked. Rows whose name equals one of the listed placeholder values, or contains one
        ' of the excluded fragments, are left out. cadenitaA is spliced in after the
        ' company/centre test, so every parameter name it contains must be bound on this command.
        cmd = New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = '" + AsignacionVariables.valorEmpresa + "' AND CLCENTRO = '" + AsignacionVariables.valorCentro + "' ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@cli", "" & AsignacionVariables.Cli)
        ' Parameter names are rebuilt from the list index to match the names CondicionSubcliente
        ' produced: element k is bound to @subk.
        For k As Integer = 0 To subclientesFiltro.Count - 1
            cmd.Parameters.AddWithValue("@sub" & k, subclientesFiltro(k))
        Next

        Dim tb As New DataTable
        Dim adp As New SqlClient.SqlDataAdapter(cmd)

        Try
            adp.Fill(tb)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ' State is reset on failure as well, so the next call starts again at @sub0.
            cadenitaA = ""
            subclientesFiltro.Clear()
            Exit Sub
        End Try


        ' DataSource is cleared before Items.Clear because a ComboBox does not allow its Items
        ' collection to be modified while it is bound.
        Me.ComboBox3.DataSource = Nothing
        Me.ComboBox3.Items.Clear()
        With Me.ComboBox3
            .DataSource = tb
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Blank text leaves no sub-client chosen, so PictureBox8_Click adds no sub-client
            ' filter until the user picks one.
            .Text = ""
        End With
        Cursor = Cursors.Default
        cadenitaA = ""
        subclientesFiltro.Clear()

    End Sub
    ''' <summary>
    ''' Keeps the search range in order. Day, month and year are cut from characters 1-2, 4-5 and
    ''' 7-10 of the value's text, which assumes a day/month/year display. They are reassembled as
    ''' year-month-day strings, whose plain string comparison follows date order. If the start is
    ''' now after the end, the end picker is moved to the start date. That assignment raises
    ''' DateTimePicker2_ValueChanged, which finds both dates equal and changes nothing, so the two
    ''' handlers do not loop.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        Dim cogerdiad As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim cogerdiah As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim cogermesd As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim cogermesh As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim coggeranod As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim coggeranoh As String = Mid(DateTimePicker2.Value, 7, 4)
        Dim agcd As String = coggeranod & cogermesd & cogerdiad
        Dim agch As String = coggeranoh & cogermesh & cogerdiah
        Dim fechacorrectadesde As String

        If agcd > agch Then
            fechacorrectadesde = cogerdiad & "/" & cogermesd & "/" & coggeranod
            DateTimePicker2.Value = fechacorrectadesde
        End If

    End Sub

    ''' <summary>
    ''' Runs the search. It rebuilds the company and centre codes from the combos, turns the
    ''' optional worker, client and sub-client boxes into SQL fragments in Cadena1 with matching
    ''' values in the filtro fields, picks the sent-status fragment in quever, and binds the result
    ''' to DataGridViewmov. PictureBox2_Click re-runs the same query from these stored fields after
    ''' sending, so they describe the last search until this handler runs again.
    ''' </summary>
    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        ListBox1.Visible = False
        ' Access level "7" must always name a client; other levels may search without one.
        If AsignacionVariables.VarAcceso = "7" Then
            If Me.TextBox11.Text = "" Then
                MsgBox("Falta poner el cliente")
                Exit Sub
            End If
        End If

        Cursor = Cursors.WaitCursor
        'aqui debemos de recoger los parametros de busqueda y buscar los datos con esos datos

        Select Case ComboBox4.SelectedItem
            Case "ETT"
                AsignacionVariables.valorEmpresa = "1"
            Case "OUTSOURCING"
                AsignacionVariables.valorEmpresa = "3"
            Case "ALDETALLE"
                AsignacionVariables.valorEmpresa = "5"
            Case "GALVONOR"
                AsignacionVariables.valorEmpresa = "6"
        End Select

        Select Case ComboBox2.SelectedItem
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
            Case "Servicios internos"
                AsignacionVariables.valorCentro = "99"
        End Select

        ' The previous result table is emptied before the new one replaces it. On the first search
        ' the grid has no source, and the Nothing check skips the clear.
        Me.dtLimpia = Me.DataGridViewmov.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        AsignacionVariables.USUARIOTXT = ""
        ' Only the first ten characters of the picker value's text are kept, which drops the time
        ' part. They are inserted as quoted literals into the FECHAINICIO range of the query.
        AsignacionVariables.USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)

        AsignacionVariables.USUARIOTXT2 = ""
        AsignacionVariables.USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)

        ' Fragments and their values are rebuilt from scratch on every search. A box left empty
        ' adds no fragment and leaves its filtro value as an empty string.
        AsignacionVariables.Cadena1 = ""
        cadenita3 = ""
        filtroTrabajador = ""
        filtroCliente = ""
        filtroSubcliente = ""
        If Me.TextBox1.Text <> "" Then
            AsignacionVariables.TTIALD = Me.TextBox1.Text
            filtroTrabajador = "" & AsignacionVariables.TTIALD
            If AsignacionVariables.Cadena1 = "" Then
                ' Each fragment names a parameter that ComandoFiltro always binds, so a fragment
                ' can be added here without touching the command-building code.
                AsignacionVariables.Cadena1 = " and idtrabajador = @idtrabajador"
            Else
                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " and idtrabajador = @idtrabajador"
            End If
        End If
        If TextBox11.Text <> "" Then
            ' The value comes from AsignacionVariables.Cli, set by TextBox11_KeyPress or
            ' ListBox3_Click; TextBox11 only decides whether a client filter is added.
            filtroCliente = "" & AsignacionVariables.Cli
            If AsignacionVariables.Cadena1 = "" Then
                AsignacionVariables.Cadena1 = " and idcliente = @idcliente"
            Else
                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " and idcliente = @idcliente"
            End If
        End If
        If Me.ComboBox3.Text <> "" Then
            ' SelectedValue is the sub-client code bound as ValueMember in ListBox3_Click.
            AsignacionVariables.CLI2 = Me.ComboBox3.SelectedValue
            filtroSubcliente = "" & AsignacionVariables.CLI2
            If AsignacionVariables.Cadena1 = "" Then
                AsignacionVariables.Cadena1 = " and idsubcliente = @idsubcliente "
            Else
                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " and idsubcliente = @idsubcliente "
            End If
        End If

        ' Status filter: CheckBox1 keeps unsent rows ('N'), CheckBox3 keeps sent ones ('S'), and
        ' CheckBox5 or no box keeps all rows. Later checks overwrite earlier ones, so CheckBox5
        ' would win over CheckBox3, and CheckBox3 over CheckBox1. The CheckedChanged handlers
        ' normally keep at most one box checked.
        quever = ""
        If CheckBox1.Checked = True Then
            quever = " and enviadocerti = 'N'"
        End If
        If CheckBox3.Checked = True Then
            quever = " and enviadocerti = 'S'"
        End If

        If CheckBox5.Checked = True Then
            quever = ""
        End If

        ' Groups by every listed column and takes max(ID), so rows that differ only in ID collapse
        ' into one grid row carrying the highest ID. Only contracts with no cxcausabaja and a
        ' planned end on or after a fixed cut-off are joined. Rows with ESTADO 'C' or 'F' are
        ' dropped, while a null ESTADO is kept. The CASE turns company codes into the three-letter
        ' labels that PictureBox2_Click uses to choose logos and text.
        Dim cmd As SqlClient.SqlCommand = ComandoFiltro("SELECT   distinct     max(RESTAURACION.ID) as ID, Case empresa
                         when '1' then 'ETT'
                         when '3' then 'OUT'
                         when '5' then 'ALD'
                         when '6' then 'RIA'
                         end as Empresa, RESTAURACION.ENVIADOCERTI,RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.CLIENTE, RESTAURACION.SUBCLIENTE, 
                         RESTAURACION.FECHAINICIO, idtrabajador,no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnombrecompleto, 
                         no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnif, no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.tremail, no3" & AsignacionVariables.ModoSG & ".dbo.cencli.ccldirec, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechaini, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechafinprev,nexo,LETRACONTRATO,trnombre
                         
                         FROM            RESTAURACION INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.trabajador ON RESTAURACION.EMPRESA = no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trempresa AND RESTAURACION.IDTRABAJADOR = no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trtrabajador INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.clientes ON RESTAURACION.EMPRESA = no3" & AsignacionVariables.ModoSG & ".dbo.clientes.clempresa AND RESTAURACION.CENTRO = no3" & AsignacionVariables.ModoSG & ".dbo.clientes.clcentro AND RESTAURACION.IDCLIENTE = no3" & AsignacionVariables.ModoSG & ".dbo.clientes.clcodigo INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.cencli ON no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclempresa = RESTAURACION.EMPRESA AND no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclcodigo = RESTAURACION.IDCLIENTE AND no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclcentrocliente = RESTAURACION.IDSUBCLIENTE AND 
                         RESTAURACION.CENTRO = no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclcentro INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.contraxref ON RESTAURACION.EMPRESA = no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxempresa AND RESTAURACION.CONTRATO = no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxcontrato AND 
                         RESTAURACION.IDTRABAJADOR = no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxtrabajador and (cxcausabaja is null) and cxfechafinprev >= '21/9/2020'
                         WHERE        (RESTAURACION.TIPOCONTRATO = 'diario de contrato') AND (FECHAINICIO >= '" & AsignacionVariables.USUARIOTXT & "' and FECHAINICIO <= '" & AsignacionVariables.USUARIOTXT2 & "') and ( ESTADO <> 'C' and ESTADO <> 'F' or ESTADO is null) 
                         and empresa = '" & AsignacionVariables.valorEmpresa & "'  and centro = '" & AsignacionVariables.valorCentro & "' " & AsignacionVariables.Cadena1 & " " & quever & "
                         

                         group by RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.CLIENTE, RESTAURACION.SUBCLIENTE, RESTAURACION.FECHAINICIO, no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnombrecompleto, 
                         no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnif, no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.tremail, no3" & AsignacionVariables.ModoSG & ".dbo.cencli.ccldirec, RESTAURACION.ENVIADOCERTI, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechaini, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechafinprev, 
                         no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechafinreal,EMPRESA,idtrabajador,nexo,LETRACONTRATO,trnombre
						 order by trnombrecompleto", ConexionPrivavia)


        Dim adp As New SqlClient.SqlDataAdapter(cmd)
        Dim dt As New DataTable

        Try
            adp.Fill(dt)
        Catch ex As Exception
            MsgBox("Error al buscar los trabajadores " & ex.Message & ")", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' Columns are addressed by position and follow the SELECT list: 0 ID, 1 Empresa, 2
        ' ENVIADOCERTI, 3 IDCLIENTE, 4 IDSUBCLIENTE, 5 CLIENTE, 6 SUBCLIENTE, 7 FECHAINICIO, 8
        ' idtrabajador, 9 trnombrecompleto, 10 trnif, 11 tremail, 12 ccldirec, 13 cxfechaini, 14
        ' cxfechafinprev, 15 nexo, 16 LETRACONTRATO, 17 trnombre. Reordering the SELECT means
        ' changing these indexes here and in the matching block of PictureBox2_Click.
        With DataGridViewmov
            Dim filas As Integer
            filas = dt.Rows.Count
            Me.DataGridViewmov.DataSource = dt
            DataGridViewmov.Columns(0).Visible = False
            DataGridViewmov.Columns(1).HeaderText = "Emp"
            DataGridViewmov.Columns(1).Width = 35
            DataGridViewmov.Columns(2).HeaderText = "Env"
            DataGridViewmov.Columns(2).Width = 30
            DataGridViewmov.Columns(3).HeaderText = "Cli"
            DataGridViewmov.Columns(3).Width = 35
            DataGridViewmov.Columns(4).Visible = False
            DataGridViewmov.Columns(5).HeaderText = "Cliente"
            DataGridViewmov.Columns(5).Width = 150
            DataGridViewmov.Columns(6).HeaderText = "Subcliente"
            DataGridViewmov.Columns(6).Width = 150
            DataGridViewmov.Columns(7).HeaderText = "Fecha"
            DataGridViewmov.Columns(7).Width = 75
            DataGridViewmov.Columns(8).HeaderText = "SYDANIA"
            DataGridViewmov.Columns(8).Width = 45
            DataGridViewmov.Columns(9).HeaderText = "Trabajador"
            DataGridViewmov.Columns(9).Width = 180
            DataGridViewmov.Columns(10).HeaderText = "DNI"
            DataGridViewmov.Columns(10).Width = 75
            DataGridViewmov.Columns(11).HeaderText = "Correo"
            DataGridViewmov.Columns(11).Width = 120
            DataGridViewmov.Columns(12).HeaderText = "Direccion"
            DataGridViewmov.Columns(12).Width = 150
            DataGridViewmov.Columns(13).HeaderText = "FInicio"
            DataGridViewmov.Columns(13).Width = 75
            DataGridViewmov.Columns(14).HeaderText = "Ffin"
            DataGridViewmov.Columns(14).Width = 75
            DataGridViewmov.Columns(15).Visible = False
            ' Column 16 is hidden whenever column 17 is visible, and nothing above hides column
            ' 17.
            DataGridViewmov.Columns(16).Visible = Not DataGridViewmov.Columns(17).Visible

            DataGridViewmov.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewmov.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewmov.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewmov.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Only the headers of columns 0 to 14 get the orange background.
            For i As Integer = 0 To 14
                DataGridViewmov.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' Colours the sent-flag cell: red for 'N', dark green with white text for 'S'. A null
            ' flag keeps the default style.
            For Each fila As DataGridViewRow In DataGridViewmov.Rows
                If Not fila.Cells("ENVIADOCERTI").Value Is DBNull.Value Then
                    If fila.Cells("ENVIADOCERTI").Value = "N" Then
                        fila.Cells("ENVIADOCERTI").Style.BackColor = Color.Red
                    End If
                    If fila.Cells("ENVIADOCERTI").Value = "S" Then
                        fila.Cells("ENVIADOCERTI").Style.BackColor = Color.DarkGreen
                        fila.Cells("ENVIADOCERTI").Style.ForeColor = Color.White
                    End If

                End If
            Next

        End With
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Client name search: from three characters on, it lists unblocked clients of the selected
    ''' company and centre whose name contains the text. Results go into ListBox3, showing CLNOMBRE
    ''' with CLCODIGO as the value that ListBox3_Click reads.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged

        If Len(Me.TextBox8.Text) > 2 Then
            Cursor = Cursors.Default
            ListBox3.Visible = True
            Me.TopMost = True
            Select Case ComboBox2.SelectedItem
                Case "Madrid"
                    AsignacionVariables.valorCentro = "1"
                Case "Guadalajara"
                    AsignacionVariables.valorCentro = "19"
                Case "Malaga"
                    AsignacionVariables.valorCentro = "2"
                Case "Sevilla"
                    AsignacionVariables.valorCentro = "3"
                Case "Servicios internos"
                    AsignacionVariables.valorCentro = "99"
            End Select
            ' The text is a parameter wrapped in % on both sides inside the SQL, so it matches
            ' anywhere in the name. Any % or _ typed by the user still acts as a LIKE wildcard.
            Dim cmd2 As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" + AsignacionVariables.valorEmpresa + "' AND CLCENTRO = '" + AsignacionVariables.valorCentro + "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            cmd2.Parameters.AddWithValue("@nombre", Me.TextBox8.Text)

            Dim tb2 As New DataTable
            Dim adp2 As New SqlClient.SqlDataAdapter(cmd2)

            Try
                adp2.Fill(tb2)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            With Me.ListBox3
                .DataSource = tb2
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"

            End With

            Cursor = Cursors.Default

        End If

    End Sub
    ''' <summary>
    ''' Puts the clicked worker code into TextBox1, the worker filter used by PictureBox8_Click, and
    ''' looks up the full name for TextBox2 within the selected company. Writing TextBox2 raises
    ''' TextBox2_TextChanged, which shows ListBox1 and re-runs the name search, so ListBox1 is
    ''' hidden only after that assignment.
    ''' </summary>
    Private Sub ListBox1_Click(sender As System.Object, e As System.EventArgs) Handles ListBox1.Click
        AsignacionVariables.ResTrabajadorSYDANIA = ListBox1.SelectedValue
        Me.TextBox1.Text = AsignacionVariables.ResTrabajadorSYDANIA


        Cursor = Cursors.WaitCursor
        Dim cmd2 As New SqlClient.SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = '" + AsignacionVariables.valorEmpresa + "'", ConexionSYDANIA)
        cmd2.Parameters.AddWithValue("@trabajador", Me.TextBox1.Text)

        Dim adp2 As New SqlClient.SqlDataAdapter(cmd2)
        Dim tb2 As New DataTable

        Try
            adp2.Fill(tb2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' An unknown code leaves the list open and TextBox2 unchanged.
        If tb2.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        Me.TextBox2.Text = Convert.ToString(tb2.Rows(0).Item("TRNOMBRECOMPLETO"))
        Me.ListBox1.Visible = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Worker name search: from four characters on, it lists workers of the selected company that
    ''' are not structure staff and not blocked, and whose full name contains the text. The N'%'
    ''' literals keep the pattern Unicode. TopMost is set on every change, including changes below
    ''' the threshold.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged

        Me.TopMost = True
        If Len(Me.TextBox2.Text) > 3 Then
            ListBox1.Visible = True
            Cursor = Cursors.WaitCursor
            Dim cmd2 As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '" + AsignacionVariables.valorEmpresa + "' 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            cmd2.Parameters.AddWithValue("@nombre", Me.TextBox2.Text)
            Dim tb2 As New DataTable
            Dim adp2 As New SqlClient.SqlDataAdapter(cmd2)
            Try
                adp2.Fill(tb2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            With Me.ListBox1
                .DataSource = tb2
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Mirror of DateTimePicker1_ValueChanged: when the end date moves before the start, the start
    ''' picker is set to the end date. The re-raised DateTimePicker1 handler then finds the two
    ''' dates equal and stops.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        Dim cogerdiad As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim cogerdiah As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim cogermesd As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim cogermesh As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim coggeranod As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim coggeranoh As String = Mid(DateTimePicker2.Value, 7, 4)
        Dim agcd As String = coggeranod & cogermesd & cogerdiad
        Dim agch As String = coggeranoh & cogermesh & cogerdiah
        Dim fechacorrectadesde As String
        If agch < agcd Then
            fechacorrectadesde = cogerdiah & "/" & cogermesh & "/" & coggeranoh
            DateTimePicker1.Value = fechacorrectadesde
        End If

    End Sub


    ''' <summary>
    ''' The three status boxes behave like radio buttons: checking one clears the other two.
    ''' Clearing raises their CheckedChanged handlers, but only the Checked = True branch acts, so
    ''' the chain stops there.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            CheckBox1.Checked = False
            CheckBox3.Checked = False
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox1.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            CheckBox5.Checked = False
            CheckBox3.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Caps the certificate start at the last date named in the message; the string on the right is
    ''' converted to a Date for the comparison. After the reset, the picker raises this handler
    ''' again with the capped value, which passes the check and runs the ordering below. Exit Sub
    ''' here therefore does not skip that work.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged

        If DateTimePicker3.Value > "1/6/2021" Then
            MsgBox("La fecha no puede ser mayor del dia 1/6/2021")
            DateTimePicker3.Value = CDate("1/6/2021")
            Exit Sub
        End If
        Dim cogerdiad As String = Mid(DateTimePicker3.Value, 1, 2)
        Dim cogerdiah As String = Mid(DateTimePicker4.Value, 1, 2)
        Dim cogermesd As String = Mid(DateTimePicker3.Value, 4, 2)
        Dim cogermesh As String = Mid(DateTimePicker4.Value, 4, 2)
        Dim coggeranod As String = Mid(DateTimePicker3.Value, 7, 4)
        Dim coggeranoh As String = Mid(DateTimePicker4.Value, 7, 4)
        Dim agcd As String = coggeranod & cogermesd & cogerdiad
        Dim agch As String = coggeranoh & cogermesh & cogerdiah
        Dim fechacorrectadesde As String
        ' Stores the start as day/month/year text, the same form PictureBox2_Click prints on the
        ' certificate.
        Fechainiparte = cogerdiad & "/" & cogermesd & "/" & coggeranod

        ' If the start passes the end, the end picker follows it, and DateTimePicker4's handler
        ' then sets Fechasalparte to the same date.
        If agcd > agch Then
            fechacorrectadesde = cogerdiad & "/" & cogermesd & "/" & coggeranod
            DateTimePicker4.Value = fechacorrectadesde
        End If


    End Sub

    ''' <summary>
    ''' Same cap and ordering rule for the end of the certificate period. Here the start picker is
    ''' pulled back when the end moves before it.
    ''' </summary>
    Private Sub DateTimePicker4_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker4.ValueChanged

        If DateTimePicker4.Value > "1/6/2021" Then
            MsgBox("La fecha no puede ser mayor del dia 1/6/2021")
            DateTimePicker4.Value = CDate("1/6/2021")
            Exit Sub
        End If
        Dim cogerdiad As String = Mid(DateTimePicker3.Value, 1, 2)
        Dim cogerdiah As String = Mid(DateTimePicker4.Value, 1, 2)
        Dim cogermesd As String = Mid(DateTimePicker3.Value, 4, 2)
        Dim cogermesh As String = Mid(DateTimePicker4.Value, 4, 2)
        Dim coggeranod As String = Mid(DateTimePicker3.Value, 7, 4)
        Dim coggeranoh As String = Mid(DateTimePicker4.Value, 7, 4)
        Dim agcd As String = coggeranod & cogermesd & cogerdiad
        Dim agch As String = coggeranoh & cogermesh & cogerdiah
        Dim fechacorrectadesde As String
        Fechasalparte = cogerdiah & "/" & cogermesh & "/" & coggeranoh

        If agch < agcd Then
            fechacorrectadesde = cogerdiah & "/" & cogermesh & "/" & coggeranoh
            DateTimePicker3.Value = fechacorrectadesde

        End If

    End Sub
    ''' <summary>
    ''' Status condition appended to the search query. It is kept as a field so the refresh in
    ''' PictureBox2_Click applies the same condition.
    ''' </summary>
    Dim quever = ""
    Dim filtroTrabajador As String = ""
    Dim filtroCliente As String = ""
    Dim filtroSubcliente As String = ""
    Dim subclientesFiltro As New System.Collections.Generic.List(Of String)

    Private Function CondicionSubcliente(valor As Object) As String
        Dim nombre As String = "@sub" & subclientesFiltro.Count
        subclientesFiltro.Add(Convert.ToString(valor))
        Return " cclCENTROCLIENTE = " & nombre & " "
    End Function

    ''' <summary>
    ''' Wraps the query text and always binds all three filter parameters from the filtro fields.
    ''' SQL Server accepts declared parameters that the text never uses, so the same command serves
    ''' any combination of filters in Cadena1.
    ''' </summary>
    Private Function ComandoFiltro(texto As String, conexion As SqlClient.SqlConnection) As SqlClient.SqlCommand
        Dim comando As New SqlClient.SqlCommand(texto, conexion)
        comando.Parameters.AddWithValue("@idtrabajador", filtroTrabajador)
        comando.Parameters.AddWithValue("@idcliente", filtroCliente)
        comando.Parameters.AddWithValue("@idsubcliente", filtroSubcliente)
        Return comando
    End Function

    ''' <summary>
    ''' Sends a certificate for each selected grid row. For each row it works out the period,
    ''' rejects open-ended contracts when contract dates are requested, writes a PDF next to the
    ''' executable and mails it to the worker. Only if the mail went out does it mark the matching
    ''' Restauracion rows as sent. Afterwards it re-runs the last search from the stored filter
    ''' fields to refresh the flags, and reports whether any mail failed.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        Cursor = Cursors.WaitCursor


        Dim cogerdiad As String = Mid(DateTimePicker3.Value, 1, 2)
        Dim cogerdiah As String = Mid(DateTimePicker4.Value, 1, 2)
        Dim cogermesd As String = Mid(DateTimePicker3.Value, 4, 2)
        Dim cogermesh As String = Mid(DateTimePicker4.Value, 4, 2)
        Dim coggeranod As String = Mid(DateTimePicker3.Value, 7, 4)
        Dim coggeranoh As String = Mid(DateTimePicker4.Value, 7, 4)
        ' Period text is recomputed from the pickers here, so the certificate uses their current
        ' values.
        Fechasalparte = cogerdiah & "/" & cogermesh & "/" & coggeranoh
        Fechainiparte = cogerdiad & "/" & cogermesd & "/" & coggeranod

        Dim cantidadmarcadas As Integer = 0
        Dim hayErrores As Boolean = False
        ' Selected rows are counted first so the progress bar maximum equals the number of rows
        ' handled by the second loop.
        For i As Integer = 0 To DataGridViewmov.Rows.Count - 1
            If DataGridViewmov.Rows(i).Selected = True Then
                cantidadmarcadas = cantidadmarcadas + 1
            End If
        Next

        Label8.Visible = True
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = cantidadmarcadas
        ProgressBar1.Value = 0

        For i As Integer = 0 To DataGridViewmov.Rows.Count - 1
            If DataGridViewmov.Rows(i).Selected = True Then
                ' Cells are read by column name here, so this loop does not depend on the
                ' positional indexes used for the headers.
                Dim clientee = Trim(DataGridViewmov.Rows(i).Cells("cliente").Value)
                Dim traby = Trim(DataGridViewmov.Rows(i).Cells("trnombrecompleto").Value)
                Dim fechainicio As String
                Dim fechafin As String
                ' With CheckBox2, the period ends at the contract's planned end: the first ten
                ' characters of cxfechafinprev's text, dropping the time. Otherwise both ends come
                ' from DateTimePicker3 and DateTimePicker4. The start comes from the picker in
                ' both cases.
                If CheckBox2.Checked = True Then
                    fechainicio = Fechainiparte
                    fechafin = Mid(DataGridViewmov.Rows(i).Cells("cxfechafinprev").Value, 1, 10)
                Else
                    fechainicio = Fechainiparte
                    fechafin = Fechasalparte
                End If


                Dim dnii = Trim(DataGridViewmov.Rows(i).Cells("trnif").Value)
                Dim direcc = Trim(DataGridViewmov.Rows(i).Cells("ccldirec").Value)
                Dim correoj = Trim(DataGridViewmov.Rows(i).Cells("tremail").Value)
                Dim empresa = Trim(DataGridViewmov.Rows(i).Cells("empresa").Value)
                Dim idk = Trim(DataGridViewmov.Rows(i).Cells("id").Value)
                Dim nexom = Trim(DataGridViewmov.Rows(i).Cells("nexo").Value)
                Dim LETRAS = Trim(DataGridViewmov.Rows(i).Cells("LETRACONTRATO").Value)
                Dim Hai = Trim(DataGridViewmov.Rows(i).Cells("trnombre").Value)

                ' Contract dates are allowed only when LETRACONTRATO is "S", "D" or "M". Any other
                ' letter shows a message and skips the PDF, mail and update, but still advances
                ' the progress bar. This case does not set hayErrores.
                If Me.CheckBox2.Checked And (LETRAS <> "S" And LETRAS <> "D" And LETRAS <> "M") Then
                    MsgBox("NO SE LE PUEDE HACER EL PARTE CON FECHAS DEL CONTRATO A " & traby & " PORQUE TIENE UN CONTRATO INDEFINIDO O FIN DE OBRA", MsgBoxStyle.Critical)
                Else
                    ' A4 page with zero document margins; all placement comes from the ColumnText
                    ' bounds set further down.
                    Dim Doc As New Document(PageSize.A4, 0, 0, 0, 0)


                    'DEFINICIÓN DE RUTA PARA EL FICHERO PDF
                    Dim gCarpetaDestino As String = My.Application.Info.DirectoryPath.ToString
                    ' One file per row ID in the application folder. FileMode.Create overwrites an
                    ' earlier certificate with the same ID.
                    Dim gNombreDocumento As String = gCarpetaDestino & "\Certificado desplazamiento " & idk & ".pdf"
                    Dim gColumnas(1) As stColumna
                    Dim prob As Integer = 0
                    Dim Contador As Integer = 0
                    Dim gWriter As PdfWriter
                    Dim gContenido As PdfContentByte

                    Try
                        ' Instanciar objeto PdfWriter
                        '******************************************************************
                        Dim gFichero As New FileStream(gNombreDocumento, FileMode.Create, FileAccess.Write, FileShare.None)
                        ' PdfWriter ties the document to the open file stream, so Doc must be
                        ' opened before any content is added and closed to finish the file.
                        gWriter = PdfWriter.GetInstance(Doc, gFichero)
                        '******************************************************************

                        If Doc.IsOpen Then Doc.Close()
                        Doc.Open()
                        Doc.NewPage()

                        ' DirectContent is the page canvas the ColumnText below draws on.
                        gContenido = gWriter.DirectContent

                        ' comando para imprimir texto en el PDF
                        '********************************************************
                        Dim gTexto1 As New ColumnText(gContenido)
                        '********************************************************

                        Dim gTexto3 As New ColumnText(gContenido)
                        ' Today's date in the long format of the current culture, printed after
                        ' the place line.
                        Dim fechaactudos As String = Format(Date.Now, "Long Date")

                        ' definición de las columnas
                        '****************************************************
                        gColumnas(0).MargenIzquierdo = 60
                        gColumnas(0).MargenDerecho = 530
                        ' ****************************************************

                        Dim Jpg As iTextSharp.text.Image
                        Dim Jpg2 As iTextSharp.text.Image
                        ' AQUI metemos los logos
                        '****************************************************
                        '****************************************************
                        If empresa <> "RIA" Then
                            Jpg = ImagenPDF.GetInstance(My.Resources.logopegatina2, System.Drawing.Imaging.ImageFormat.Png)
                        Else
                            Jpg = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Jpeg)
                        End If
                        ' ****************************************************

                        Dim Color = New BaseColor(218, 141, 27)
                        ' insertar imágen en el PDF:
                        'si necesitáramos centrar la foto, y como su ancho máximo es 579 (A4 en 72 ppp) le dejaríamos unos márgenes de 15 puntos por la izquierda.
                        '****************************************************
                        Jpg.Alignment = iTextSharp.text.Image.LEFT_ALIGN
                        ' ****************************************************
                        Jpg.ScalePercent(8.7)
                        If empresa <> "RIA" Then
                            Jpg2 = ImagenPDF.GetInstance(My.Resources.firmaS, System.Drawing.Imaging.ImageFormat.Jpeg)
                            Jpg2.ScalePercent(14.7)
                            ' Chunk(image, 0, y) places the logo with a vertical offset of y
                            ' points. The other branch uses a larger offset and adds a line break
                            ' to make room.
                            gTexto1.AddElement(New iTextSharp.text.Chunk(Jpg, 0, -70))
                        Else
                            Jpg2 = ImagenPDF.GetInstance(My.Resources.firmaR, System.Drawing.Imaging.ImageFormat.Jpeg)
                            Jpg2.ScalePercent(30.7)

                            gTexto1.AddElement(New iTextSharp.text.Chunk(Jpg, 0, -130))
                            gTexto1.AddElement(Chunk.NEWLINE)
                        End If
                        Jpg2.Alignment = iTextSharp.text.Image.MIDDLE_ALIGN
                        gTexto1.Alignment = Element.ALIGN_JUSTIFIED

                        gTexto1.AddElement(New Paragraph("                                                                                                   Gruposherco", FontFactory.GetFont("Helvetica", 10, Color)))

                        gTexto1.AddElement(New Paragraph("                                                                                                   Tel 91 000 0000", FontFactory.GetFont("Helvetica", 10)))

                        gTexto1.AddElement(New Paragraph("                                                                                                   www.empresa.example", FontFactory.GetFont("Helvetica", 10)))
                        gTexto1.AddElement(New Paragraph("                                                                                                   comunicaciones@empresa.example", FontFactory.GetFont("Helvetica", 10)))
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(New Paragraph("         CERTIFICADO ACREDITATIVO INDIVIDUAL DE NECESIDAD DE", FontFactory.GetFont("Helvetica", 13)))
                        gTexto1.AddElement(New Paragraph("            DESPLAZAMIENTO PERSONAL POR MOTIVOS LABORALES", FontFactory.GetFont("Helvetica", 13)))
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(New Paragraph("Orden 926/2020, de 25 de octubre, de la consejería de sanidad, por la que se adoptan medidas específicas temporales y excepcionales por razón de salud pública para la contención del covid-19 en núcleos de población correspondientes a determinadas zonas básicas de salud, como consecuencia de la evolución epidemiológica.", FontFactory.GetFont("Helvetica", 12)))
                        gTexto1.Alignment = Element.ALIGN_JUSTIFIED
                        gTexto1.AddElement(Chunk.NEWLINE)
                        ' A label other than the four listed prints no company paragraph.
                        Select Case empresa
                            Case "RIA"
                                gTexto1.AddElement(New Paragraph("La GALVONOR DREAMS S.L., con CIF: B00000001 y representada por D. JUAN GARCIA LOPEZ con DNI: 00000000T realiza el presente documento para la acreditación del desplazamiento personal por motivos laborales.", FontFactory.GetFont("Helvetica", 12)))
                            Case "OUT"
                                gTexto1.AddElement(New Paragraph("La PRIVAVIA OUTSOURCING, con CIF: B00000002 y representada por D. JUAN GARCIA LOPEZ con DNI: 00000000T realiza el presente documento para la acreditación del desplazamiento personal por motivos laborales.", FontFactory.GetFont("Helvetica", 12)))
                            Case "ETT"
                                gTexto1.AddElement(New Paragraph("La PRIVAVIA STAFF HOTEL ETT, con CIF: B00000003 y representada por D. JUAN GARCIA LOPEZ con DNI: 00000000T realiza el presente documento para la acreditación del desplazamiento personal por motivos laborales.", FontFactory.GetFont("Helvetica", 12)))
                            Case "ALD"
                                gTexto1.AddElement(New Paragraph("La PRIVAVIA AL DETALLE, con CIF: B00000004 y representada por D. JUAN GARCIA LOPEZ con DNI: 00000000T realiza el presente documento para la acreditación del desplazamiento personal por motivos laborales.", FontFactory.GetFont("Helvetica", 12)))
                        End Select
                        gTexto1.Alignment = Element.ALIGN_JUSTIFIED
                        gTexto1.AddElement(Chunk.NEWLINE)
                        ' Worker name, ID number, client name and address come straight from the
                        ' grid row. The period is printed exactly as built above, with no
                        ' reformatting.
                        gTexto1.AddElement(New Paragraph("- Que D. " & traby & ", con DNI, " & dnii & _
                                                         ", presta sus servicios como trabajador/a " & _
                                                         "de nuestra empresa, debiendo desplazarse desde el día " & fechainicio & " hasta el " & fechafin & " desde su domicilio  " & _
                                                         "hasta la ubicación de trabajo en " & clientee & _
                                                         " en " & direcc & "", FontFactory.GetFont("Helvetica", 12)))
                        gTexto1.Alignment = Element.ALIGN_JUSTIFIED
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(New Paragraph("- Que se expide el presente certificado a los efectos de que D: " & traby & _
                                                         " pueda acreditar ante las autoridades competentes la realidad " & _
                                                         "de sus obligaciones laborales y la necesidad de realizar los " & _
                                                         "desplazamientos señalados, de conformidad orden 926/2020, de 25 de octubre, DE LA" & _
                                                         " CONSEJERÍA DE SANIDAD ante la situación de crisis sanitaria ocasionada por el SARSCoV-2.", FontFactory.GetFont("Helvetica", 12)))
                        gTexto1.Alignment = Element.ALIGN_JUSTIFIED
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(New Paragraph("En Madrid a " & fechaactudos & " ", FontFactory.GetFont("Helvetica", 12)))
                        gTexto1.AddElement(Chunk.NEWLINE)
                        gTexto1.AddElement(New Paragraph("                                        Firma y sello del representante empresarial", FontFactory.GetFont("Helvetica", 10)))

                        gTexto1.AddElement(Jpg2)

                        ' The text column spans x from 60 to 530 points and y from 80 up to the
                        ' page top, with 20-point leading. Go() lays out the queued elements
                        ' within these bounds on the single page opened above.
                        gTexto1.SetSimpleColumn(gColumnas(0).MargenDerecho, 80, gColumnas(0).MargenIzquierdo, _
                                                Doc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)
                        Contador = gTexto1.Go()
                        Doc.Close()
                        ' iTextSharp.LGPLv2.Core leaves the stream open on Close; the mail below attaches the file.
                        gFichero.Close()

                    Catch ex As Exception
                        ' On failure the partial file is closed and deleted, then a new exception
                        ' is thrown. It is not caught in this handler, so the loop stops: later
                        ' selected rows are not processed, the grid refresh does not run and the
                        ' progress bar stays visible.
                        If File.Exists(gNombreDocumento) Then
                            If Doc.IsOpen Then
                                Doc.Close()
                            End If
                            My.Application.DoEvents()
                            File.Delete(gNombreDocumento)
                        End If
                        Throw New System.Exception("Error al generar archivo PDF" & _
                                                   " (" & ex.Message & ")")

                    Finally
                        gContenido = Nothing
                        gWriter = Nothing
                        Doc = Nothing
                    End Try

                    Dim fotoA As String = "http://www.empresa.example/wp-content/uploads/2020/09/cumple.jpg"
                    Dim fotoB As String = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                    Dim fotoC As String = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                    Dim fotoD As String = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
                    Dim largo As String = "800"
                    Dim medio As String = "500"
                    Dim ancho As String = "800"
                    Dim tamanyo2 As String = "200"
                    Dim ventana As String = "_blank"
                    Dim politica As String = "http://www.empresa.example/politica-de-privacidad/"
                    Dim tamanyo As String = "1"
                    Dim posAntiguedad As String = ""
                    Dim diasCoti As String = ""
                    Dim mss As String = ""
                    ' Server, port and password come from My.Settings, and SSL is switched on for
                    ' the connection.
                    Dim smtp As New System.Net.Mail.SmtpClient()
                    Dim correo As New System.Net.Mail.MailMessage()
                    ' The attachment reads the PDF written above. Disposing correo after sending
                    ' also releases the file, which stays on disk.
                    Dim adjunto As New System.Net.Mail.Attachment(gNombreDocumento)

                    With smtp
                        .Port = My.Settings.SmtpPort
                        .Host = My.Settings.MailEmpresa
                        .Credentials = New System.Net.NetworkCredential("comunicaciones@empresa.example", My.Settings.ClaveCorreoComunicaciones)
                        .EnableSsl = True
                    End With

                    With correo
                        .From = New System.Net.Mail.MailAddress("comunicaciones@empresa.example")
                        ' The worker's email from the grid is the only direct recipient; the
                        ' sender address receives a blind copy of every message.
                        .To.Add(Trim(correoj))
                        .Bcc.Add("comunicaciones@empresa.example")
                        .Subject = "Certificado de desplazamiento "
                        ' ISO-8859-1 body encoding covers the accented Spanish text.
                        .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")

                        .Body = "<strong>Buenas " & Trim(Hai) & _
                      "., en esta ocasión nos ponemos en contacto contigo para adjuntarte el justificante de movilidad. <br/>En el caso de que veas cualquier error díselo a tu coordinador/a para poder subsanarlo." & _
                    "<br/>Para cualquier cosa que necesites, estamos a tu disposición. <br/><br/>Gracias por confiar en nosotros.<br/><br/>"
                        ' Appends the banner image and the legal notice after the greeting;
                        ' IsBodyHtml below makes mail clients render these tags.
                        .Body = .Body + "</TABLE>" & "<font size = " & tamanyo & "><font face= " & Chr(34) & "Verdana, Arial, Helvetica, sans-serif" & Chr(34) & "<font color = " & Chr(34) & "Teal" & Chr(34) & "><font style = " & Chr(34) & "font-style: italic" & Chr(34) & "<br/>" & "<img src= " & fotoB & " height=" & tamanyo2 & " width=" & ancho & " /><br/>AVISO<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje.<br/><br/>PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example</strong>"

                        .IsBodyHtml = True
                        .Priority = System.Net.Mail.MailPriority.Normal
                        .Attachments.Add(adjunto)
                    End With

                    ' Send failures are reported per worker and recorded in hayErrores, and the
                    ' loop goes on with the next row. That record stays unsent, because the update
                    ' block below runs only when enviado is True.
                    Dim enviado As Boolean = True
                    Try
                        smtp.Send(correo)
                    Catch ex As Exception
                        enviado = False
                        hayErrores = True
                        MsgBox("No se ha podido enviar el correo a " & traby & " (" & ex.Message & ")", MsgBoxStyle.Critical)

                    End Try


                    correo.Dispose()
                    If enviado Then
                    ' Aqui actualizamos en el contrato o en las tardes el enviado del parte de desplazamiento
                    '******************************************************************************************


                    If CheckBox2.Checked = True Then


                        ' Contract-date mode marks every daily-contract row that shares this nexo
                        ' as sent, whatever its date.
                        Dim cmksss As New SqlClient.SqlCommand("update Restauracion
                                    set enviadocerti = 'S'
                                    from Restauracion
                                    where nexo = @nexo and tipocontrato = 'diario de contrato'", ConexionPrivavia)
                        cmksss.Parameters.AddWithValue("@nexo", nexom)


                        Dim adp5 As New SqlClient.SqlDataAdapter(cmksss)
                        Dim dt5 As New DataTable

                        ' Fill executes the UPDATE; no result set comes back, so dt5 stays empty.
                        adp5.Fill(dt5)
                    Else
                        ' Day count between the period ends, parsed by CDate from the text built
                        ' above using the current culture. Equal ends give 0, and then only the
                        ' row with this ID is marked. Any other count marks every row of the nexo
                        ' whose FECHAINICIO falls inside the period.
                        Dim diffDay = DateDiff(DateInterval.Day, CDate(fechainicio), CDate(fechafin))


                        If diffDay = 0 Then

                            Dim cmksss As New SqlClient.SqlCommand("update Restauracion
                                    set enviadocerti = 'S'
                                    from Restauracion
                                    where id = @id", ConexionPrivavia)
                            cmksss.Parameters.AddWithValue("@id", idk)


                            Dim adp5 As New SqlClient.SqlDataAdapter(cmksss)
                            Dim dt5 As New DataTable

                            adp5.Fill(dt5)

                        Else


                            Dim cmksss As New SqlClient.SqlCommand("update Restauracion
                                    set enviadocerti = 'S'
                                    from Restauracion
                                    where nexo = @nexo and tipocontrato = 'diario de contrato' and (fechainicio >= @fechainicio and fechainicio <= @fechafin)", ConexionPrivavia)
                            cmksss.Parameters.AddWithValue("@nexo", nexom)
                            ' The dates go in as text parameters, so SQL Server converts them to
                            ' dates using the session's date format settings.
                            cmksss.Parameters.AddWithValue("@fechainicio", fechainicio)
                            cmksss.Parameters.AddWithValue("@fechafin", fechafin)


                            Dim adp5 As New SqlClient.SqlDataAdapter(cmksss)
                            Dim dt5 As New DataTable

                            adp5.Fill(dt5)
                        End If


                    End If
                    End If
                End If
                ' Advanced for every selected row, whether sent or not; DoEvents lets the bar and
                ' label repaint during the loop. Example: after the third of four rows, CLng(3 *
                ' 100 / 4) shows "75 %".
                ProgressBar1.Value = ProgressBar1.Value + 1
                My.Application.DoEvents()
                Label8.Text = CLng((ProgressBar1.Value * 100) / ProgressBar1.Maximum) & " %"
            End If
        Next


        ' Same query as the search in PictureBox8_Click, built from the filter fields and
        ' AsignacionVariables values stored by that search. The grid therefore shows the new sent
        ' flags under the same criteria, and both copies of the query must change together.
        Dim cmd As SqlClient.SqlCommand = ComandoFiltro("SELECT   distinct     max(RESTAURACION.ID) as ID, Case empresa
                         when '1' then 'ETT'
                         when '3' then 'OUT'
                         when '5' then 'ALD'
                         when '6' then 'RIA'
                         end as Empresa, RESTAURACION.ENVIADOCERTI,RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.CLIENTE, RESTAURACION.SUBCLIENTE, 
                         RESTAURACION.FECHAINICIO, idtrabajador,no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnombrecompleto, 
                         no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnif, no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.tremail, no3" & AsignacionVariables.ModoSG & ".dbo.cencli.ccldirec, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechaini, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechafinprev,nexo,LETRACONTRATO,trnombre
                         
                         FROM            RESTAURACION INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.trabajador ON RESTAURACION.EMPRESA = no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trempresa AND RESTAURACION.IDTRABAJADOR = no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trtrabajador INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.clientes ON RESTAURACION.EMPRESA = no3" & AsignacionVariables.ModoSG & ".dbo.clientes.clempresa AND RESTAURACION.CENTRO = no3" & AsignacionVariables.ModoSG & ".dbo.clientes.clcentro AND RESTAURACION.IDCLIENTE = no3" & AsignacionVariables.ModoSG & ".dbo.clientes.clcodigo INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.cencli ON no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclempresa = RESTAURACION.EMPRESA AND no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclcodigo = RESTAURACION.IDCLIENTE AND no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclcentrocliente = RESTAURACION.IDSUBCLIENTE AND 
                         RESTAURACION.CENTRO = no3" & AsignacionVariables.ModoSG & ".dbo.cencli.cclcentro INNER JOIN
                         no3" & AsignacionVariables.ModoSG & ".dbo.contraxref ON RESTAURACION.EMPRESA = no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxempresa AND RESTAURACION.CONTRATO = no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxcontrato AND 
                         RESTAURACION.IDTRABAJADOR = no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxtrabajador and (cxcausabaja is null) and cxfechafinprev >= '21/9/2020'
                         WHERE        (RESTAURACION.TIPOCONTRATO = 'diario de contrato') AND (FECHAINICIO >= '" & AsignacionVariables.USUARIOTXT & "' and FECHAINICIO <= '" & AsignacionVariables.USUARIOTXT2 & "') and ( ESTADO <> 'C' and ESTADO <> 'F' or ESTADO is null) 
                         and empresa = '" & AsignacionVariables.valorEmpresa & "'  and centro = '" & AsignacionVariables.valorCentro & "' " & AsignacionVariables.Cadena1 & " " & quever & "


                         group by RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.CLIENTE, RESTAURACION.SUBCLIENTE, RESTAURACION.FECHAINICIO, no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnombrecompleto, 
                         no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.trnif, no3" & AsignacionVariables.ModoSG & ".dbo.trabajador.tremail, no3" & AsignacionVariables.ModoSG & ".dbo.cencli.ccldirec, RESTAURACION.ENVIADOCERTI, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechaini, no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechafinprev, 
                         no3" & AsignacionVariables.ModoSG & ".dbo.contraxref.cxfechafinreal,EMPRESA,idtrabajador,nexo,LETRACONTRATO,trnombre
						 order by trnombrecompleto", ConexionPrivavia)


        Dim adp As New SqlClient.SqlDataAdapter(cmd)
        Dim dt As New DataTable

        Try
            adp.Fill(dt)
        Catch ex As Exception
            MsgBox("Error al buscar los trabajadores " & ex.Message & ")", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' Same column layout as after a search; the indexes again follow the SELECT list.
        With DataGridViewmov
            Dim filas As Integer
            filas = dt.Rows.Count
            Me.DataGridViewmov.DataSource = dt
            DataGridViewmov.Columns(0).Visible = False
            DataGridViewmov.Columns(1).HeaderText = "Emp"
            DataGridViewmov.Columns(1).Width = 35
            DataGridViewmov.Columns(2).HeaderText = "Env"
            DataGridViewmov.Columns(2).Width = 30
            DataGridViewmov.Columns(3).HeaderText = "Cli"
            DataGridViewmov.Columns(3).Width = 35
            DataGridViewmov.Columns(4).Visible = False
            DataGridViewmov.Columns(5).HeaderText = "Cliente"
            DataGridViewmov.Columns(5).Width = 150
            DataGridViewmov.Columns(6).HeaderText = "Subcliente"
            DataGridViewmov.Columns(6).Width = 150
            DataGridViewmov.Columns(7).HeaderText = "Fecha"
            DataGridViewmov.Columns(7).Width = 75
            DataGridViewmov.Columns(8).HeaderText = "SYDANIA"
            DataGridViewmov.Columns(8).Width = 45
            DataGridViewmov.Columns(9).HeaderText = "Trabajador"
            DataGridViewmov.Columns(9).Width = 180
            DataGridViewmov.Columns(10).HeaderText = "DNI"
            DataGridViewmov.Columns(10).Width = 75
            DataGridViewmov.Columns(11).HeaderText = "Correo"
            DataGridViewmov.Columns(11).Width = 120
            DataGridViewmov.Columns(12).HeaderText = "Direccion"
            DataGridViewmov.Columns(12).Width = 150
            DataGridViewmov.Columns(13).HeaderText = "FInicio"
            DataGridViewmov.Columns(13).Width = 75
            DataGridViewmov.Columns(14).HeaderText = "Ffin"
            DataGridViewmov.Columns(14).Width = 75
            DataGridViewmov.Columns(15).Visible = False
            DataGridViewmov.Columns(16).Visible = Not DataGridViewmov.Columns(17).Visible

            DataGridViewmov.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewmov.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewmov.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewmov.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For i As Integer = 0 To 14
                DataGridViewmov.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each fila As DataGridViewRow In DataGridViewmov.Rows
                If Not fila.Cells("ENVIADOCERTI").Value Is DBNull.Value Then
                    If fila.Cells("ENVIADOCERTI").Value = "N" Then
                        fila.Cells("ENVIADOCERTI").Style.BackColor = Color.Red
                    End If
                    If fila.Cells("ENVIADOCERTI").Value = "S" Then
                        fila.Cells("ENVIADOCERTI").Style.BackColor = Color.DarkGreen
                        fila.Cells("ENVIADOCERTI").Style.ForeColor = Color.White
                    End If

                End If
            Next

        End With
        Cursor = Cursors.Default
        ' The closing message reflects mail failures only; rows skipped because of their contract
        ' type do not count as errors.
        If hayErrores Then
            MsgBox("Algunos partes no se han podido enviar", MsgBoxStyle.Exclamation)
        Else
            MsgBox("Partes enviados con exito")
        End If
        Label8.Visible = False
        ProgressBar1.Visible = False
    End Sub


End Class
