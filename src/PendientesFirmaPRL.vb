' Lists the workers who have contract document rows of type 'N4FR' on a chosen date, split into
' rows still without rdfechaestado ('N') and rows with it set ('F'), and exports the grid to a new
' Excel sheet. The company and centre codes live in valorEmpresap and valorCentrop; the load
' handler, the two combos and each client lookup set them, and every query reads them. A client is
' found by code (Enter in TextBox11VPETT) or by name (typing in TextBox8VPETT, then clicking
' ListBox3VPETT). That click fills the subclient combo, and for users without varAutorizado "S" it
' keeps only the subclients assigned to IDEmpleado in DETALLEEMPLEADOS. The search handler then
' builds one SQL string from these filters and binds the result to DataGridVerfirprl.
Imports System.IO
Imports System.Data.SqlClient
Public Class PendientesFirmaPRL
    ''' <summary>
    ''' Both connections are created once per form instance, and the data adapters below open and
    ''' close them around each Fill. Worker, contract and client data come from ConexionSYDANIA, and
    ''' employee assignments come from ConexionPrivavia.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Holds the subclient restriction as an OR list of cclCENTROCLIENTE conditions. The lookup
    ''' handlers reset it, ListBox3_Click wraps it as " AND (...)" for its subclient query, and then
    ''' it is cleared to "" again.
    ''' </summary>
    Dim cadenitaA
    ''' <summary>
    ''' Company and centre codes are kept as strings because they are compared with Convert.ToString
    ''' of database values, so "1" matches 1 but not "01".
    ''' </summary>
    Dim valorEmpresap
    Dim valorCentrop
    ''' <summary>
    ''' Search handler. It maps the combos to codes, collects the optional filters, picks the
    ''' pending part, the marked part or both, and then formats and colours the grid.
    ''' </summary>
    Private Sub PictureBox1vp_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        ' CheckBox1vf adds the 'N' query (rdfechaestado is null) and CheckBox2vf adds the 'F'
        ' query (not null). With neither checked there is nothing to run, so the handler stops
        ' here.
        If CheckBox2vf.Checked = False And CheckBox1vf.Checked = False Then
            MsgBox("Selecciona que quieres ver")
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Both are untyped and start as Nothing. VB treats Nothing as equal to "", so the first
        ' filter added takes the first branch below, and an unused apprl concatenates as empty
        ' text.
        Dim apprl
        Dim filtroappl

        ' The centre is read again from the combo text here. Text that matches no case, such as an
        ' empty or hidden combo, leaves valorCentrop at whatever the load handler, a combo handler
        ' or an earlier lookup last set.
        Select Case ComboBox2vp.Text
            Case "Madrid"
                valorCentrop = "1"
            Case "Guadalajara"
                valorCentrop = "19"
            Case "Malaga"
                valorCentrop = "2"
            Case "Sevilla"
                valorCentrop = "3"
            Case "Barcelona"
                valorCentrop = "8"
            Case "Servicios internos"
                valorCentrop = "99"
        End Select
        Select Case ComboBox4vp.Text
            Case "ETT"
                valorEmpresap = "1"
            Case "OUTSOURCING"
                valorEmpresap = "3"
            Case "ALDETALLE"
                valorEmpresap = "5"
            Case "GALVONOR"
                valorEmpresap = "6"
                ' GALVONOR and HORECA force their centre here, overriding whatever branch the
                ' combo shows.
                valorCentrop = "1"
            Case "HORECA"
                valorEmpresap = "9"
                valorCentrop = "8"
        End Select
        ' The company and centre filter is built from valorEmpresap and valorCentrop after the
        ' mappings above, so GALVONOR's and HORECA's forced centre is the one searched.
        If CheckBox1VPFEMP.Checked = True Then
            ' With the all-companies box checked, the search has no company or centre condition.
            ' Its handler also hides both combos.
            filtroappl = ""
        Else
            filtroappl = " and ctempresa  = '" & valorEmpresap & "' and ctcentro  = '" & valorCentrop & "'"
        End If
        ' Each optional filter adds a named parameter to the SQL text. The values are bound
        ' further down under the same Text <> "" tests, so a condition added here without its
        ' matching AddWithValue leaves an undeclared parameter.
        If TextBox1VPETTtr.Text <> "" Then
            If apprl = "" Then
                apprl = " and cttrabajador = @trabajador"
            Else
                apprl = apprl & " and cttrabajador = @trabajador"
            End If
        End If
        If TextBox11VPETT.Text <> "" Then
            If apprl = "" Then
                apprl = " and ctcliente = @cliente"
            Else
                apprl = apprl & " and ctcliente = @cliente"
            End If
        End If
        If ComboBox3VPETT.Text <> "" Then
            ' CLI2 takes the subclient code that ListBox3_Click bound as ValueMember. Text typed
            ' into the combo that matches no item can leave SelectedValue as Nothing, and "& """
            ' at the binding step turns that into an empty string.
            CLI2 = ComboBox3VPETT.SelectedValue
            If apprl = "" Then
                apprl = " and ctcencli = @cencli "
            Else
                apprl = apprl & " and ctcencli = @cencli "
            End If
        End If

        ' Pending part: the contract must cover the picked date, and a null Ctfechafinprev is
        ' treated as open-ended through the far-off default in ISNULL. Mid keeps the first 10
        ' characters of the picker value's culture-formatted text, which SQL Server then has to
        ' read as a date. Centre 99 is always excluded here, even when "Servicios internos" maps
        ' valorCentrop to "99".
        Dim cadenasql As Object = "select DISTINCT CTEMPRESA, ctcentro,ctcliente,clnombre,ctcencli,cclnombre, trtrabajador, trnombrecompleto, ctcatepuesto ,canombre, trfechanac, trnif, tremail, trnumss,trtelefmovil,'N' as firmado
        from reldocfol RF
        LEFT JOIN CONTRA CT ON ctcontrato = rdcontrato AND rdempresa = ctempresa AND rdcentro = CTCENTRO
        LEFT JOIN trabajador ON trempresa = ctempresa AND cttrabajador = trtrabajador
        left join clientes on clcodigo = ctcliente and ctempresa = clempresa and ctcentro = clcentro
        left join cencli on clcodigo = cclcodigo and cclempresa = clempresa and cclcentro = clcentro and ctcencli = cclcentrocliente
        left join catego on ctcatepuesto = cacodigo
        where rdtipodoc = 'N4FR' AND '" & Mid(DateTimePicker1vp.Value, 1, 10) & "' BETWEEN ctfechaini AND ISNULL(Ctfechafinprev,'1/1/2999') and ctcentro <> 99
        and rdfechaestado is null " & apprl & " " & filtroappl & " "
        ' Same select as the pending part, with 'F' for rows whose rdfechaestado is set. Both
        ' parts must keep identical column lists for UNION ALL. DISTINCT works inside each part
        ' only, so one worker can appear once as 'N' and once as 'F'.
        Dim cadenasqlF = "select DISTINCT CTEMPRESA, ctcentro,ctcliente,clnombre,ctcencli,cclnombre, trtrabajador, trnombrecompleto, ctcatepuesto ,canombre, trfechanac, trnif, tremail, trnumss,trtelefmovil,'F' as firmado
        from reldocfol RF
        LEFT JOIN CONTRA CT ON ctcontrato = rdcontrato AND rdempresa = ctempresa AND rdcentro = CTCENTRO
        LEFT JOIN trabajador ON trempresa = ctempresa AND cttrabajador = trtrabajador
        left join clientes on clcodigo = ctcliente and ctempresa = clempresa and ctcentro = clcentro
        left join cencli on clcodigo = cclcodigo and cclempresa = clempresa and cclcentro = clcentro and ctcencli = cclcentrocliente
        left join catego on ctcatepuesto = cacodigo
        where rdtipodoc = 'N4FR' AND '" & Mid(DateTimePicker1vp.Value, 1, 10) & "' BETWEEN ctfechaini AND ISNULL(Ctfechafinprev,'1/1/2999') and ctcentro <> 99
        and rdfechaestado is not null " & apprl & " " & filtroappl & ""
        Dim unionallIni As String = " union all "
        Dim cadenasqlTotal As String = ""
        ' The both-unchecked case has already exited, so one of these three branches always sets
        ' cadenasqlTotal.
        If CheckBox2vf.Checked = True And CheckBox1vf.Checked = True Then
            cadenasqlTotal = cadenasql & unionallIni & cadenasqlF
        ElseIf CheckBox2vf.Checked = False And CheckBox1vf.Checked = True Then
            cadenasqlTotal = cadenasql
        ElseIf CheckBox2vf.Checked = True And CheckBox1vf.Checked = False Then
            cadenasqlTotal = cadenasqlF
        End If
        ' Placed after the union, this ORDER BY sorts the combined rows by worker code.
        cadenasqlTotal = cadenasqlTotal & " ORDER BY trtrabajador"
        Dim cmd As New SqlCommand(cadenasqlTotal, ConexionSYDANIA)
        If TextBox1VPETTtr.Text <> "" Then
            cmd.Parameters.AddWithValue("@trabajador", TextBox1VPETTtr.Text)
        End If
        If TextBox11VPETT.Text <> "" Then
            cmd.Parameters.AddWithValue("@cliente", TextBox11VPETT.Text)
        End If
        If ComboBox3VPETT.Text <> "" Then
            cmd.Parameters.AddWithValue("@cencli", CLI2 & "")
        End If
        Dim adp As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        ' Unlike the lookup handlers, this Fill has no Try, so a connection or SQL error
        ' propagates out of the click handler.
        adp.Fill(dt)
        DataGridVerfirprl.DataSource = dt
        ' Column indexes follow the order of the SELECT list: 14 is trtelefmovil, hidden here but
        ' read by the cell click, and 15 is the 'N'/'F' flag. Reordering the select shifts all of
        ' these and the export.
        DataGridVerfirprl.Columns(0).HeaderText = "EMP"
        DataGridVerfirprl.Columns(0).Width = 35
        DataGridVerfirprl.Columns(1).HeaderText = "CT"
        DataGridVerfirprl.Columns(1).Width = 35
        DataGridVerfirprl.Columns(2).HeaderText = "CLI"
        DataGridVerfirprl.Columns(2).Width = 45
        DataGridVerfirprl.Columns(3).HeaderText = "CLiente"
        DataGridVerfirprl.Columns(3).Width = 150
        DataGridVerfirprl.Columns(4).HeaderText = "SUB"
        DataGridVerfirprl.Columns(4).Width = 45
        DataGridVerfirprl.Columns(5).HeaderText = "Subcliente"
        DataGridVerfirprl.Columns(5).Width = 150
        DataGridVerfirprl.Columns(6).HeaderText = "SYDANIA"
        DataGridVerfirprl.Columns(6).Width = 50
        DataGridVerfirprl.Columns(7).HeaderText = "Trabajador"
        DataGridVerfirprl.Columns(7).Width = 200
        DataGridVerfirprl.Columns(8).HeaderText = "CAT"
        DataGridVerfirprl.Columns(8).Width = 45
        DataGridVerfirprl.Columns(9).HeaderText = "Categoría"
        DataGridVerfirprl.Columns(9).Width = 130
        DataGridVerfirprl.Columns(10).HeaderText = "Nacimiento"
        DataGridVerfirprl.Columns(10).Width = 80
        DataGridVerfirprl.Columns(11).HeaderText = "DNI/NIE"
        DataGridVerfirprl.Columns(11).Width = 80
        DataGridVerfirprl.Columns(12).HeaderText = "Email"
        DataGridVerfirprl.Columns(12).Width = 100
        DataGridVerfirprl.Columns(13).HeaderText = "SS"
        DataGridVerfirprl.Columns(13).Width = 100
        DataGridVerfirprl.Columns(14).Visible = False
        DataGridVerfirprl.Columns(15).HeaderText = "FR"
        DataGridVerfirprl.Columns(15).Width = 30
        ' 0 To 15 covers all 16 selected columns, including the hidden one.
        For v As Integer = 0 To 15
            DataGridVerfirprl.Columns(v).HeaderCell.Style.BackColor = System.Drawing.Color.Orange
        Next

        ' The count comes from the DataTable, so it counts result rows rather than grid rows.
        Label5p.Text = dt.Rows.Count
        For Each fila As DataGridViewRow In DataGridVerfirprl.Rows
            ' Trim of an empty or Nothing cell yields "", so any row whose flag isn't exactly F
            ' after trimming is painted red.
            If Trim(fila.Cells("firmado").Value) = "F" Then
                fila.Cells("firmado").Style.BackColor = System.Drawing.Color.DarkGreen
                fila.Cells("firmado").Style.ForeColor = System.Drawing.Color.White
            Else
                fila.Cells("firmado").Style.BackColor = System.Drawing.Color.Red
                fila.Cells("firmado").Style.ForeColor = System.Drawing.Color.Black
            End If
        Next
    End Sub
    ''' <summary>
    ''' Passes the hidden phone column of the current row to the Telefono form through a shared
    ''' variable. Convert.ToString turns a DBNull phone into "".
    ''' </summary>
    Private Sub DataGridVerfirprl_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridVerfirprl.CellClick
        AsignacionVariables.TELEFONO = Convert.ToString(DataGridVerfirprl.CurrentRow.Cells(14).Value)
        Telefono.Show()
    End Sub
    ''' <summary>
    ''' Switching company refills the branch list but leaves valorCentrop unchanged until a branch
    ''' is picked. GALVONOR and HORECA take the centre that the search forces, 1 and 8; GALVONOR
    ''' hides and empties the branch combo, so the client lookups keep centre 1.
    ''' </summary>
    Private Sub ComboBox4vp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4vp.SelectedIndexChanged
        ' Each company case sets its own code and rebuilds the branch list, so the branch names
        ' offered always have a case in the centre mapping below.
        Select Case ComboBox4vp.Text
            Case "ETT"
                valorEmpresap = "1"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Malaga")
                ComboBox2vp.Items.Add("Sevilla")
                ComboBox2vp.Items.Add("Guadalajara")
                ComboBox2vp.Items.Add("Barcelona")
            Case "OUTSOURCING"
                valorEmpresap = "3"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Servicios internos")
            Case "ALDETALLE"
                valorEmpresap = "5"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Malaga")
                ComboBox2vp.Items.Add("Sevilla")
            Case "GALVONOR"
                valorEmpresap = "6"
                valorCentrop = "1"
                Label10.Visible = False
                ComboBox2vp.Visible = False
                ComboBox2vp.Items.Clear()
            Case "HORECA"
                valorEmpresap = "9"
                valorCentrop = "8"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Barcelona")
        End Select
    End Sub
    ''' <summary>
    ''' Uses the same name-to-code mapping as the search handler and both client lookups, so a new
    ''' branch has to be added in all four places.
    ''' </summary>
    Private Sub ComboBox2vp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2vp.SelectedIndexChanged
        Select Case ComboBox2vp.SelectedItem
            Case "Madrid"
                valorCentrop = "1"
            Case "Guadalajara"
                valorCentrop = "19"
            Case "Malaga"
                valorCentrop = "2"
            Case "Sevilla"
                valorCentrop = "3"
            Case "Barcelona"
                valorCentrop = "8"
            Case "Servicios internos"
                valorCentrop = "99"
        End Select
    End Sub
    ''' <summary>
    ''' The defaults "1"/"1" are the codes the mappings give to the first company option and to
    ''' "Madrid". Queries run before any combo change use them.
    ''' </summary>
    Private Sub PendientesFirmaPRL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        valorEmpresap = "1"
        valorCentrop = "1"
    End Sub
    ''' <summary>
    ''' Enter in the client code box looks the client up. Non-authorised users must first have that
    ''' client assigned for the current company and centre.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VPETT.KeyPress
        If e.KeyChar = Chr(13) Then
            Cursor = Cursors.WaitCursor
            Dim consultaciones As Integer
            ' An empty code sends focus to the client name box instead.
            If TextBox11VPETT.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VPETT
                Cursor = Cursors.Default
                Exit Sub
            End If
            Select Case ComboBox2vp.SelectedItem
                Case "Madrid"
                    valorCentrop = "1"
                Case "Guadalajara"
                    valorCentrop = "19"
                Case "Malaga"
                    valorCentrop = "2"
                Case "Sevilla"
                    valorCentrop = "3"
                Case "Barcelona"
                    valorCentrop = "8"
                Case "Servicios internos"
                    valorCentrop = "99"
            End Select
            consultaciones = 0
            cadenitaA = ""
            ' Authorised users skip the assignment check, and consultaciones = 1 lets them through
            ' to the client query.
            If AsignacionVariables.varAutorizado = "S" Then
                consultaciones = 1
            Else
                ' Loads every client and subclient assigned to IDEmpleado, reading the client
                ' tables from the database whose name is built from ModoSG.
                Dim cadenaCLIENTESCENTRO = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = '" & IDEmpleado & "' ", ConexionPrivavia)
                Dim AdaptadorCLIENTESCENTRO = New SqlDataAdapter(cadenaCLIENTESCENTRO)
                Dim TablaCLIENTESCENTRO = New DataTable
                Try
                    AdaptadorCLIENTESCENTRO.Fill(TablaCLIENTESCENTRO)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                If TablaCLIENTESCENTRO.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                For t = 0 To TablaCLIENTESCENTRO.Rows.Count - 1
                    ' A row counts only when the client code, company and centre all match. For
                    ' example, two matching rows with subclients 4 and 7 build " cclCENTROCLIENTE
                    ' = '4'  or cclCENTROCLIENTE = '7' ", which becomes " AND ( ... )" below.
                    If TextBox11VPETT.Text = Convert.ToString(TablaCLIENTESCENTRO.Rows(t).Item("clcodigo")) And valorEmpresap = Convert.ToString(TablaCLIENTESCENTRO.Rows(t).Item("EMPRESA")) And valorCentrop = Convert.ToString(TablaCLIENTESCENTRO.Rows(t).Item("centro")) Then
                        consultaciones = consultaciones + 1
                        If cadenitaA = "" Then
                            cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(TablaCLIENTESCENTRO.Rows(t).Item("cclcentrocliente")) & "' "
                        Else
                            cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(TablaCLIENTESCENTRO.Rows(t).Item("cclcentrocliente")) & "' "
                        End If
                    End If
                Next
                ' Assignments exist, but none for this client in this company and centre.
                If consultaciones = 0 Then
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                If cadenitaA <> "" Then
                    cadenitaA = " AND (" & cadenitaA & ")"
                End If
            End If
            If consultaciones > 0 Then
                Try
                    ' The client must be unblocked and belong to the current company and centre.
                    ' If no row comes back, Rows(0) throws, and the outer Catch reports the client
                    ' as blocked or missing. The inner Try separates connection failures from that
                    ' case.
                    Dim comandoSYDANIA322 = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresap & "' AND CLCENTRO = '" & valorCentrop & "' 
                                    AND CLCODIGO = @codigo  order by CLNOMBRE ", ConexionSYDANIA)
                    comandoSYDANIA322.Parameters.AddWithValue("@codigo", TextBox11VPETT.Text)
                    Dim tablaSYDANIA = New DataTable
                    Dim adaptadorSYDANIA = New SqlDataAdapter(comandoSYDANIA322)
                    Try
                        adaptadorSYDANIA.Fill(tablaSYDANIA)
                    Catch exc As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' Setting the name raises TextBox8VPETT_TextChanged. For names longer than 2
                    ' characters, it clears cadenitaA and fills and shows ListBox3VPETT with name
                    ' matches, so the client still has to be clicked there to load its subclients.
                    TextBox8VPETT.Text = Convert.ToString(tablaSYDANIA.Rows(0).Item("CLNOMBRE"))
                    Cli = Convert.ToString(tablaSYDANIA.Rows(0).Item("CLCODIGO"))
                Catch exc As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Cursor = Cursors.Default
                e.Handled = True
                ' Focus moves to the client list, and clicking there runs ListBox3_Click.
                Me.ActiveControl = ListBox3VPETT
            End If
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Clicking a client loads its subclients into ComboBox3VPETT. Authorised users get every
    ''' subclient of the client in the current company and centre, and others get only the ones
    ''' assigned to IDEmpleado.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3VPETT.Click
        Cli = ListBox3VPETT.SelectedValue
        Cursor = Cursors.WaitCursor
        If AsignacionVariables.varAutorizado = "S" Then
            Dim cadenaCLIENTESTEXT = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = '" & valorEmpresap & "' AND CLCENTRO = '" & valorCentrop & "'", ConexionPrivavia)
            ' "& """ turns a Nothing SelectedValue into an empty string before binding.
            cadenaCLIENTESTEXT.Parameters.AddWithValue("@cli", Cli & "")
            Dim AdaptadorCLIENTESTEXT = New SqlDataAdapter(cadenaCLIENTESTEXT)
            Dim TablaCLIENTESTEXT = New DataTable
            Try
                AdaptadorCLIENTESTEXT.Fill(TablaCLIENTESTEXT)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' An empty result is swallowed here, leaving both text boxes as they were. The loop
            ' below then adds nothing and the subclient list has no cadenitaA restriction.
            Try
                TextBox8VPETT.Text = Convert.ToString(TablaCLIENTESTEXT.Rows(0).Item("CLNOMBRE"))
                TextBox11VPETT.Text = Convert.ToString(TablaCLIENTESTEXT.Rows(0).Item("CLCODIGO"))
            Catch exad As Exception
            End Try
            ListBox3VPETT.Visible = False
            ' After the query and the assignment just above, every row has this client, company
            ' and centre, so each of its subclients joins the OR list.
            For t = 0 To TablaCLIENTESTEXT.Rows.Count - 1
                If TextBox11VPETT.Text = Convert.ToString(TablaCLIENTESTEXT.Rows(t).Item("clcodigo")) And valorEmpresap = Convert.ToString(TablaCLIENTESTEXT.Rows(t).Item("CLEMPRESA")) And valorCentrop = Convert.ToString(TablaCLIENTESTEXT.Rows(t).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(TablaCLIENTESTEXT.Rows(t).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(TablaCLIENTESTEXT.Rows(t).Item("cclcentrocliente")) & "' "
                    End If

                End If
            Next
        Else
            Dim condicionEmpleado
            ' The trailing "and" lets this condition be placed directly in front of the idcliente
            ' test in the WHERE clause.
            condicionEmpleado = "idempleado = '" & IDEmpleado & "' and"
            Dim cadenaCLIENTESCENTROy = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & condicionEmpleado & " idcliente = @cli and CLEMPRESA = '" & valorEmpresap & "' AND CLCENTRO = '" & valorCentrop & "'", ConexionPrivavia)
            cadenaCLIENTESCENTROy.Parameters.AddWithValue("@cli", Cli & "")
            Dim AdaptadorCLIENTESCENTROy = New SqlDataAdapter(cadenaCLIENTESCENTROy)
            Dim TablaCLIENTESCENTROy = New DataTable
            Try
                AdaptadorCLIENTESCENTROy.Fill(TablaCLIENTESCENTROy)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            TextBox8VPETT.Text = Convert.ToString(TablaCLIENTESCENTROy.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETT.Text = Convert.ToString(TablaCLIENTESCENTROy.Rows(0).Item("CLCODIGO"))
            ListBox3VPETT.Visible = False
            ' Only the subclients assigned to this employee are added, so the final subclient
            ' query shows just those.
            For t2 = 0 To TablaCLIENTESCENTROy.Rows.Count - 1
                If TextBox11VPETT.Text = Convert.ToString(TablaCLIENTESCENTROy.Rows(t2).Item("clcodigo")) And valorEmpresap = Convert.ToString(TablaCLIENTESCENTROy.Rows(t2).Item("EMPRESA")) And valorCentrop = Convert.ToString(TablaCLIENTESCENTROy.Rows(t2).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(TablaCLIENTESCENTROy.Rows(t2).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(TablaCLIENTESCENTROy.Rows(t2).Item("cclcentrocliente")) & "' "
                    End If

                End If
            Next
        End If
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If
        ' Lists the client's subclients on ConexionSYDANIA. Blocked rows and the listed
        ' placeholder names are left out, and cadenitaA narrows the result to the allowed
        ' subclient codes.
        Dim cmd As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = '" & valorEmpresap & "' AND CLCENTRO = '" & valorCentrop & "' ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cCLNOMBRE", ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@cli", Cli & "")
        Dim adp As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            adp.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' A bound ComboBox doesn't allow Items.Clear, so the old DataSource is removed first.
        ComboBox3VPETT.DataSource = Nothing
        ComboBox3VPETT.Items.Clear()
        With ComboBox3VPETT
            .DataSource = dt
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Clearing the text means the search adds no subclient filter until the user picks
            ' one.
            .Text = ""
        End With
        Cursor = Cursors.Default

        ' Cleared so the next lookup starts a fresh list.
        cadenitaA = ""
    End Sub
    ''' <summary>
    ''' Worker name search: more than 3 characters lists matching workers of the current company
    ''' (centre is not used), leaving out rows whose trestructura is 'S' and blocked workers.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETT.TextChanged
        Me.TopMost = True
        If Len(TextBox2VPETT.Text) > 3 Then
            ListBox1VPETT.Visible = True
            Cursor = Cursors.WaitCursor
            Dim cmd = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + '%') and trempresa = '" & valorEmpresap & "' 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' The name is passed as a parameter and wrapped in % inside SQL, so it matches
            ' anywhere in the full name.
            cmd.Parameters.AddWithValue("@nombre", TextBox2VPETT.Text)

            Dim tabla = New DataTable
            Dim adaptador = New SqlDataAdapter(cmd)
            Try
                adaptador.Fill(tabla)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox1VPETT
                .DataSource = tabla
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VPETT.Click
        ResTrabajadorSYDANIA = ListBox1VPETT.SelectedValue
        TextBox1VPETTtr.Text = ResTrabajadorSYDANIA
        Cursor = Cursors.WaitCursor
        Dim comandoSYDANIA = New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = '" & valorEmpresap & "'", ConexionSYDANIA)
        comandoSYDANIA.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA & "")
        Dim adaptadorSYDANIA = New SqlDataAdapter(comandoSYDANIA)
        Dim tablaSYDANIA = New DataTable
        Try
            adaptadorSYDANIA.Fill(tablaSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' No worker in the current company leaves the code set but the name box and list
        ' unchanged.
        If tablaSYDANIA.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Setting the name raises TextBox2_TextChanged again, which reruns the search and shows
        ' the list. Hiding the list has to come after this assignment.
        TextBox2VPETT.Text = Convert.ToString(tablaSYDANIA.Rows(0).Item("TRNOMBRECOMPLETO"))
        ListBox1VPETT.Visible = False
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Client name search: more than 2 characters fills ListBox3VPETT with matching unblocked
    ''' clients of the current company and centre, limited to clients assigned to IDEmpleado for
    ''' non-authorised users.
    ''' </summary>
    Private Sub TextBox8VPETT_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETT.TextChanged
        If Len(TextBox8VPETT.Text) > 2 Then
            Cursor = Cursors.Default
            ListBox3VPETT.Visible = True
            Me.TopMost = True


            ' The centre is mapped again because a lookup can run before any branch is picked.
            Select Case ComboBox2vp.SelectedItem
                Case "Madrid"
                    valorCentrop = "1"
                Case "Guadalajara"
                    valorCentrop = "19"
                Case "Malaga"
                    valorCentrop = "2"
                Case "Sevilla"
                    valorCentrop = "3"
                Case "Barcelona"
                    valorCentrop = "8"
                Case "Servicios internos"
                    valorCentrop = "99"
            End Select
            Dim consultaciones As Integer
            consultaciones = 0
            cadenitaA = ""
            If AsignacionVariables.varAutorizado = "S" Then
                consultaciones = 1
                Dim cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresap & "' AND CLCENTRO = '" & valorCentrop & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                cmd.Parameters.AddWithValue("@nombre", TextBox8VPETT.Text)
                Dim tabla = New DataTable
                Dim adaptador = New SqlDataAdapter(cmd)
                Try
                    adaptador.Fill(tabla)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3VPETT
                    .DataSource = tabla
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If tabla.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else
                ' This first query only checks that the employee has any assignments at all. The
                ' list itself comes from the second query.
                Dim cadenaCLIENTESCENTRO = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = '" & IDEmpleado & "' ", ConexionPrivavia)
                Dim AdaptadorCLIENTESCENTRO = New SqlDataAdapter(cadenaCLIENTESCENTRO)
                Dim TablaCLIENTESCENTRO = New DataTable
                Try
                    AdaptadorCLIENTESCENTRO.Fill(TablaCLIENTESCENTRO)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                If TablaCLIENTESCENTRO.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' DETALLEEMPLEADOS can hold one row per assigned subclient, so DISTINCT gives one
                ' line per client. A failing query here is reported with the authorisation
                ' message.
                Dim cmdT = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresap & "' AND CLCENTRO = '" & valorCentrop & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = '" & IDEmpleado & "' ORDER BY CLNOMBRE", ConexionPrivavia)
                cmdT.Parameters.AddWithValue("@nombre", TextBox8VPETT.Text)
                Dim tablaT = New DataTable
                Dim adaptadorT = New SqlDataAdapter(cmdT)
                Try
                    adaptadorT.Fill(tablaT)
                Catch ex As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3VPETT
                    .DataSource = tablaT
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If tablaT.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If
            Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' The all-companies box hides the company and branch combos along with their labels, matching
    ''' the search, which skips the company and centre filter while it is checked.
    ''' </summary>
    Private Sub CheckBox1VPFEMP_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1VPFEMP.CheckedChanged
        If CheckBox1VPFEMP.Checked = True Then
            ComboBox2vp.Visible = False
            ComboBox4vp.Visible = False
            Label10.Visible = False
            Label17.Visible = False
        Else
            ComboBox2vp.Visible = True
            ComboBox4vp.Visible = True
            Label10.Visible = True
            Label17.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Copies the visible grid columns into a new worksheet and shows Excel to the user with the
    ''' workbook unsaved.
    ''' </summary>
    Private Sub PictureBox1vfc_Click(sender As Object, e As EventArgs) Handles PictureBox1vfc.Click
        Cursor = Cursors.WaitCursor
        'Inicializo Excel.
        Dim excel As New Microsoft.Office.Interop.Excel.Application()
        Dim libro As Microsoft.Office.Interop.Excel.Workbook = excel.Workbooks.Add()
        ' Worksheets.Add inserts a fresh sheet into the new workbook, and everything below is
        ' written to that sheet.
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = DirectCast(libro.Worksheets.Add(), Microsoft.Office.Interop.Excel.Worksheet)
        'totales
        Dim cantidadcolumnas As Integer = DataGridVerfirprl.ColumnCount
        Dim totalregistros As Integer = DataGridVerfirprl.RowCount
        'iniciar valores
        Dim comienzo As Integer = 1
        'Imprimimos los encabezados
        For i As Integer = 1 To cantidadcolumnas
            ' Hidden columns are skipped and the following ones move left, so the 16 grid columns
            ' become 15 sheet columns, and grid column 15 lands in sheet column 15.
            If (DataGridVerfirprl.Columns(i - 1).Visible = True) Then
                hoja.Cells(7, comienzo) = DataGridVerfirprl.Columns(i - 1).HeaderText.ToString()
                hoja.Cells(7, comienzo).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hoja.Cells(7, comienzo).Font.Bold = True
                comienzo = comienzo + 1
            End If
        Next
        ' Despite its name, fila is the sheet column counter. It goes up only for visible columns
        ' and restarts at 1 for each grid row.
        Dim fila As Integer = 1
        'imprimir el resto de datos
        For fil As Integer = 0 To totalregistros - 1
            For cel As Integer = 0 To cantidadcolumnas - 1
                If (DataGridVerfirprl.Columns(cel).Visible = True) Then
                    ' Data starts at sheet row 8, directly under the headers in row 7.
                    hoja.Cells(fil + 8, fila) = DataGridVerfirprl.Rows(fil).Cells(cel).Value
                    fila += 1
                End If
            Next
            fila = 1
        Next
        'Ponerlos en negrita y centrados
        hoja.Rows(7).Font.Bold = 1
        hoja.Rows(7).HorizontalAlignment = 3
        hoja.Columns.AutoFit()
        'Logotipo/LOGO MARCA AGUA/
        'Hallar left/top de la primera celda.
        Dim CellA1 = hoja.Cells(1, 1)
        Dim CellA1_left As Double = CellA1.Offset(0, 1).Left - CellA1.Left
        Dim new_left As Single = CellA1.Left + CellA1_left / 2 - 120
        If new_left < 1 Then new_left = 1

        Dim CellA1_top As Double = CellA1.Offset(1, 0).Top - CellA1.Top
        Dim new_top As Single = CellA1.Top + CellA1_top / 2 - 77.5
        If new_top < 1 Then new_top = 1

        'Titulo/CELDA TITULO/TITLE
        With hoja.Cells(5, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        hoja.Cells(5, 4).value = "PRLs pendientes de firma"
        'LOGO MARCA AGUA/WATERMARK LOGO
        Dim filePath As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture takes a file path, so the resource is written to the temporary folder on every
        ' export, replacing the previous copy.
        My.Resources.logopegatina2.Save(filePath)
        ' The picture is placed at 5,5 points with size 100 by 50. It is linked to the temp file
        ' and also saved with the workbook, so it stays visible if the temp copy is replaced.
        hoja.Shapes().AddPicture(filePath, Microsoft.Office.Core.MsoTriState.msoCTrue, _
        Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' The workbook is left open for the user to save. Setting the variables to Nothing only
        ' drops this handler's references.
        excel.Application.Visible = True
        hoja = Nothing
        libro = Nothing
        excel = Nothing
        Cursor = Cursors.Default
    End Sub
End Class
