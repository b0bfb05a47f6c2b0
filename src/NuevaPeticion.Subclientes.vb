' Implements the client and sub-client pickers of the new-request form. Clicking a client looks it
' up, fills the client name and code boxes, hides the client list and shows that client's
' sub-clients in the sub-client list. For non-authorised users the click also builds a centre
' filter and keeps it in filtroSubclientesNP. Typing three or more characters in the sub-client
' search box reruns the sub-client query by name and reuses that filter. The click must therefore
' come before any search; until it succeeds, the default " AND 1 = 0" makes the search return
' nothing for non-authorised users.
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.Net.Mail
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Automation.Peers
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json

Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    ' Centre filter of the client last chosen (clicked, or typed by its code), reused by the
    ' sub-client search.
    Private filtroSubclientesNP As String = " AND 1 = 0"

    ''' <summary>
    ''' Looks up the selected client, then lists its sub-clients. Authorised users ("S") read every
    ''' client centre from the client tables. Other users read only the centres assigned in
    ''' DETALLEEMPLEADOS.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3NPI.Click
        CliNP = ListBox3NPI.SelectedValue
        ' Resets the filter first, so a lookup that fails or finds no rows leaves later searches
        ' empty instead of reusing the previous client's centres.
        filtroSubclientesNP = " AND 1 = 0"
        Cursor = Cursors.WaitCursor

        If varAutorizado = "S" Then
            Dim cliente As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            ' Passes an empty code instead of Nothing when no value is selected.
            cliente.Parameters.AddWithValue("@cliente", If(CliNP, ""))
            cliente.Parameters.AddWithValue("@empresa", ValorEmpresaNP)
            cliente.Parameters.AddWithValue("@centro", valorCentroNP)
            Dim clienteAdaptador As New SqlDataAdapter(cliente)
            Dim clienteTabla As New DataTable
            Try
                clienteAdaptador.Fill(clienteTabla)
            Catch ex As Exception
                ' A query failure gets its own message, so the user can tell a database error
                ' from having no assigned clients.
                MsgBox("No se han podido consultar los clientes: " & ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End Try
            ' An early return here keeps filtroSubclientesNP at " AND 1 = 0" and leaves the
            ' sub-client list as it was.
            If clienteTabla.Rows.Count = 0 Then
                MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End If
            ' Name and code come from the first row; the loop below compares every row against
            ' that code.
            TextBox8NPI.Text = Convert.ToString(clienteTabla.Rows(0)("CLNOMBRE"))
            TextBox11NPI.Text = Convert.ToString(clienteTabla.Rows(0)("CLCODIGO"))
            ListBox3NPI.Visible = False
            ' Collects the centre of each row that matches the code, company and centre into
            ' cadenitaA as OR-ed equality tests. The final AND wrapper is added after both
            ' branches.
            For index01 As Integer = 0 To clienteTabla.Rows.Count - 1

                If TextBox11NPI.Text = Convert.ToString(clienteTabla.Rows(index01)("clcodigo")) And ValorEmpresaNP = Convert.ToString(clienteTabla.Rows(index01)("CLEMPRESA")) And valorCentroNP = Convert.ToString(clienteTabla.Rows(index01)("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(clienteTabla.Rows(index01)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(clienteTabla.Rows(index01)("cclcentrocliente")) & "' "
                    End If
                End If

            Next
        Else
            Dim condiguardia = ""
            ' When the guard box is ticked, the employee condition is dropped, so assignments of
            ' any employee for this client count.
            If CheckBoxGuardiaNP.Checked = False Then
                condiguardia = "idempleado = @empleado and"

            End If
            Dim cliente As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & condiguardia & " idcliente = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            cliente.Parameters.AddWithValue("@empleado", IDEmpleado)
            cliente.Parameters.AddWithValue("@cliente", If(CliNP, ""))
            cliente.Parameters.AddWithValue("@empresa", ValorEmpresaNP)
            cliente.Parameters.AddWithValue("@centro", valorCentroNP)
            Dim clienteAdaptador As New SqlDataAdapter(cliente)
            Dim clienteTabla As New DataTable
            Try
                clienteAdaptador.Fill(clienteTabla)
            Catch ex As Exception
                MsgBox("No se han podido consultar los clientes: " & ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End Try
            If clienteTabla.Rows.Count = 0 Then
                MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End If
            TextBox8NPI.Text = Convert.ToString(clienteTabla.Rows(0)("CLNOMBRE"))
            TextBox11NPI.Text = Convert.ToString(clienteTabla.Rows(0)("CLCODIGO"))
            ListBox3NPI.Visible = False
            For index01 As Integer = 0 To clienteTabla.Rows.Count - 1

                ' This branch reads the company and centre from the DETALLEEMPLEADOS columns
                ' EMPRESA and centro, not from the CLEMPRESA and CLCENTRO client columns.
                If TextBox11NPI.Text = Convert.ToString(clienteTabla.Rows(index01)("clcodigo")) And ValorEmpresaNP = Convert.ToString(clienteTabla.Rows(index01)("EMPRESA")) And valorCentroNP = Convert.ToString(clienteTabla.Rows(index01)("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(clienteTabla.Rows(index01)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(clienteTabla.Rows(index01)("cclcentrocliente")) & "' "
                    End If
                End If

            Next
        End If
        ' Wraps the conditions for appending to a WHERE clause. For example, centres 5 and 9 give
        ' " AND ( cclCENTROCLIENTE = '5'  or cclCENTROCLIENTE = '9' )". If no row matched, the
        ' filter stays empty, which means no centre restriction.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If
        ' The filter is stored before the sub-client query runs, so it stays in force for searches
        ' even if that query fails.
        filtroSubclientesNP = cadenitaA


        ' This runs on the SYDANIA connection with unqualified tables and also joins on the centre.
        ' Blocked centres (cclbloqueado other than 'N' or null) and the listed names are left out.
        ' Keep this exclusion list the same as the one in the search query.
        Dim subcliente As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & "  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        subcliente.Parameters.AddWithValue("@cliente", If(CliNP, ""))
        subcliente.Parameters.AddWithValue("@empresa", ValorEmpresaNP)
        subcliente.Parameters.AddWithValue("@centro", valorCentroNP)
        Dim subclienteAdaptador As New SqlDataAdapter(subcliente)
        Dim subclienteTable As New DataTable
        Try
            subclienteAdaptador.Fill(subclienteTable)
        Catch ex As Exception
            ' The filter built above is kept. Only the shared cadenitaA is cleared, so the next
            ' click starts from an empty condition list.
            MsgBox("No se ha podido encontrar al subcliente", MsgBoxStyle.Critical)
            cadenitaA = ""
            Cursor = Cursors.Default
            Return
        End Try
        ' cadenitaA is cleared after every completed lookup, because the next click appends to
        ' whatever it still holds.
        cadenitaA = ""
        ListBox4NPI.Visible = True
        ' Binding the DataTable shows the names and returns the centre code as SelectedValue.
        With ListBox4NPI
            .DataSource = subclienteTable
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = "Selecciona Subcliente"
            .Select()
        End With
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reruns the sub-client query as the user types, and shows or hides the extra fields that
    ''' depend on the client code in TextBox11NPI.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9NPI.TextChanged
        ' For client code 72 the project field is shown. Nothing in this handler hides it again.
        If TextBox11NPI.Text = "72" Then
            Labelproy.Visible = True
            TextBoxproyNPI.Visible = True
        End If
        ' The search starts only above two characters. For example, "ab" does nothing and "abc"
        ' queries. Len of an empty or Nothing text is 0.
        If Len(TextBox9NPI.Text) > 2 Then
            ListBox4NPI.Visible = True
            TopMost = True
            ' The centre is reread from the combo on every search, while the stored filter was
            ' built from the centre current at click time.
            valorCentroNP = ComboBox2NPIb.SelectedValue
            ' Client code 267 shows the extra boxes and labels; every other code hides them.
            If TextBox11NPI.Text = "267" Then
                TextBox12NPI.Visible = True
                TextBox13NPI.Visible = True

                Label25.Visible = True
                Label26.Visible = True
                TextBox14NPI.Visible = True
                Label25.Visible = True

            Else
                TextBox12NPI.Visible = False
                TextBox13NPI.Visible = False
                Label25.Visible = False
                Label26.Visible = False
                TextBox14NPI.Visible = False
                Label25.Visible = False
            End If

            ' For non-authorised users this search applies the centre filter built in the click
            ' handler. It is a substring match, so % or _ typed
            ' by the user act as LIKE wildcards.
            Dim subcliente As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) " & If(varAutorizado = "S", "", filtroSubclientesNP) & " AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and CCLNOMBRE  LIKE '%' + @texto + '%' ORDER BY CCLNOMBRE", ConexionSYDANIA)
            subcliente.Parameters.AddWithValue("@cliente", If(CliNP, ""))
            subcliente.Parameters.AddWithValue("@empresa", ValorEmpresaNP)
            subcliente.Parameters.AddWithValue("@centro", valorCentroNP)
            ' The typed text is passed as a parameter, so quotes in it do not change the query,
            ' but the LIKE pattern still treats % and _ as wildcards.
            subcliente.Parameters.AddWithValue("@texto", TextBox9NPI.Text)
            Dim subclienteAdaptador As New SqlDataAdapter(subcliente)
            Dim subclienteTable As New DataTable
            Try
                subclienteAdaptador.Fill(subclienteTable)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar al subcliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End Try
            ' Rebinding replaces the list with the new matches. An empty result leaves the list
            ' empty.
            With ListBox4NPI
                .DataSource = subclienteTable
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
            End With
            Cursor = Cursors.Default
        End If
    End Sub
End Class
