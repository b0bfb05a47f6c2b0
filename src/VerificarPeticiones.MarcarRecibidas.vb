' Lets a user pick a city, a date range, departments and a client and subclient, then marks the
' matching Restauracion rows with PARTEPENDIENTE = 'N' in a single update. Button3VPADM or
' pressing Enter in TextBox4VPADM has to run first. Either one turns the city choice into
' valorCentro and valorEmpresa, stores the date range in USUARIOTXT and USUARIOTXT2, and fills the
' client combo boxes from the database. Button2VPADM then builds its update from those shared
' fields plus Cli, CLI2 and CadenaVP1, so its filter depends on whatever the loaders last stored.
' The client loader and the update turn the department checkboxes into the same parenthesised OR
' group.
Partial Public Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the bulk "mark as received" update after the user confirms. It checks the selection,
    ''' builds the client, subclient and department filters as SQL text, and then runs a single
    ''' UPDATE over the range and centre chosen earlier.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2VPADM.Click
        Dim msg As MsgBoxResult = MsgBox("SE VA A ASIGNAR TODAS ESTAS PETICIONES COMO RECIBIDAS", vbYesNo, "¿ ESTA SEGURO ?")
        If msg = vbYes Then
            ' A subclient must be selected before anything runs, whichever checkboxes are set. A
            ' null SelectedValue or an index of -1 stops the handler with a message, and no SQL is
            ' sent.
            If ComboBox3VPADM.SelectedValue IsNot Nothing Then
            ' SelectedIndex is compared as text, so "-1" here means the combo has no item
            ' selected.
            If ComboBox3VPADM.SelectedIndex.ToString <> "-1" Then
                CLI2 = ComboBox3VPADM.SelectedValue.ToString
            Else
                MsgBox("Tienes que seleccionar un subcliente")
                Exit Sub
            End If
            Else
                MsgBox("Tienes que seleccionar un subcliente")
                Exit Sub
        End If

            ' When CheckBox4VPADM is unchecked, the update is limited to one client. Because
            ' CadenaVP1 is a shared field, any filter text it already holds is kept and the client
            ' clause is added after it with " and ".
            If CheckBox4VPADM.Checked = False Then
                If ComboBox4VPADM.SelectedValue Is Nothing Then
                    MsgBox("Tienes que seleccionar un cliente")
                    Exit Sub
                End If
                Cli = ComboBox4VPADM.SelectedValue.ToString
                If CadenaVP1 = "" Then
                    CadenaVP1 = "IDCLIENTE = @idcliente"
                Else
                    CadenaVP1 = CadenaVP1 & " and IDCLIENTE = @idcliente"
                End If
                ' When CheckBox1 is also unchecked, a subclient clause is added on top of the
                ' client clause. Its value comes from the same combo that was validated above.
                If CheckBox1.Checked = False Then
                If ComboBox3VPADM.SelectedValue IsNot Nothing Then
                        If ComboBox3VPADM.SelectedIndex.ToString <> "-1" Then
                            CLI2 = ComboBox3VPADM.SelectedValue.ToString
                            If CadenaVP1 = "" Then
                                CadenaVP1 = "IDSUBCLIENTE = @idsubcliente"
                            Else
                                CadenaVP1 = CadenaVP1 & " and IDsubCLIENTE = @idsubcliente"
                            End If
                        End If
                End If
                End If
            End If


            ' Each checked department adds one equality test, joined by OR. For example, with
            ' PisosPP and Cocina checked, the string becomes "  departamento = 'PisosPP' or
            ' departamento = 'Cocina'". With nothing checked it stays empty and no department
            ' filter applies.
            Dim CadenaProvisionalDepto = ""
            If CheckBox5VPADM.Checked = True Then
                CadenaProvisionalDepto = "  departamento = 'PisosPP'"
            End If
            If CheckBox6VPADM.Checked = True Then
                If CadenaProvisionalDepto = "" Then
                    CadenaProvisionalDepto = " departamento = 'PisosNH'"
                Else
                    CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'PisosNH'"
                End If
            End If
            If CheckBox7VPADM.Checked = True Then
                If CadenaProvisionalDepto = "" Then
                    CadenaProvisionalDepto = " departamento = 'Restauracion'"
                Else
                    CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'Restauracion'"
                End If
            End If
            If CheckBox8VPADM.Checked = True Then
                If CadenaProvisionalDepto = "" Then
                    CadenaProvisionalDepto = " departamento = 'PisosETT'"
                Else
                    CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'PisosETT'"
                End If
            End If
            If CheckBox9VPADM.Checked = True Then
                If CadenaProvisionalDepto = "" Then
                    CadenaProvisionalDepto = " departamento = 'PisosAD'"
                Else
                    CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'PisosAD'"
                End If
            End If
            If CheckBox10VPADM.Checked = True Then
                If CadenaProvisionalDepto = "" Then
                    CadenaProvisionalDepto = " departamento = 'RRHH'"
                Else
                    CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'RRHH'"
                End If
            End If
            If CheckBox11VPADM.Checked = True Then
                If CadenaProvisionalDepto = "" Then
                    CadenaProvisionalDepto = " departamento = 'Cocina'"
                Else
                    CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'Cocina'"
                End If
            End If
            ' The OR group is wrapped in parentheses and prefixed with " and " so it cannot weaken
            ' the AND conditions before it. Without the parentheses, any row of a listed
            ' department would match whatever its date or centre.
            If CadenaProvisionalDepto <> "" Then
                CadenaProvisionalDepto = " and (" + CadenaProvisionalDepto + ")"
            End If

            ' The connection is opened before the Try block, so if opening fails the exception
            ' leaves the handler before any update text is built. The Finally block only covers
            ' work done once the connection is open.
            Dim conn As SqlClient.SqlConnection
            conn = New SqlClient.SqlConnection(CadenaConexionPrivavia)
            conn.Open()
            Try

            Dim cmd As SqlClient.SqlCommand
            ' The update only touches rows that meet all of these: fechainicio within
            ' @desde..@hasta, the chosen empresa and centro, a non-null IDPADRE, one of the two
            ' contract types, and an ESTADO other than 'C' or 'F' or null. The client, subclient
            ' and department filters are appended to that text.
            cmd = New SqlClient.SqlCommand("update Restauracion
                                    set PARTEPENDIENTE='N'
                                    from Restauracion
                                    WHERE   (fechainicio >= @desde and fechainicio <= @hasta) AND 
                (EMPRESA = @empresa AND CENTRO = @centro)  and IDPADRE IS NOT NULL  and ( TIPOCONTRATO = 'DIARIO DE CONTRATO' OR TIPOCONTRATO = 'CONTRATO SIN PARTE')  and (( ESTADO <> 'C' and ESTADO <> 'F' ) or estado is null)
                 " & If(CadenaVP1 = "", "", " AND " & CadenaVP1) & " " & CadenaProvisionalDepto & "", conn)
            ' Every parameter is always added, even @idcliente and @idsubcliente when the SQL text
            ' does not use them. If(x, "") sends an empty string instead of Nothing when a shared
            ' field was never set.
            cmd.Parameters.AddWithValue("@desde", If(USUARIOTXT, ""))
            cmd.Parameters.AddWithValue("@hasta", If(USUARIOTXT2, ""))
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            cmd.Parameters.AddWithValue("@idcliente", If(Cli, ""))
            cmd.Parameters.AddWithValue("@idsubcliente", If(CLI2, ""))

            ' Fill is what runs the UPDATE here. The statement returns no result set, so dt stays
            ' empty and is not read afterwards.
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)

            Finally
                conn.Close()
            End Try
            ' This message is shown once the statement completes, whatever number of rows it
            ' changed, including none.
            MsgBox("Todos recibidos")
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without running any query.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4VPADM.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps CLI2 in step with the subclient combo as the user picks.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3VPADM.SelectedIndexChanged
        If ComboBox3VPADM.SelectedValue IsNot Nothing Then
        ' While a DataTable is being bound and before ValueMember is set, SelectedValue can be the
        ' row object itself, whose text is "System.Data.DataRowView". That value is skipped so
        ' CLI2 only ever holds a real subclient code.
        If ComboBox3VPADM.SelectedValue.ToString <> "System.Data.DataRowView" Then
            CLI2 = ComboBox3VPADM.SelectedValue.ToString
        End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the client list for the chosen city, date range and departments into ComboBox4VPADM.
    ''' It also sets the shared centre, empresa and date fields that Button2VPADM later reads.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3VPADM.Click
        contar = 0
        Me.Cursor = Cursors.WaitCursor
        ' Builds the same parenthesised department OR group as the update handler, so the client
        ' list only offers clients that have rows in those departments.
        Dim CadenaProvisionalDepto = ""
        If CheckBox5VPADM.Checked = True Then
            CadenaProvisionalDepto = "  departamento = 'PisosPP'"
        End If
        If CheckBox6VPADM.Checked = True Then
            If CadenaProvisionalDepto = "" Then
                CadenaProvisionalDepto = " departamento = 'PisosNH'"
            Else
                CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'PisosNH'"
            End If
        End If
        If CheckBox7VPADM.Checked = True Then
            If CadenaProvisionalDepto = "" Then
                CadenaProvisionalDepto = " departamento = 'Restauracion'"
            Else
                CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'Restauracion'"
            End If
        End If
        If CheckBox8VPADM.Checked = True Then
            If CadenaProvisionalDepto = "" Then
                CadenaProvisionalDepto = " departamento = 'PisosETT'"
            Else
                CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'PisosETT'"
            End If
        End If
        If CheckBox9VPADM.Checked = True Then
            If CadenaProvisionalDepto = "" Then
                CadenaProvisionalDepto = " departamento = 'PisosAD'"
            Else
                CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'PisosAD'"
            End If
        End If
        If CheckBox10VPADM.Checked = True Then
            If CadenaProvisionalDepto = "" Then
                CadenaProvisionalDepto = " departamento = 'RRHH'"
            Else
                CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'RRHH'"
            End If
        End If
        If CheckBox11VPADM.Checked = True Then
            If CadenaProvisionalDepto = "" Then
                CadenaProvisionalDepto = " departamento = 'Cocina'"
            Else
                CadenaProvisionalDepto = CadenaProvisionalDepto + " or departamento = 'Cocina'"
            End If
        End If
        If CadenaProvisionalDepto <> "" Then
            CadenaProvisionalDepto = " and (" + CadenaProvisionalDepto + ")"
        End If

        ' Maps the city name to a centro code, with empresa always "1". If the selected item
        ' matches none of the cases, valorCentro and valorEmpresa keep the values they held
        ' before.
        Select Case ComboBox5VPADM.SelectedItem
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
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
        End Select
        USUARIOTXT = ""
        ' The Date value is converted to text in the current culture and cut to its first ten
        ' characters, meant to keep only the date part. Both the client query and the later update
        ' compare fechainicio against this text.
        USUARIOTXT = Mid(DateTimePicker1VPADM.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPADM.Value, 1, 10)
        Dim conn As SqlClient.SqlConnection = Nothing
        Try
            conn = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' Joins the client master table to Restauracion in a database whose name is "PRIVAVIA"
            ' followed by ModoSG2, so the value of ModoSG2 chooses the target database. The client
            ' codes 199, 520 and 402 are left out unless the row's iddpto is '4'. DISTINCT gives
            ' one entry per client even when it has many rows in range.
            Dim comd As New SqlClient.SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES inner join PRIVAVIA" & ModoSG2 & ".DBO.restauracion on 
                                        CLCODIGO = PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.IDCLIENTE WHERE (CLBLOQUEADO = 'N') AND   ((idcliente <> '199' and idcliente <> '520' and idcliente <> '402') or (iddpto = '4')) and 
                                        CLEMPRESA = @empresa AND CLCENTRO = @centro   
                                        and  (PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio >= @desde and PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio <= @hasta)
                                        " & CadenaProvisionalDepto & "
                                        ORDER BY CLNOMBRE", conn)
            comd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            comd.Parameters.AddWithValue("@desde", If(USUARIOTXT, ""))
            comd.Parameters.AddWithValue("@hasta", If(USUARIOTXT2, ""))
            Dim dt As New DataTable()
            Dim da As New SqlClient.SqlDataAdapter(comd)
            da.Fill(dt)
            ' The bound table shows CLNOMBRE and yields CLCODIGO as the value, so later reads of
            ' SelectedValue give the client code.
            With ComboBox4VPADM
                .DataSource = dt
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
                .Text = "Selecciona Cliente"
            End With

        Catch x As Exception
            Throw x
        Finally
            ' The connection is closed and the cursor restored whether the query succeeded or the
            ' exception was rethrown.
            If conn IsNot Nothing Then conn.Close()
            Me.Cursor = Cursors.Default
        End Try
        ' The string "-1" is converted to the integer -1, which clears both selections. A fresh
        ' list therefore starts with no client or subclient chosen, and Button2VPADM's checks stop
        ' it until the user picks again.
        ComboBox3VPADM.SelectedIndex = "-1"
        ComboBox4VPADM.SelectedIndex = "-1"

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every keystroke clears the client combo's text and selection. Only Enter triggers a lookup
    ''' of the typed client code.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4VPADM.KeyPress
        ComboBox4VPADM.Text = ""
        ComboBox4VPADM.SelectedItem = ""
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marking Enter as handled stops the key from reaching the text box as input.
            e.Handled = True
            ' Non-empty text becomes the client code in Cli and focus moves to the subclient
            ' combo. Empty text sends focus to the client combo instead, and the queries below
            ' still run with whatever Cli held before.
            If TextBox4VPADM.Text <> "" Then
                Cli = TextBox4VPADM.Text
                Me.ActiveControl = ComboBox3VPADM
            Else
                Me.ActiveControl = ComboBox4VPADM
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Uses the same city-to-code mapping and date text as Button3VPADM. The client found
            ' by code is then checked against that centre and date range.
            Select Case ComboBox5VPADM.SelectedItem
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
                Case "Valencia"
                    valorCentro = "46"
                    valorEmpresa = "1"
                Case "Bilbao"
                    valorCentro = "48"
                    valorEmpresa = "1"
            End Select
            USUARIOTXT = ""
            USUARIOTXT = Mid(DateTimePicker1VPADM.Value, 1, 10)
            USUARIOTXT2 = ""
            USUARIOTXT2 = Mid(DateTimePicker2VPADM.Value, 1, 10)
            Dim conn As SqlClient.SqlConnection = Nothing
            Try
                conn = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
                conn.Open()
                If conn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                ' Unlike the list loader, this query filters by the exact client code in @cli and
                ' applies neither the department filter nor the client-code exclusions. It returns
                ' at most that one client when it has rows in range.
                Dim comd As New SqlClient.SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES inner join PRIVAVIA" & ModoSG2 & ".DBO.restauracion on 
                                        CLCODIGO = PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.IDCLIENTE WHERE (CLBLOQUEADO = 'N') AND 
                                        CLEMPRESA = @empresa AND CLCENTRO = @centro and IDCLIENTE = @cli  
                                        and  (PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio >= @desde and PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio <= @hasta)
                                        ORDER BY CLNOMBRE", conn)
                comd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                comd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                comd.Parameters.AddWithValue("@cli", If(Cli, ""))
                comd.Parameters.AddWithValue("@desde", If(USUARIOTXT, ""))
                comd.Parameters.AddWithValue("@hasta", If(USUARIOTXT2, ""))
                Dim da As New SqlClient.SqlDataAdapter(comd)
                Dim dt As New DataTable()
                da.Fill(dt)
                With ComboBox4VPADM
                    .DataSource = dt
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                ' Loads the client's subcentres from cencli, matched on empresa, centro and client
                ' code. It keeps only unblocked or null-blocked entries and drops a fixed set of
                ' placeholder names, either exact matches or LIKE patterns.
                Dim dacomd As New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'  and   (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null) 
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%'
                        AND CCLNOMBRE <> 'R.'", conn)
                dacomd.Parameters.AddWithValue("@cli", If(Cli, ""))
                dacomd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                dacomd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                Dim dada As New SqlClient.SqlDataAdapter(dacomd)
                Dim dadt As New DataTable()
                dada.Fill(dadt)
                ' Binding shows CCLNOMBRE and yields cclCENTROCLIENTE, which
                ' ComboBox3_SelectedIndexChanged copies into CLI2 once a real row is selected.
                With ComboBox3VPADM
                    .DataSource = dadt
                    .DisplayMember = "CCLNOMBRE"
                    .ValueMember = "cclCENTROCLIENTE"
                    ' Cleared so no subclient is preselected. Button2VPADM refuses to run until
                    ' one is picked. The prompt is set after it.
                    .SelectedIndex = -1
                    .Text = "Selecciona Subcliente"
                End With
            Catch x As Exception
                Throw x
            Finally
                ' Runs after both queries or after a failure in either one. The connection is
                ' released and the wait cursor set on entry is reset.
                If conn IsNot Nothing Then conn.Close()
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
End Class
