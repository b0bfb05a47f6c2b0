' Searches requests from the Restauracion table for company "1" and shows them in
' DataGridView1VPETT, with search-as-you-type pickers for the client, sub-client and worker.
' Typing in TextBox8VPETT or TextBox2VPETT fills ListBox3VPETT or ListBox1VPETT. A click on either
' list writes the chosen code into TextBox11VPETT or TextBox1VPETT, and Button1VPETT_Click builds
' its WHERE clause from those boxes and the checkboxes. Every query first re-reads ComboBox2VPETT
' through its handler, so the shared valorEmpresaVPE and valorCentroVPE match what is on screen.
' CLIVPE, CLI2VPE, dt8p4, contaCOM2 and the totals are kept outside the methods, so they carry
' over from one search to the next. Both connections are closed when the form closes.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the from date no later than the to date. Each picker value is turned into text and cut
    ''' by position, which expects the dd/MM/yyyy form: characters 1–2 are the day, 4–5 the month
    ''' and 7–10 the year. Joined as yyyyMMdd, they give fixed-width digit strings whose text order
    ''' is the same as the date order.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETT.ValueChanged

        'FECHA DESDE
        Dim dia As String = Mid((DateTimePicker1VPETT.Value), 1, 2)
        Dim dia2 As String = Mid((DateTimePicker2VPETT.Value), 1, 2)
        Dim mes As String = Mid((DateTimePicker1VPETT.Value), 4, 2)
        Dim mes2 As String = Mid((DateTimePicker2VPETT.Value), 4, 2)
        Dim ano As String = Mid((DateTimePicker1VPETT.Value), 7, 4)
        Dim ano2 As String = Mid((DateTimePicker2VPETT.Value), 7, 4)
        Dim strFechaDesdeVP As String = ano & mes & dia
        Dim strFechaHastaVP As String = ano2 & mes2 & dia2

        ' When the from date passes the to date, the to picker is moved to the from date, and the
        ' dd/MM/yyyy text is converted back to a date on assignment. That raises
        ' DateTimePicker2_ValueChanged, which finds the two dates equal and changes nothing, so
        ' the handlers do not loop.
        If strFechaDesdeVP > strFechaHastaVP Then
            strFechaDesdeVP = dia & "/" & mes & "/" & ano
            DateTimePicker2VPETT.Value = strFechaDesdeVP
        End If

    End Sub
    ''' <summary>
    ''' Reports whether any open form has the given Name. SingleOrDefault gives Nothing when no form
    ''' matches, but throws when two open forms share the name, so it suits forms opened once at a
    ''' time.
    ''' </summary>
    Public Function VerFormAbierto(ByVal vsNombre As String) As Boolean
        Dim fAbierto = (From fAbierto1 As Form In Application.OpenForms.OfType(Of Form)() Where fAbierto1.Name = vsNombre).SingleOrDefault
        Return Not (fAbierto Is Nothing)
    End Function

    ''' <summary>
    ''' Mirror of the from-date handler. If the to date is moved before the from date, the from
    ''' picker is pulled back to it, and the handler that this raises sees equal dates and stops.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETT.ValueChanged

        'FECHA HASTA
        Dim dia As String = Mid((DateTimePicker1VPETT.Value), 1, 2)
        Dim dia2 As String = Mid((DateTimePicker2VPETT.Value), 1, 2)
        Dim mes As String = Mid((DateTimePicker1VPETT.Value), 4, 2)
        Dim mes2 As String = Mid((DateTimePicker2VPETT.Value), 4, 2)
        Dim ano As String = Mid((DateTimePicker1VPETT.Value), 7, 4)
        Dim ano2 As String = Mid((DateTimePicker2VPETT.Value), 7, 4)
        Dim strFechaDesdeVP As String = ano & mes & dia
        Dim strFechaHastaVP As String = ano2 & mes2 & dia2

        If strFechaHastaVP < strFechaDesdeVP Then
            strFechaHastaVP = dia2 & "/" & mes2 & "/" & ano2
            DateTimePicker1VPETT.Value = strFechaHastaVP
        End If

    End Sub

    Private Sub VerPeticionesETT_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Access level "10" is the only one that makes Buttonexcluirt visible; other levels leave
        ' its visibility unchanged.
        If VarAcceso = "10" Then
            Buttonexcluirt.Visible = True

        End If

        ' valorEmpresaVPE feeds @empresa in every query of this form and the company check in
        ' TextBox11VPETT_KeyPress.
        valorEmpresaVPE = "1"

        Me.Cursor = Cursors.WaitCursor

        ComboBox4VPETT.Items.Clear()

        ComboBox4VPETT.Items.Add("ETT")

        valorEmpresaVPE = "1" ' de momento lo fuerzo a 1 (ETT)
        VarBBDD = "1"

        Label4.Visible = True
        ComboBox2VPETT.Visible = True
        VarServicioOEtt = "T"
        ' The names added here must match the cases in ComboBox2VPETT_SelectedIndexChanged, which
        ' turns the shown text into valorCentroVPE. A name without a case there would leave the
        ' centre code unchanged.
        ComboBox2VPETT.Items.Clear()
        ComboBox2VPETT.Items.Add("Madrid")
        ComboBox2VPETT.Items.Add("Malaga")
        ComboBox2VPETT.Items.Add("Sevilla")
        ComboBox2VPETT.Items.Add("Guadalajara")
        ComboBox2VPETT.Items.Add("Barcelona")
        ComboBox2VPETT.Items.Add("Bilbao")
        ComboBox2VPETT.Items.Add("Valencia")

        ' No worker is chosen at start; ListBox1_Click sets this when one is picked.
        ResTrabajadorTTIVPE = ""

        ' The five button columns are only configured here. Button1VPETT_Click inserts them into
        ' the grid on its first run, so names, headers, images and the 25-pixel widths must be set
        ' before that.
        BotConfirma.Name = "BConfirmar"
        BotConfirma.HeaderText = "C"
        BotConfirma.Image = My.Resources.OK2
        BotMODIFICAR.Name = "BMODIFICAR"
        BotMODIFICAR.HeaderText = "M"
        BotMODIFICAR.Image = My.Resources.editar
        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar
        BotDIARIO.Name = "BTDIARIO"
        BotDIARIO.HeaderText = "D"
        BotDIARIO.Image = My.Resources.mas
        BotLLAMADO.Name = "BTDLLAMADO"
        BotLLAMADO.HeaderText = "D"
        BotLLAMADO.Image = My.Resources.llamado2
        BotLLAMADO.Width = 25
        BotConfirma.Width = 25
        BotMODIFICAR.Width = 25
        BotELIMINAR.Width = 25
        BotDIARIO.Width = 25

        DateTimePicker1VPETT.Select() 'Pongo el foco en el datepiker1 (fecha desde)
        DataGridView1VPETT.ClearSelection() 'Quitamos el cursor del datagrid.
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VPETT.Click
        ' SelectedValue is the TRTRABAJADOR code, because TextBox2VPETT_TextChanged binds the list
        ' with that ValueMember. The code goes into TextBox1VPETT, which Button1VPETT_Click uses
        ' as the worker filter.
        ResTrabajadorTTIVPE = ListBox1VPETT.SelectedValue
        TextBox1VPETT.Text = ResTrabajadorTTIVPE

        Me.Cursor = Cursors.WaitCursor

        ' Aquí obtenemos el resultado de la conexión
        Dim aTrabajador As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa", ConexionSYDANIA)
        ' The worker is read again by code, limited to the current company, to get the full name.
        aTrabajador.Parameters.AddWithValue("@trabajador", ResTrabajadorTTIVPE)
        aTrabajador.Parameters.AddWithValue("@empresa", valorEmpresaVPE)
        ' Fill opens ConexionSYDANIA if it is closed and closes it again afterwards, leaving the
        ' connection in the state it was found.
        Dim invR As New SqlDataAdapter(aTrabajador)
        Dim TablaEmpresa As New DataTable
        Try
            invR.Fill(TablaEmpresa)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", vbCritical, Nothing)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' A code with no row in this company leaves the code in TextBox1VPETT and the list still
        ' showing.
        If TablaEmpresa.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Writing the name into TextBox2VPETT raises its TextChanged search, which runs the query
        ' again and shows ListBox1VPETT. Hiding the list only after this assignment is what keeps
        ' it closed.
        TextBox2VPETT.Text = Convert.ToString(TablaEmpresa.Rows(0).Item("TRNOMBRECOMPLETO"))
        TextBox1VPETT.Text = Convert.ToString(TablaEmpresa.Rows(0).Item("trtrabajador"))

        ListBox1VPETT.Visible = False

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1VPETT.ColumnHeaderMouseClick
        ' Repaints every row from its values after a header click sorts the grid. Columns are read
        ' by name, except the button cells 2 (cancel) and 3 (daily entries), so the grid must
        ' already be bound by Button1VPETT_Click with its five button columns at indexes 0 to 4.
        ' An empty grid makes the loop do nothing.
        For Each row As DataGridViewRow In DataGridView1VPETT.Rows
            'Ponemos en verde los estados confirmados
            Dim status As Object
            ' A null STATUS counts as "N", so a row with no status paints like an unconfirmed one.
            If row.Cells("STATUS").Value IsNot DBNull.Value Then
                status = row.Cells("STATUS").Value
            Else
                status = "N"
            End If


            'para pintar en tipo
            If row.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                'COMPRUEBO QUE SEA DE TIPO "DIARIO DE CONTRATO" (contrato)
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "N" Then
                    ' Only "N" and "S" give TIPO a colour; any other STATUS leaves the cell as it
                    ' was.
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And status = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If
            End If

            ' For daily contracts, cell 3 shows imagenLlamadox when the client is not 520, 199 or
            ' 402 and the department is 1 or 2. For example, client 300 in department 2 gets
            ' imagenLlamadox, while client 520 in department 1 gets imagenMas.
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" Then
                row.Cells("TIPO").Value = "Presencia"
                If row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402" And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2") Then
                    row.Cells(3).Value = imagenLlamadox
                Else
                    row.Cells(3).Value = imagenMas
                End If

            End If


            ' Other contract types are labelled Contrato, except PPNS and DASJ. Those get
            ' imagenLlamadox and the Tag "disabled" in both cells 2 and 3. Daily contracts, in the
            ' Else branch, have only cell 2 marked that way.
            If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" Then

                If Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "PPNS" Then
                    row.Cells("TIPO").Value = "PPNS Sin uso"
                    row.Cells(3).Value = imagenLlamadox
                    row.Cells(3).Tag = "disabled"
                    row.Cells(2).Value = imagenLlamadox
                    row.Cells(2).Tag = "disabled"

                ElseIf Trim(Convert.ToString(row.Cells("TIPOCONTRATO").Value)) = "DASJ" Then
                    row.Cells("TIPO").Value = "DASJ Sin uso"
                    row.Cells(3).Value = imagenLlamadox
                    row.Cells(3).Tag = "disabled"
                    row.Cells(2).Value = imagenLlamadox
                    row.Cells(2).Tag = "disabled"

                Else
                    row.Cells("TIPO").Value = "Contrato"
                End If
            Else
                row.Cells(2).Value = imagenLlamadox
                row.Cells(2).Tag = "disabled"
            End If

            'inserto color para ver la semaforizacion
            If row.Cells("tipocontrato").Value IsNot DBNull.Value Then
                ' The CLIENTE colour follows the contract type. The checks run in order, so for
                ' DIARIO the later match wins: white first, then blue when FECHAFIN is after
                ' FECHAINICIO, as in a request that spans two days.
                If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If

                If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.White
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black

                End If

                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" AndAlso row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

            End If

            'cambiamos color de las contabilizadas.
            If row.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then
                ' Only rows with CONTABILIZADA "S" colour CATEGORIA: yellow for ESTADO C or F, red
                ' for P, and no change for any other state.
                If row.Cells("CONTABILIZADA").Value = "S" Then
                    If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                        If row.Cells("ESTADO").Value = "C" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("ESTADO").Value = "F" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("ESTADO").Value = "P" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Red
                        End If

                    End If

                End If
            End If

            'condicion para el color de contratos
            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                ' This runs after the contract-type colours, so a daily contract always ends with
                ' an orange CLIENTE cell. The white TRABAJADOR is only a base that the checks
                ' below can replace.
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                row.Cells("trabajador").Style.BackColor = Color.White
            End If

            ' TRABAJADOR colours are applied as white (daily contract), pink (confirmed), olive
            ' (CONTRATO above "0") and red (ESTADO P), and the last match wins. For example, a
            ' confirmed row with ESTADO P ends red.
            If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink

                End If

            End If

            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                ' totalMarca and totalConf are kept outside this method and are zeroed in
                ' Button1VPETT_Click. This pass adds to them without writing the labels.
                totalMarca = totalMarca + 1
            End If

            If Trim(Convert.ToString(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And Convert.ToString(row.Cells("CONFIRMADO").Value) = "S" Then
                totalConf = totalConf + 1
            End If

            ' Total and Confirmados are the per-parent counts from the search query. Equal counts,
            ' such as 3 and 3, paint dark green; any shortfall, such as 3 and 2, paints dark red.
            ' Both values are trimmed as text, so their digits are compared.
            If Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value) Then 'pinto la cabecera de veces
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White
            End If


            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then

                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If
            ' OBSERVACIONPEDAL "P" marks both hour cells orange.
            If row.Cells("OBSERVACIONPEDAL").Value IsNot DBNull.Value Then
                If row.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only ETT is listed, so the company stays "1" as Load sets it.
    ''' </summary>
    Private Sub ComboBox4VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4VPETT.SelectedIndexChanged
        Select Case ComboBox4VPETT.Text
            Case "ETT"
                valorEmpresaVPE = "1"
        End Select
    End Sub

    ''' <summary>
    ''' The delegation names Load adds are turned into their centre codes, as in PendientesFirmaPRL.
    ''' The text is read, so the designer's "Madrid" counts before any item is picked.
    ''' </summary>
    Private Sub ComboBox2VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2VPETT.SelectedIndexChanged
        ' Text that is not one of these seven names leaves valorCentroVPE as it was.
        Select Case ComboBox2VPETT.Text
            Case "Madrid"
                valorCentroVPE = "1"
            Case "Guadalajara"
                valorCentroVPE = "19"
            Case "Malaga"
                valorCentroVPE = "2"
            Case "Sevilla"
                valorCentroVPE = "3"
            Case "Barcelona"
                valorCentroVPE = "8"
            Case "Bilbao"
                valorCentroVPE = "48"
            Case "Valencia"
                valorCentroVPE = "46"
        End Select
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        LeyendaAdmin.Show()
    End Sub

    Private Sub VerPeticionesETT_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        ' Both connections used by this form's queries are closed with it; Close on an already
        ' closed SqlConnection does nothing.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
    End Sub

    ''' <summary>
    ''' The three status filters are mutually exclusive. Checking one clears the other two, but
    ''' leaving all three unchecked is allowed.
    ''' </summary>
    Private Sub CheckBox3VPETT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3VPETT.CheckedChanged
        ' Unchecking the other two boxes raises their CheckedChanged handlers, but those do
        ' nothing because their box is then unchecked, so the three handlers do not chain.
        If CheckBox3VPETT.Checked = True Then
            CheckBox1VPETT.Checked = False
            CheckBox2VPETT.Checked = False
        End If
    End Sub

    Private Sub CheckBox2VPETT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2VPETT.CheckedChanged
        If CheckBox2VPETT.Checked = True Then
            CheckBox1VPETT.Checked = False
            CheckBox3VPETT.Checked = False
        End If
    End Sub

    Private Sub CheckBox1VPETT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1VPETT.CheckedChanged
        If CheckBox1VPETT.Checked = True Then
            CheckBox3VPETT.Checked = False
            CheckBox2VPETT.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the client-code box looks the client up, as in PendientesFirmaPRL. Authorised users
    ''' skip the assignment check; others must have the code assigned in DETALLEEMPLEADOS for the
    ''' current company and centre.
    ''' </summary>
    Private Sub TextBox11VPETT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VPETT.KeyPress
        ' Only Enter (character 13) runs the lookup; other keys fall straight to the cursor reset
        ' at the end.
        If e.KeyChar = Chr(13) Then
            Cursor = Cursors.WaitCursor
            Dim consultaciones As Integer
            ' An empty code sends focus to the name box, so the client can be searched by name
            ' instead.
            If TextBox11VPETT.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VPETT
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' The centre combo is re-read first, so valorCentroVPE matches the shown delegation
            ' before it is compared and sent.
            ComboBox2VPETT_SelectedIndexChanged(ComboBox2VPETT, EventArgs.Empty)
            consultaciones = 0
            cadenitaA = ""
            ' consultaciones counts the assignment rows that allow this client. Authorised users
            ' start at 1 and skip the check.
            If varAutorizado = "S" Then
                consultaciones = 1
            Else
                ' The assignments come from DETALLEEMPLEADOS on ConexionPrivavia, joined to the
                ' clients and sub-client tables of the database named "no3" & ModoSG. There is one
                ' row per assigned sub-client, so one client can match several times.
                Dim cmdClientes As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                cmdClientes.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim daClientes As New SqlDataAdapter(cmdClientes)
                Dim dtClientes As New DataTable
                Try
                    daClientes.Fill(dtClientes)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                For t = 0 To dtClientes.Rows.Count - 1
                    ' A row counts only when code, company and centre all match as text. For
                    ' example, client 150 assigned only in centre 2 is refused while Madrid
                    ' (centre 1) is shown.
                    If TextBox11VPETT.Text = Convert.ToString(dtClientes.Rows(t).Item("clcodigo")) And valorEmpresaVPE = Convert.ToString(dtClientes.Rows(t).Item("EMPRESA")) And valorCentroVPE = Convert.ToString(dtClientes.Rows(t).Item("centro")) Then
                        consultaciones = consultaciones + 1
                    End If
                Next
                If consultaciones = 0 Then
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' Even an allowed client must exist, unblocked, in the current company and centre; no
            ' row gives the blocked-or-missing message.
            Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo  order by CLNOMBRE ", ConexionSYDANIA)
            cmd.Parameters.AddWithValue("@empresa", valorEmpresaVPE & "")
            cmd.Parameters.AddWithValue("@centro", valorCentroVPE & "")
            cmd.Parameters.AddWithValue("@codigo", TextBox11VPETT.Text)
            Dim tabla As New DataTable
            Dim adaptador As New SqlDataAdapter(cmd)
            Try
                adaptador.Fill(tabla)
            Catch exc As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If tabla.Rows.Count = 0 Then
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Setting the name runs the name search, which lists the client in ListBox3VPETT.
            TextBox8VPETT.Text = Convert.ToString(tabla.Rows(0).Item("CLNOMBRE"))
            ' CLIVPE keeps the client code that ListBox3VPETT_Click later uses to load the
            ' sub-clients.
            CLIVPE = Convert.ToString(tabla.Rows(0).Item("CLCODIGO"))
            ' Marking the key as handled stops the Enter character from reaching the box.
            e.Handled = True
            Me.ActiveControl = ListBox3VPETT
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The client search starts at three characters. Authorised users see every unblocked client
    ''' of the company and centre; others only those tied to their IDEmpleado.
    ''' </summary>
    Private Sub TextBox8VPETT_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETT.TextChanged
        ' The search needs three characters: "Hot" runs it, while "Ho" leaves the list as it was
        ' last filled.
        If Len(TextBox8VPETT.Text) > 2 Then
            ListBox3VPETT.Visible = True
            Me.TopMost = True
            ComboBox2VPETT_SelectedIndexChanged(ComboBox2VPETT, EventArgs.Empty)
            Dim cmd As SqlCommand
            If varAutorizado = "S" Then
                ' The '%' wildcards around @nombre match the typed text anywhere in CLNOMBRE.
                cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            Else
                ' This query joins the user's assignments, and DISTINCT keeps each client once
                ' however many of its sub-clients are assigned.
                cmd = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
            End If
            cmd.Parameters.AddWithValue("@empresa", valorEmpresaVPE & "")
            cmd.Parameters.AddWithValue("@centro", valorCentroVPE & "")
            cmd.Parameters.AddWithValue("@nombre", TextBox8VPETT.Text)
            ' @idempleado is added in both branches, but only the non-authorised SQL refers to it.
            cmd.Parameters.AddWithValue("@idempleado", IDEmpleado)
            Dim tabla As New DataTable
            Dim adaptador As New SqlDataAdapter(cmd)
            Try
                adaptador.Fill(tabla)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox3VPETT
                ' ValueMember CLCODIGO makes SelectedValue the client code that
                ' ListBox3VPETT_Click reads.
                .DataSource = tabla
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Picking a client from the list loads its sub-clients into ComboBox3VPETT, limited to the
    ''' assigned ones for users who are not authorised.
    ''' </summary>
    Private Sub ListBox3VPETT_Click(sender As Object, e As EventArgs) Handles ListBox3VPETT.Click
        CLIVPE = ListBox3VPETT.SelectedValue
        Cursor = Cursors.WaitCursor
        Dim cadenaAsignados As String = ""
        ' For users who are not authorised, the sub-clients are limited to those listed for this
        ' employee, company, centre and client in PRIVAVIA.dbo.DETALLEEMPLEADOS. That table is
        ' named in full because this query runs on ConexionSYDANIA.
        If varAutorizado <> "S" Then
            cadenaAsignados = " AND cclCENTROCLIENTE in (select IDSUBCLIENTE from PRIVAVIA.dbo.DETALLEEMPLEADOS where IDEMPLEADO = @idempleado
                and EMPRESA = @empresa and CENTRO = @centro and IDCLIENTE = @cli)"
        End If
        ' Sub-clients are joined to their client on company, centre and code, and must be
        ' unblocked or have a null block flag. Rows whose CCLNOMBRE is one of the listed names, or
        ' contains NO VALE or NOOO, are dropped.
        Dim cmd As New SqlCommand("SELECT clientes.clnombre, cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenaAsignados & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cCLNOMBRE", ConexionSYDANIA)
        ' CLIVPE & "" turns a Nothing SelectedValue, from a click on an empty part of the list,
        ' into an empty code; that matches no client and leaves the combo empty.
        cmd.Parameters.AddWithValue("@cli", CLIVPE & "")
        cmd.Parameters.AddWithValue("@empresa", valorEmpresaVPE & "")
        cmd.Parameters.AddWithValue("@centro", valorCentroVPE & "")
        cmd.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim adp As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            adp.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        If dt.Rows.Count > 0 Then
            ' The name search that this text raises shows the list again, so it is hidden after.
            TextBox8VPETT.Text = Convert.ToString(dt.Rows(0).Item("clnombre"))
        End If
        ' The code box is set by assignment, which raises no KeyPress, so its lookup does not run
        ' again.
        TextBox11VPETT.Text = CLIVPE & ""
        ListBox3VPETT.Visible = False
        ' DataSource is cleared before Items.Clear, because a ComboBox does not allow its Items to
        ' change while it is bound.
        ComboBox3VPETT.DataSource = Nothing
        ComboBox3VPETT.Items.Clear()
        With ComboBox3VPETT
            .DataSource = dt
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' No sub-client chosen until the user picks one, so the search skips that filter.
            .Text = ""
        End With
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The worker search starts at four characters and fills ListBox1VPETT.
    ''' </summary>
    Private Sub TextBox2VPETT_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETT.TextChanged
        ' TopMost is set on every change, even below the four-character threshold.
        Me.TopMost = True
        If Len(TextBox2VPETT.Text) > 3 Then
            ListBox1VPETT.Visible = True
            Cursor = Cursors.WaitCursor
            ' Workers must have a code, must not be flagged trestructura 'S' and must not be
            ' blocked. The N'%' pattern keeps the match Unicode and finds the typed text anywhere
            ' in TRNOMBRECOMPLETO.
            Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + '%') and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            cmd.Parameters.AddWithValue("@nombre", TextBox2VPETT.Text)
            cmd.Parameters.AddWithValue("@empresa", valorEmpresaVPE & "")
            Dim tabla As New DataTable
            Dim adaptador As New SqlDataAdapter(cmd)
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
                ' ValueMember TRTRABAJADOR is what ListBox1_Click reads as SelectedValue.
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Runs the search, as VerPeticionesPisos does: builds the SQL from the filter controls, fills
    ''' dt8p4 and lays out the grid. The five button columns go first, in the order the CellClick
    ''' handler reads them: confirm, modify, cancel, daily entries and call. The colours and totals
    ''' come from the instant-search filter, run here with the boxes as they are.
    ''' </summary>
    Private Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles Button1VPETT.Click
        ListBox1VPETT.Visible = False
        ' Access level "7" cannot search without a client code; other levels may leave it blank to
        ' see every client.
        If VarAcceso = "7" Then
            If TextBox11VPETT.Text = "" Then
                MsgBox("Falta poner el cliente")
                Exit Sub
            End If
        End If
        Cursor = Cursors.WaitCursor
        ComboBox2VPETT_SelectedIndexChanged(ComboBox2VPETT, EventArgs.Empty)

        Dim filtros As String = ""
        ' "Otros" takes every department id above 3.
        If CheckBoxcatVPETT.Checked = False Then
            ' With CheckBoxcatVPETT checked, no department fragment is added, so all departments
            ' are listed.
            Select Case ComboBoxcatVPETT.Text
                Case "Sala"
                    filtros = filtros & " and iddpto = '1'"
                Case "Cocina"
                    filtros = filtros & " and iddpto = '2'"
                Case "Pisos"
                    filtros = filtros & " and iddpto = '3'"
                Case "Otros"
                    filtros = filtros & " and iddpto > '3'"
            End Select
        End If
        ' Each filter appends a fixed SQL fragment that uses a named parameter. All seven
        ' parameters are added below, whether or not their fragment is present, and SQL Server
        ' ignores the unused ones.
        If TextBox1VPETT.Text <> "" Then filtros = filtros & " and idtrabajador = @idtrabajador"
        If TextBox11VPETT.Text <> "" Then filtros = filtros & " and Restauracion.idcliente = @idcliente"
        ' CLI2VPE is read only when the sub-client combo shows text; left blank, no sub-client
        ' fragment is added.
        If ComboBox3VPETT.Text <> "" Then
            CLI2VPE = ComboBox3VPETT.SelectedValue
            filtros = filtros & " and Restauracion.idsubcliente = @idsubcliente"
        End If
        ' At most one of these three applies, because their handlers keep them exclusive. They
        ' give non-daily rows (which also excludes 'PRESENCIA SIN'), daily rows only, or daily
        ' rows not yet confirmed, where a null CONFIRMADO counts as unconfirmed.
        If CheckBox1VPETT.Checked = True Then filtros = filtros & " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')"
        If CheckBox3VPETT.Checked = True Then filtros = filtros & " and tipocontrato = 'DIARIO DE CONTRATO'"
        If CheckBox2VPETT.Checked = True Then filtros = filtros & " and tipocontrato = 'DIARIO DE CONTRATO' and (CONFIRMADO IS NULL OR CONFIRMADO <> 'S')"
        ' Cancelled and finished requests are left out unless asked for.
        If CheckBoxcancel.Checked = False Then filtros = filtros & " AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)"

        ' The first ten characters of each picker's text are its dd/MM/yyyy date without the time.
        ' They are sent as text, and both ends of the fechainicio range are inclusive.
        USUARIOTXT = Mid(DateTimePicker1VPETT.Value, 1, 10)
        USUARIOTXT2 = Mid(DateTimePicker2VPETT.Value, 1, 10)

        ' On a repeat search the grid's DataSource is dt8p4 itself, so clearing its rows here
        ' stops Fill from adding the new result to the old one.
        dtLimpia = Me.DataGridView1VPETT.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If
        If DataGridView1VPETT.CurrentCell IsNot Nothing Then DataGridView1VPETT.CurrentCell.Selected = False

        ' Total and Confirmados count the rows of the same parent request and those confirmed.
        Dim comando As New SqlCommand("SELECT distinct idpadre,Restauracion.id, 'P' AS TIPO,cast(Restauracion.idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, cast(Restauracion.idsubcliente as NVARCHAR) + ' ' +  SUBCLIENTE as SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,IMPRESO,FECHAINICIO, 
		 FECHAFIN, HORAENTRADA,HORASALIDA,horas, SALON, TIPOCONTRATO, PEDIDOPOR , Restauracion.OBSERVACIONES, GUARDIA, CONFIRMADO, CONTABILIZADA,modificada,ESTADO,departamento,STATUS, Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente,CONTRATO, RECIBIDOPOR,IDCATEGORIA,tipotrabajo,okentrada,oksalida,zona,isnull(CPD,0) as CPD,IDPETICIONN4,grupo,HORASCONTRATO,LETRACONTRATO,IDDPTO,proyecto,contraserv,linea,MOTIVOIMPREVISTO,imprevisto,zona2,
         Restauracion.SUBCLIENTE as cclnombre, OBSERVACIONPEDAL, IDMULTIPLE, nexo,
         (SELECT COUNT(*) FROM Restauracion r2 WHERE r2.IDPADRE = Restauracion.IDPADRE) AS Total,
         (SELECT COUNT(*) FROM Restauracion r2 WHERE r2.IDPADRE = Restauracion.IDPADRE AND r2.CONFIRMADO = 'S') AS Confirmados
		 FROM Restauracion 
         WHERE  (Restauracion.EMPRESA = @empresa AND Restauracion.CENTRO = @centro) and (fechainicio >= @fechadesde and fechainicio <= @fechahasta) and 
         IDPADRE IS NOT NULL " & filtros & " 
         order by Restauracion.empresa desc,idpadre, Restauracion.id,HORAENTRADA", ConexionPrivavia)
        comando.Parameters.AddWithValue("@idtrabajador", TextBox1VPETT.Text)
        comando.Parameters.AddWithValue("@idcliente", TextBox11VPETT.Text)
        comando.Parameters.AddWithValue("@idsubcliente", CLI2VPE & "")
        comando.Parameters.AddWithValue("@fechadesde", USUARIOTXT & "")
        comando.Parameters.AddWithValue("@fechahasta", USUARIOTXT2 & "")
        comando.Parameters.AddWithValue("@empresa", valorEmpresaVPE & "")
        comando.Parameters.AddWithValue("@centro", valorCentroVPE & "")
        Dim adaptador As New SqlDataAdapter(comando)
        Try
            ' Fill adds the rows to dt8p4, which stays bound to the grid. On failure the message
            ' includes the exception text, and the grid stays empty after the clear above.
            adaptador.Fill(dt8p4)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las peticiones" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.DataGridView1VPETT.DataSource = dt8p4

        ' The button columns are inserted only once per form.
        If contaCOM2 = 0 Then
            ' A column can belong to only one grid, and inserting it again raises an exception, so
            ' contaCOM2 records that the five are already in place. Their positions 0 to 4 are the
            ' indexes the colouring code reads.
            Me.DataGridView1VPETT.Columns.Insert(0, BotConfirma)
            Me.DataGridView1VPETT.Columns.Insert(1, BotMODIFICAR)
            Me.DataGridView1VPETT.Columns.Insert(2, BotELIMINAR)
            Me.DataGridView1VPETT.Columns.Insert(3, BotDIARIO)
            Me.DataGridView1VPETT.Columns.Insert(4, BotLLAMADO)
            contaCOM2 = 1
        End If

        ' Every name listed must be a column of the query, because indexing a missing name fails.
        ' These columns stay bound but hidden, so the colouring code can still read values such as
        ' STATUS, IDDPTO and OBSERVACIONPEDAL.
        For Each oculta As String In {"idpadre", "IMPRESO", "GUARDIA", "modificada", "departamento", "STATUS", "empresa", "centro", "idcliente", "idsubcliente",
                                      "IDCATEGORIA", "tipotrabajo", "zona", "CPD", "IDPETICIONN4", "HORASCONTRATO", "LETRACONTRATO", "IDDPTO", "contraserv", "linea",
                                      "MOTIVOIMPREVISTO", "imprevisto", "zona2", "cclnombre", "OBSERVACIONPEDAL", "IDMULTIPLE", "nexo"}
            Me.DataGridView1VPETT.Columns(oculta).Visible = False
        Next
        Me.DataGridView1VPETT.Columns("id").HeaderText = "Petición"
        Me.DataGridView1VPETT.Columns("TIPO").HeaderText = "T"
        Me.DataGridView1VPETT.Columns("IDTRABAJADOR").HeaderText = "SYDANIA"
        Me.DataGridView1VPETT.Columns("FECHAINICIO").HeaderText = "Inicio"
        Me.DataGridView1VPETT.Columns("FECHAFIN").HeaderText = "Fin"
        Me.DataGridView1VPETT.Columns("HORAENTRADA").HeaderText = "Entrada"
        Me.DataGridView1VPETT.Columns("HORASALIDA").HeaderText = "Salida"
        Me.DataGridView1VPETT.Columns("horas").HeaderText = "H"
        Me.DataGridView1VPETT.Columns("TIPOCONTRATO").HeaderText = "Tipo Contrato"
        Me.DataGridView1VPETT.Columns("RECIBIDOPOR").HeaderText = "Hecho por"
        Me.DataGridView1VPETT.Columns("okentrada").HeaderText = "E"
        Me.DataGridView1VPETT.Columns("oksalida").HeaderText = "S"

        ' The instant-search filter colours the rows and counts the daily-contract ones.
        totalMarca = 0
        ' Label15VPETT shows the unconfirmed remainder: for example, 10 daily-contract rows with 7
        ' confirmed show 10, 7 and 3.
        totalConf = 0
        TextBox6_TextChanged(TextBox6, EventArgs.Empty)
        Label11VPETT.Text = totalMarca
        Label13VPETT.Text = totalConf
        Label15VPETT.Text = totalMarca - totalConf
        DataGridView1VPETT.ClearSelection()
        Cursor = Cursors.Default
    End Sub

End Class
