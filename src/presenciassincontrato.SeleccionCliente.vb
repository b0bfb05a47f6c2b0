' Lets the user pick a client, one of its sub-centres and a worker, all scoped to the company and
' centre held in valorEmpresaPS and valorCentroPS. Pressing Enter in the client-code box either
' looks the client up directly, for users whose varAutorizado is "S", or fills ListBox3 with the
' matching clients the user is allowed to see. Clicking a client in ListBox3 sets Cli, builds a
' sub-centre filter in cadenitaA and binds the resulting sub-centres to ComboBox3. Typing more
' than three characters in TextBox2 searches workers by name into ListBox1. The handlers share
' state through module-level variables, so the centre combo should be set before a client is
' searched.
Imports System.Data.SqlClient
Imports iTextSharp.text.html
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form


    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        LeyendaAdmin.Show()
    End Sub

    ''' <summary>
    ''' Sets VarBBDD to "1" and takes the centre from ComboBox2VPETTSC, not from the sender.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        VarBBDD = "1"
        valorCentroPS = ComboBox2VPETTSC.SelectedValue
    End Sub

    ''' <summary>
    ''' Keeps valorCentroPS in step with the centre combo, so the later client, sub-centre and
    ''' worker queries filter on the centre shown.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2VPETTSC.SelectedIndexChanged
        valorCentroPS = ComboBox2VPETTSC.SelectedValue
    End Sub

    Private Sub TextBox11_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11VPETTSC.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            Me.Cursor = Cursors.WaitCursor
            ' An empty code does no lookup. The key press is swallowed and focus moves to the
            ' client-name box. The cursor is reset at the end of the handler.
            If TextBox11VPETTSC.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VPETTSC
            Else

                ' Re-reads the centre so the lookup does not depend on the combo's change event
                ' having fired.
                valorCentroPS = ComboBox2VPETTSC.SelectedValue
                Dim rtdo As Integer = 0
                ' Starts the sub-centre filter empty, because the ListBox3 click handler appends
                ' to whatever it holds.
                cadenitaA = ""

                ' Authorized users skip the list queries; rtdo = 1 sends them to the direct lookup
                ' further down.
                If varAutorizado = "S" Then
                    rtdo = 1
                Else
                    If CheckBoxguardia.Checked = False Then

                        ' Matches only unblocked clients assigned to the current employee
                        ' (IDEmpleado) through DETALLEEMPLEADOS. DISTINCT collapses the repeated
                        ' rows that several detail rows for one client would produce.
                        Dim sqll As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes  
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo and IDEMPLEADO = @empleado ORDER BY CLNOMBRE", ConexionPrivavia)
                        sqll.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                        sqll.Parameters.AddWithValue("@centro", valorCentroPS)
                        sqll.Parameters.AddWithValue("@codigo", TextBox11VPETTSC.Text)
                        sqll.Parameters.AddWithValue("@empleado", IDEmpleado)
                        Dim dt As New DataTable
                        Dim da As New SqlDataAdapter(sqll)
                        Try

                            ' Any exception from Fill is reported with the authorization message,
                            ' and the handler exits.
                            da.Fill(dt)

                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' An empty result just leaves the list empty, with no message. CLCODIGO
                        ' becomes the SelectedValue that the ListBox3 click handler reads into
                        ' Cli.
                        With ListBox3VPETTSC
                            .DataSource = dt
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With
                    Else
                        ' With CheckBoxguardia checked, access is by the user's department instead
                        ' of by employee. Rows for employees whose NivelAcceso is 700 or 7 are
                        ' excluded.
                        Dim dptocond

                        ' This first query has no client-code filter. It only checks that the
                        ' department has at least one unblocked client in this company and centre.
                        dptocond = "select distinct clcodigo,cclcentrocliente, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empresa AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"

                        Dim sqllcond As New SqlCommand(dptocond, ConexionPrivavia)
                        sqllcond.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                        sqllcond.Parameters.AddWithValue("@centro", valorCentroPS)
                        sqllcond.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))

                        Dim dacond As New SqlDataAdapter(sqllcond)
                        Dim dtcond As New DataTable

                        Try

                            dacond.Fill(dtcond)

                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' Zero rows means the department has no clients at all here, so the user
                        ' is told to ask for assignments and the search stops.
                        If dtcond.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If

                        ' Applies the same department filter as above, now narrowed to the typed
                        ' code, so an unassigned code gives an empty list rather than a message.
                        Dim sqllconda As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                        inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo  
				        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                        WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                        AND CLCODIGO = @codigo and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) ORDER BY CLNOMBRE", ConexionPrivavia)
                        sqllconda.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                        sqllconda.Parameters.AddWithValue("@centro", valorCentroPS)
                        sqllconda.Parameters.AddWithValue("@codigo", TextBox11VPETTSC.Text)
                        sqllconda.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        Dim dtconda As New DataTable
                        Dim daconda As New SqlDataAdapter(sqllconda)
                        Try

                            daconda.Fill(dtconda)

                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        With ListBox3VPETTSC
                            .DataSource = dtconda
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With

                    End If
                End If
                ' rtdo is set only when varAutorizado = "S". The other branches only fill ListBox3
                ' and leave TextBox8 and Cli unchanged.
                If rtdo > 0 Then
                    ' The outer Try exists for the Rows(0) reads below. If no row matches, for
                    ' example because the code is blocked or belongs to another department,
                    ' Rows(0) throws and the user sees "Cliente bloqueado o no existe".
                    Try
                        ' Unlike the other lookups, this runs on ConexionSYDANIA, so CLIENTES resolves
                        ' in that connection's database.
                        Dim sql1 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES 
                        inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo  
				        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                        WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                        AND CLCODIGO = @codigo and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) ", ConexionSYDANIA)
                        ' Even on the authorized path the query still filters by the user's
                        ' department and NivelAcceso.
                        sql1.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                        sql1.Parameters.AddWithValue("@centro", valorCentroPS)
                        sql1.Parameters.AddWithValue("@codigo", TextBox11VPETTSC.Text)
                        sql1.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))


                        Dim da As New SqlDataAdapter(sql1)
                        Dim dt As New DataTable
                        Try
                            da.Fill(dt)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' Only the first matching row is used. Cli is set here directly, without
                        ' going through ListBox3.
                        TextBox8VPETTSC.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
                        Cli = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' On this path ListBox3 is not refilled, but focus still moves to it.
                    Me.Cursor = Cursors.Default
                    e.Handled = True
                    Me.ActiveControl = ListBox3VPETTSC
                End If
            End If
        End If

        ' Resets the cursor for every path that did not exit early, including the list-filling
        ' branches.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ListBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3VPETTSC.Click
        ' SelectedValue is the CLCODIGO bound in the Enter handler. It can be Nothing if nothing
        ' is selected, and the If(Cli, "") calls below then send an empty string.
        Cli = ListBox3VPETTSC.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        If varAutorizado = "S" Then
            ' Authorized users get every sub-centre of the client in cencli for this company and
            ' centre, without any employee or department restriction.
            Dim sqla As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            sqla.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqla.Parameters.AddWithValue("@empresa", valorEmpresaPS)
            sqla.Parameters.AddWithValue("@centro", valorCentroPS)
            Dim daa As New SqlDataAdapter(sqla)
            Dim dta As New DataTable

            Try
                daa.Fill(dta)

            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' With no rows the handler leaves silently. ListBox3 stays visible and ComboBox3 keeps
            ' its previous contents.
            If dta.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The name and code boxes are overwritten from the first row, and the loop below
            ' compares each row against that code.
            TextBox8VPETTSC.Text = Convert.ToString(dta.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETTSC.Text = Convert.ToString(dta.Rows(0).Item("CLCODIGO"))

            ListBox3VPETTSC.Visible = False
            ' Each row matching the code, company and centre adds one equality term. For example,
            ' sub-centres 01 and 02 give " cclCENTROCLIENTE = '01'  or cclCENTROCLIENTE = '02' ".
            ' Single quotes are doubled because the value is concatenated into SQL text.
            For index = 0 To dta.Rows.Count - 1
                If TextBox11VPETTSC.Text = Convert.ToString(dta.Rows(index).Item("clcodigo")) And valorEmpresaPS = Convert.ToString(dta.Rows(index).Item("CLEMPRESA")) And valorCentroPS = Convert.ToString(dta.Rows(index).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dta.Rows(index).Item("cclcentrocliente")).Replace("'", "''") & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dta.Rows(index).Item("cclcentrocliente")).Replace("'", "''") & "' "
                    End If


                End If
            Next
        Else

            ' Other users get only the sub-centres that appear as IDSUBCLIENTE in DETALLEEMPLEADOS
            ' for this client. The WHERE has no employee column, so duplicate rows only repeat an
            ' OR term.
            Dim sqll As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where  idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            sqll.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqll.Parameters.AddWithValue("@empresa", valorEmpresaPS)
            sqll.Parameters.AddWithValue("@centro", valorCentroPS)
            Dim da As New SqlDataAdapter(sqll)
            Dim dt As New DataTable
            Try

                da.Fill(dt)

            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If dt.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8VPETTSC.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETTSC.Text = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))

            ListBox3VPETTSC.Visible = False
            For index = 0 To dt.Rows.Count - 1
                If TextBox11VPETTSC.Text = Convert.ToString(dt.Rows(index).Item("clcodigo")) And valorEmpresaPS = Convert.ToString(dt.Rows(index).Item("EMPRESA")) And valorCentroPS = Convert.ToString(dt.Rows(index).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dt.Rows(index).Item("cclcentrocliente")).Replace("'", "''") & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dt.Rows(index).Item("cclcentrocliente")).Replace("'", "''") & "' "
                    End If


                End If
            Next
        End If


        ' Wraps the terms as " AND (...)" for the query below. If no row matched, the string stays
        ' empty and the sub-centre list is not restricted.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' This query runs on ConexionSYDANIA against unqualified clientes/cencli tables. It skips
        ' blocked sub-centres, treats a null cclbloqueado as not blocked, and drops the listed
        ' placeholder names.
        Dim sql As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' @cli, @empresa and @centro are parameters, but cadenitaA is spliced into the SQL text,
        ' which is why its values were quote-escaped.
        sql.Parameters.AddWithValue("@cli", If(Cli, ""))
        sql.Parameters.AddWithValue("@empresa", valorEmpresaPS)
        sql.Parameters.AddWithValue("@centro", valorCentroPS)
        Dim da1 As New SqlDataAdapter(sql)
        Dim dt1 As New DataTable
        Try
            da1.Fill(dt1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The DataSource must be released before Items.Clear, because a bound ComboBox does not
        ' allow its Items collection to be changed.
        ComboBox3VPETTSC.DataSource = Nothing
        ComboBox3VPETTSC.Items.Clear()


        With ComboBox3VPETTSC
            .DataSource = dt1
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Clears the displayed text so no sub-centre appears chosen until the user picks one.
            .Text = ""
        End With
        Me.Cursor = Cursors.Default

        ' Cleared after use so the next client click builds a fresh filter instead of appending to
        ' this one.
        cadenitaA = ""
    End Sub
    ''' <summary>
    ''' Sets TopMost on every text change, whether or not a search runs.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2VPETTSC.TextChanged
        TopMost = True
        ' The search starts at four characters. For example, "abc" does nothing and "abcd"
        ' queries; each further keystroke queries again.
        If Len(TextBox2VPETTSC.Text) > 3 Then
            ListBox1VPETTSC.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' Substring match on the full name. Blocked workers, workers with trestructura 'S' and
            ' rows without a worker code are excluded. A null trbloqueado or trestructura counts
            ' as allowed.
            Dim sqla As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa  AND trCENTRO = @centro
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' The typed text sits inside the LIKE pattern, so any % or _ in it acts as a wildcard.
            sqla.Parameters.AddWithValue("@nombre", TextBox2VPETTSC.Text)
            sqla.Parameters.AddWithValue("@empresa", valorEmpresaPS)
            sqla.Parameters.AddWithValue("@centro", valorCentroPS)

            Dim dta As New DataTable
            Dim daa As New SqlDataAdapter(sqla)
            Try
                daa.Fill(dta)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            ' The ListBox's SelectedValue will be the worker code (TRTRABAJADOR), while the full
            ' name is what the user sees.
            With ListBox1VPETTSC
                .DataSource = dta
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If


    End Sub

End Class
