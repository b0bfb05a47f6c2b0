' Handles client and worker lookups on the form. Picking a centre name sets valorCentro to a code.
' Typing a client code and pressing Enter checks that the user may manage that client and fills in
' its name. Clicking a client in ListBox3VPETTSC loads its allowed sub-centres into
' ComboBox3VPETTSC. Assignment checks run on ConexionPrivavia against the no3 databases named with
' ModoSG, while client and worker data come from ConexionSYDANIA. The Enter and click handlers
' both rebuild the shared cadenitaA filter, and the click handler appends it to its sub-centre
' query and then clears it.
Imports System.Data.SqlClient
Imports iTextSharp.text.html
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the LeyendaAdmin form modelessly, so this form stays usable while it is shown.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        LeyendaAdmin.Show()
    End Sub

    ''' <summary>
    ''' Keeps valorCentro in step with the centre picked in ComboBox2VPETTSC, e.g. "Guadalajara"
    ''' gives "19"; any item outside the five listed names leaves the previous valorCentro
    ''' unchanged.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2VPETTSC.SelectedIndexChanged


        Select Case ComboBox2VPETTSC.SelectedItem
            Case Is = "Madrid"
                valorCentro = "1"
            Case Is = "Guadalajara"
                valorCentro = "19"
            Case Is = "Malaga"
                valorCentro = "2"
            Case Is = "Sevilla"
                valorCentro = "3"
            Case Is = "Servicios internos"
                valorCentro = "99"
        End Select

    End Sub

    ''' <summary>
    ''' On Enter, validates the typed client code and shows its name. An empty box only moves focus
    ''' to TextBox8VPETTSC. Otherwise a user whose varAutorizado is not "S" must have at least one
    ''' assignment row matching code, company and centre. The client must then exist unblocked for
    ''' that company and centre. On success focus moves to ListBox3VPETTSC; each failure shows a
    ''' message, restores the cursor and leaves.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VPETTSC.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.Cursor = Cursors.WaitCursor
            If TextBox11VPETTSC.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VPETTSC
            Else
                ' Recomputes valorCentro from the current combo selection before the checks below
                ' use it; the mapping is the same as in ComboBox2_SelectedIndexChanged.
                Select Case ComboBox2VPETTSC.SelectedItem
                    Case Is = "Madrid"
                        valorCentro = "1"
                    Case Is = "Guadalajara"
                        valorCentro = "19"
                    Case Is = "Malaga"
                        valorCentro = "2"
                    Case Is = "Sevilla"
                        valorCentro = "3"
                    Case Is = "Servicios internos"
                        valorCentro = "99"

                End Select

                ' rtdo counts matching assignment rows; any value above zero lets the lookup
                ' continue, and users with varAutorizado "S" get 1 at once.
                Dim rtdo As Integer = 0
                cadenitaA = ""

                If varAutorizado = "S" Then
                    rtdo = 1
                Else
                    ' Loads every client and sub-centre assigned to IDEmpleado, joined to the
                    ' client and sub-centre tables in the no3 database chosen by ModoSG; matching
                    ' on the typed code, company and centre happens in the loop below.
                    Dim comand As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    comand.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim dad As New SqlDataAdapter(comand)
                    Dim dtk As New DataTable()
                    Try
                        dad.Fill(dtk)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor" & vbCrLf & ex.Message, MsgBoxStyle.Critical)

                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If dtk.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)

                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' Each row whose code, EMPRESA and centro equal the typed code, valorEmpresa
                    ' and valorCentro adds its sub-centre as an OR term, e.g. matches with
                    ' sub-centres 5 and 7 give " cclCENTROCLIENTE = '5'  or cclCENTROCLIENTE = '7'
                    ' ".
                    For pp2 = 0 To dtk.Rows.Count - 1
                        If TextBox11VPETTSC.Text = Convert.ToString(dtk.Rows(pp2)("clcodigo")) And valorEmpresa = Convert.ToString(dtk.Rows(pp2)("EMPRESA")) And valorCentro = Convert.ToString(dtk.Rows(pp2)("centro")) Then
                            rtdo = rtdo + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtk.Rows(pp2)("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtk.Rows(pp2)("cclcentrocliente")) & "' "
                            End If
                        End If
                    Next ' fin 

                    If rtdo = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)

                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' Wraps the terms as " AND (...)" so the text can be appended straight onto a
                    ' WHERE clause.
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If

                End If


                If rtdo > 0 Then

                    Try

                        ' This runs on ConexionSYDANIA, not on the connection used for the assignment
                        ' check. Only unblocked clients are found.
                        Dim Comando As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        ' If(...) turns a Nothing company or centre into an empty string before
                        ' binding.
                        Comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                        Comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                        Comando.Parameters.AddWithValue("@codigo", TextBox11VPETTSC.Text)
                        Dim Data As New DataTable()
                        Dim adaptador As New SqlDataAdapter(Comando)
                        Try
                            adaptador.Fill(Data)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' When no unblocked client matches, Rows(0) throws, and the outer Catch
                        ' reports the client as blocked or missing; Cli takes the code as stored
                        ' in CLIENTES.
                        TextBox8VPETTSC.Text = Convert.ToString(Data.Rows(0)("CLNOMBRE"))
                        Cli = Convert.ToString(Data.Rows(0)("CLCODIGO"))

                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)

                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Me.Cursor = Cursors.Default
                    e.Handled = True

                    Me.ActiveControl = ListBox3VPETTSC
                End If
            End If
        End If
        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Loads the sub-centres of the client chosen in ListBox3VPETTSC. Cli takes the list's
    ''' SelectedValue, and the client is read again, straight from the client tables for authorised
    ''' users or through the user's assignments otherwise. No row ends the handler without a
    ''' message. The sub-centre query is then limited to the sub-centres collected in cadenitaA.
    ''' </summary>
    Private Sub ListBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3VPETTSC.Click
        Cli = ListBox3VPETTSC.SelectedValue
        Me.Cursor = Cursors.WaitCursor

        If varAutorizado = "S" Then


            ' Authorised users get one row per sub-centre of the client in cencli, with no
            ' employee filter.
            Dim comand999 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            comand999.Parameters.AddWithValue("@cli", If(Cli, ""))
            comand999.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comand999.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dad999 As New SqlDataAdapter(comand999)
            Dim dtk999 As New DataTable()
            Try
                dad999.Fill(dtk999)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor" & vbCrLf & ex.Message, MsgBoxStyle.Critical)

                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If dtk999.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8VPETTSC.Text = Convert.ToString(dtk999.Rows(0)("CLNOMBRE"))
            TextBox11VPETTSC.Text = Convert.ToString(dtk999.Rows(0)("CLCODIGO"))
            ' Hides the list once a client is chosen; the code and name boxes now show the stored
            ' values.
            ListBox3VPETTSC.Visible() = False
            'vaciamos la variable cadenitaA
            cadenitaA = ""
            For pp3 = 0 To dtk999.Rows.Count - 1
                If TextBox11VPETTSC.Text = Convert.ToString(dtk999.Rows(pp3)("clcodigo")) And valorEmpresa = Convert.ToString(dtk999.Rows(pp3)("CLEMPRESA")) And valorCentro = Convert.ToString(dtk999.Rows(pp3)("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtk999.Rows(pp3)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtk999.Rows(pp3)("cclcentrocliente")) & "' "
                    End If
                End If
            Next ' fin 

        Else
            ' where999 holds a fixed employee filter spliced into the query text; its @idempleado
            ' parameter is bound below.
            Dim where999 As Object
            where999 = "idempleado = @idempleado and"

            Dim comand999 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & where999 & " idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            comand999.Parameters.AddWithValue("@idempleado", IDEmpleado)
            comand999.Parameters.AddWithValue("@cli", If(Cli, ""))
            comand999.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comand999.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dad999 As New SqlDataAdapter(comand999)
            Dim dtk999 As New DataTable()
            Try

                dad999.Fill(dtk999)
            Catch ex As Exception

                MsgBox("No se ha podido conectar al servidor" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If dtk999.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8VPETTSC.Text = Convert.ToString(dtk999.Rows(0)("CLNOMBRE"))
            TextBox11VPETTSC.Text = Convert.ToString(dtk999.Rows(0)("CLCODIGO"))
            ListBox3VPETTSC.Visible() = False
            'vaciamos la variable cadenitaA
            cadenitaA = ""
            For pp3 = 0 To dtk999.Rows.Count - 1
                ' Unlike the query, this loop also compares the row's centro column with
                ' valorCentro, so assignment rows with a different centro add no sub-centre.
                If TextBox11VPETTSC.Text = Convert.ToString(dtk999.Rows(pp3)("clcodigo")) And valorEmpresa = Convert.ToString(dtk999.Rows(pp3)("EMPRESA")) And valorCentro = Convert.ToString(dtk999.Rows(pp3)("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtk999.Rows(pp3)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtk999.Rows(pp3)("cclcentrocliente")) & "' "
                    End If
                End If
            Next ' fin 

        End If

        ' Same " AND (...)" wrapping as in the Enter handler; with no terms the sub-centre query
        ' is limited only by client, company and centre.
        If cadenitaA <> "" Then cadenitaA = " AND (" & cadenitaA & ")"


        ' Lists the unblocked sub-centres of the client, skipping a fixed set of names such as
        ' '.', 'CENTRO 1' or any containing 'NO VALE', and keeps only those in cadenitaA when it
        ' has terms.
        Dim Comando As New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & "  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        Comando.Parameters.AddWithValue("@cli", If(Cli, ""))
        Comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        Comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim Data1 As New DataTable()
        Dim adaptador1 As New SqlDataAdapter(Comando)
        Try
            adaptador1.Fill(Data1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        ' DataSource is cleared before Items.Clear, since the items of a bound combo cannot be
        ' edited directly.
        ComboBox3VPETTSC.DataSource = Nothing
        ComboBox3VPETTSC.Items.Clear()
        With ComboBox3VPETTSC
            .DataSource = Data1
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = ""
        End With
        Me.Cursor = Cursors.Default

        ' Clears cadenitaA once the combo is filled, leaving no filter from this client behind.
        cadenitaA = ""

    End Sub

    ''' <summary>
    ''' Searches workers by name once more than three characters are typed, e.g. "abc" does nothing
    ''' and "abcd" runs the query. It is a contains match on TRNOMBRECOMPLETO within valorEmpresa,
    ''' excluding workers with trestructura 'S', no worker code or a blocked flag, ordered by name.
    ''' It runs again on every later keystroke and sets TopMost each time.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTSC.TextChanged
        TopMost = True
        If Len(TextBox2VPETTSC.Text) > 3 Then
            ListBox1VPETTSC.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Dim Comando As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            Comando.Parameters.AddWithValue("@nombre", TextBox2VPETTSC.Text)
            Comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            Dim Data As New DataTable()
            Dim adaptador As New SqlDataAdapter(Comando)
            Try
                adaptador.Fill(Data)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Shows the names while SelectedValue gives TRTRABAJADOR; each search replaces the
            ' previous list.
            With ListBox1VPETTSC
                .DataSource = Data
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub

End Class
