' Handles client and worker lookups on the VerPeticionesPisos form, querying SQL Server through
' the shared connections ConexionSYDANIA and ConexionPrivavia and binding the results to list
' controls. Pressing Enter in the client-code box resolves the code directly when varAutorizado is
' "S", and otherwise through employee or department links, filling ListBox3 with the matches.
' Clicking an entry in ListBox3 fills the name and code boxes and loads that client's sub-centres
' into ComboBox3, optionally narrowed by a filter string kept in the form field cadenitaA. Each
' search first rereads the company from empseleccionadaguvpp and the centre from ComboBox2, so the
' current selections are always used. Typing more than three characters in TextBox2 searches
' workers by name, and three check boxes act as mutually exclusive options.
Imports System.Data.SqlClient
Imports System.Data
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the SQL fragment that ListBox3_Click builds to limit the sub-centre query. It is
    ''' shared between handlers: set to empty at the start of a non-empty Enter search and again at
    ''' the end of each ListBox3 click, so a filter never carries over to the next client.
    ''' </summary>
    Dim cadenitaA

    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBoxPendientes As CheckBox
    Friend WithEvents TextBox8PP As TextBox
    Friend WithEvents TextBox11PP As TextBox
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents ComboBox3 As ComboBox


    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        LeyendaAdmin.Show()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Only caches the selection; every search handler reads ComboBox2.SelectedValue again
        ' itself, so searches do not depend on this event having fired.
        valorCentroVPP = ComboBox2.SelectedValue
    End Sub

    'buscas cliente
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11PP.KeyPress
        ' Only Enter triggers a search; other keys pass through untouched. The wait cursor set
        ' next is reset on every early exit and again at the end of the handler.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Cursor = Cursors.WaitCursor
            ' An empty code skips the lookup and moves focus to the name box instead; e.Handled
            ' stops the Enter key from being processed further.
            If TextBox11PP.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8PP
            Else
                'Muestra los clientes disponibles
                valorCentroVPP = ComboBox2.SelectedValue
                valorEmpresaVPP = empseleccionadaguvpp
                ' Clears any sub-centre filter left from an earlier client so the later ListBox3
                ' click starts from nothing.
                cadenitaA = ""


                ' Authorised users look the client up directly in no3001 without the employee
                ' join. Everyone else only sees clients linked through
                ' PRIVAVIA.dbo.DETALLEEMPLEADOS.
                If varAutorizado = "S" Then
                    Try
                        ' Finds at most one unblocked client by exact code for the chosen company
                        ' and centre; a NULL CLBLOQUEADO counts as not blocked.
                        Dim da As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM no3001.dbo.clientes  WHERE (CLBLOQUEADO = 'N' or CLBLOQUEADO is null ) AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        ' Appending "" turns the value into a String, so AddWithValue receives a
                        ' string even when the variable holds Nothing.
                        da.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
                        da.Parameters.AddWithValue("@centro", valorCentroVPP & "")
                        da.Parameters.AddWithValue("@codigo", TextBox11PP.Text)
                        Dim dtClientes As New DataTable
                        Dim sdaClientes As New SqlDataAdapter(da)

                        ' Connection or query errors during Fill are reported as a server problem,
                        ' while an empty result is handled separately below.
                        Try
                            sdaClientes.Fill(dtClientes)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        Try
                            If dtClientes.Rows.Count > 0 Then
                                ' Only the first row is used; the name goes to TextBox8PP and the
                                ' code is kept in Cli for later steps.
                                TextBox8PP.Text = Convert.ToString(dtClientes.Rows(0)("CLNOMBRE"))
                                Cli = Convert.ToString(dtClientes.Rows(0)("CLCODIGO"))

                            Else
                                MsgBox("error al buscar el cliente", vbInformation)
                                Cursor = Cursors.Default
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox("error al buscar el cliente", vbInformation)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    Catch ex As Exception
                        ' The outer Catch covers failures outside the two inner blocks, such as
                        ' building the command or its parameters.
                        MsgBox("Cliente bloqueado o no existe", vbInformation)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Cursor = Cursors.Default

                    e.Handled = True
                    ' After a successful direct lookup, focus jumps to Button1; the other branches
                    ' instead show ListBox3 and wait for a click.
                    ActiveControl = Button1
                Else


                    ' With CheckBoxguardia unchecked, access is per employee (IDEmpleado); with it
                    ' checked, access is per department, so any client linked to a colleague in
                    ' the same DPTO qualifies.
                    If CheckBoxguardia.Checked = False Then

                        ' DISTINCT removes duplicates when the join to DETALLEEMPLEADOS yields the
                        ' same client several times. Any failure here is shown as lack of
                        ' authorisation, not as a server error.
                        Dim cnet As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                        cnet.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
                        cnet.Parameters.AddWithValue("@centro", valorCentroVPP & "")
                        cnet.Parameters.AddWithValue("@codigo", TextBox11PP.Text)
                        cnet.Parameters.AddWithValue("@idempleado", IDEmpleado & "")
                        Dim dtclie As New DataTable
                        Dim sdaclie As New SqlDataAdapter(cnet)
                        Try
                            sdaclie.Fill(dtclie)
                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try


                        ' The table is bound even when it has no rows, so the list may appear
                        ' empty without a message; picking an entry continues in ListBox3_Click.
                        With ListBox3
                            .DataSource = dtclie
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                            .Visible = True

                        End With

                    Else

                        ' Only checks whether the department has any unblocked client for this
                        ' company and centre; the rows themselves are never read, just counted
                        ' below. Employees whose NivelAcceso is 700 or 7 are left out of the join.
                        Dim cnet As String = "select distinct clcodigo,clcentro, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empresa AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"
                        Dim cnetc As New SqlCommand(cnet, ConexionPrivavia)
                        cnetc.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
                        cnetc.Parameters.AddWithValue("@centro", valorCentroVPP & "")
                        ' Trim strips surrounding spaces from the stored department id so it
                        ' matches DPTO exactly.
                        cnetc.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        Dim dtaclie2 As New SqlDataAdapter(cnetc)
                        Dim dtclie2 As New DataTable
                        Try
                            dtaclie2.Fill(dtclie2)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' Fill returns zero rows without throwing, so an empty result needs its
                        ' own check to show the no-clients message.
                        If dtclie2.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End If

                        ' Same joins and exclusions as the check above, narrowed to the typed
                        ' code, so a code outside the department's clients yields an empty list.
                        Dim cnetd As String = "SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                        inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
				        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                        WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                        AND CLCODIGO = @codigo and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) ORDER BY CLNOMBRE"
                        Dim cnetp As New SqlCommand(cnetd, ConexionPrivavia)
                        cnetp.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
                        cnetp.Parameters.AddWithValue("@centro", valorCentroVPP & "")
                        cnetp.Parameters.AddWithValue("@codigo", TextBox11PP.Text)
                        cnetp.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        Dim dtclie As New DataTable
                        Dim adaptercliente As New SqlDataAdapter(cnetp)

                        Try
                            adaptercliente.Fill(dtclie)
                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try


                        With ListBox3
                            .DataSource = dtclie
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                            .Visible = True

                        End With
                    End If
                End If
            End If

        End If
        Cursor = Cursors.Default
    End Sub


    'clicka cliente para centro de cliente
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is the CLCODIGO column because ValueMember was set to it when ListBox3 was
        ' bound.
        CLIVPP = ListBox3.SelectedValue
        Cursor = Cursors.WaitCursor

        ' Company and centre are reread so the lookups below match the selections that are current
        ' at click time.
        valorCentroVPP = ComboBox2.SelectedValue
        valorEmpresaVPP = empseleccionadaguvpp

        If varAutorizado = "S" Then
            'Select del ListBox3, esta seleccionado el cliente por el codigo y necesito el nombre
            Dim selConS As New SqlCommand("select clcodigo,clcentro, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
               where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            selConS.Parameters.AddWithValue("@cliente", CLIVPP & "")
            selConS.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
            selConS.Parameters.AddWithValue("@centro", valorCentroVPP & "")
            Dim selaConS As New SqlDataAdapter(selConS)
            Dim dtselconS As New DataTable
            Try
                selaConS.Fill(dtselconS)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", CType(vbCritical + vbOKOnly, MsgBoxStyle))
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' No matching row ends the handler silently, leaving the boxes and ComboBox3
            ' unchanged.
            If dtselconS.Rows.Count = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8PP.Text = Convert.ToString(dtselconS.Rows(0)("CLNOMBRE"))
            TextBox11PP.Text = Convert.ToString(dtselconS.Rows(0)("CLCODIGO"))
            ListBox3.Visible = False

        Else

            'Select para el subcliente///Cambio
            Dim cadepto

            ' cadepto is spliced into the WHERE clause: with guard mode off it adds the employee
            ' condition; with it on, nothing is added and rows for every employee linked to the
            ' client are returned.
            If CheckBoxguardia.Checked = False Then
                cadepto = "idempleado = @idempleado and"
            Else
                cadepto = ""
            End If
            Dim selCon As New SqlCommand("select clcodigo,cclCENTROCLIENTE, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & cadepto & " idcliente = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            ' The parameter is added in both cases; when cadepto is empty the SQL text simply does
            ' not reference it.
            selCon.Parameters.AddWithValue("@idempleado", IDEmpleado & "")
            selCon.Parameters.AddWithValue("@cliente", CLIVPP & "")
            selCon.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
            selCon.Parameters.AddWithValue("@centro", valorCentroVPP & "")
            Dim selaCon As New SqlDataAdapter(selCon)
            Dim dtselcon As New DataTable
            Try
                selaCon.Fill(dtselcon)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", CType(vbCritical + vbOKOnly, MsgBoxStyle))
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If dtselcon.Rows.Count = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' The first row gives the name and code; every row can carry a different sub-centre,
            ' which the loop below collects.
            TextBox8PP.Text = Convert.ToString(dtselcon.Rows(0)("CLNOMBRE"))
            TextBox11PP.Text = Convert.ToString(dtselcon.Rows(0)("CLCODIGO"))
            ListBox3.Visible = False
            ' Builds an OR chain of the allowed sub-centre codes. For example, matching rows with
            ' cclcentrocliente 3 and 7 give " cclCENTROCLIENTE = '3'  or cclCENTROCLIENTE = '7' ".
            For recor As Integer = 0 To dtselcon.Rows.Count - 1
                ' Keeps only rows whose code, company and centre equal the current selection,
                ' since the query joins on company and code but not on centre.
                If TextBox11PP.Text = Convert.ToString(dtselcon.Rows(recor)("clcodigo")) And valorEmpresaVPP = Convert.ToString(dtselcon.Rows(recor)("EMPRESA")) And valorCentroVPP = Convert.ToString(dtselcon.Rows(recor)("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtselcon.Rows(recor)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtselcon.Rows(recor)("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        End If

        ' Wrapping in AND ( ... ) keeps the OR chain from binding with the neighbouring AND
        ' conditions; with the example above the query gains " AND ( cclCENTROCLIENTE = '3'  or
        ' cclCENTROCLIENTE = '7' )".
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' Table names are unqualified here, so they resolve in the default database of
        ' ConexionSYDANIA. The other queries name no3001.dbo explicitly. The CCLNOMBRE conditions drop
        ' sub-centres with these exact names or patterns from the list.
        Dim cneta As String = "SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre"
        ' Unblocked sub-centres are those whose cclbloqueado is 'N' or NULL; results are sorted by
        ' name for the combo box.
        Dim cnetb As New SqlCommand(cneta, ConexionSYDANIA)
        cnetb.Parameters.AddWithValue("@cliente", CLIVPP & "")
        cnetb.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
        cnetb.Parameters.AddWithValue("@centro", valorCentroVPP & "")
        Dim cnetr As New SqlDataAdapter(cnetb)
        Dim tablaa As New DataTable

        Try
            cnetr.Fill(tablaa)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' DataSource must be set to Nothing first, because Items.Clear raises an exception on a
        ' ComboBox that is still data-bound.
        ComboBox3.DataSource = Nothing
        ComboBox3.Items.Clear()

        With ComboBox3
            .DataSource = tablaa
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Clears the displayed text right after binding, so the box shows no sub-centre name
            ' until the user picks one.
            .Text = ""
        End With
        Cursor = Cursors.Default
        ' Resetting here keeps the filter for this client from leaking into the next click.
        cadenitaA = ""

    End Sub


    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        ' TopMost is set on every text change, keeping this form in front of other windows while
        ' searching.
        TopMost = True
        ' Searching starts at four characters: "abc" runs no query, "abcd" does, and each further
        ' keystroke runs the query again.
        If Len(TextBox2.Text) > 3 Then
            ListBox1.Visible = True
            Cursor = Cursors.WaitCursor
            valorCentroVPP = ComboBox2.SelectedValue
            valorEmpresaVPP = empseleccionadaguvpp

            ' The name is matched anywhere in TRNOMBRECOMPLETO; workers marked trestructura = 'S',
            ' workers with no TRTRABAJADOR code, and blocked workers are excluded, and only the
            ' chosen company is searched.
            Dim cnet As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            cnet.Parameters.AddWithValue("@nombre", TextBox2.Text)
            cnet.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
            Dim dtbuscar As New DataTable
            Dim adapterbuscar As New SqlDataAdapter(cnet)

            Try
                adapterbuscar.Fill(dtbuscar)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al trabajador", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try


            ' ListBox1 shows full names and returns the worker code as its SelectedValue.
            With ListBox1
                .DataSource = dtbuscar
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With

            Cursor = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' CheckBox3, CheckBoxPendientes and CheckBox1 act as one exclusive group: checking one clears
    ''' the other two. Clearing them fires their handlers, but those act only when a box becomes
    ''' checked, so the calls do not loop. Leaving all three unchecked is allowed.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox1.Checked = False
            CheckBoxPendientes.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for CheckBoxPendientes: when it becomes checked, CheckBox1 and CheckBox3 are
    ''' cleared.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPendientes.CheckedChanged
        If CheckBoxPendientes.Checked = True Then
            CheckBox1.Checked = False
            CheckBox3.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for CheckBox1: when it becomes checked, CheckBox3 and CheckBoxPendientes are
    ''' cleared.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            CheckBox3.Checked = False
            CheckBoxPendientes.Checked = False
        End If
    End Sub

End Class
