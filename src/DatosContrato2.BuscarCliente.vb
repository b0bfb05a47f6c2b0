' Lets the user pick a client for the contract form, either by typing part of its name or by
' entering its code, and then loads that client's sub-centres into ComboBox3DC. Every lookup is
' limited to the current valorEmpresa and valorCentro. When varAutorizado is "S" the client tables
' are searched directly; otherwise results are limited to the clients and sub-centres linked to
' IDEmpleado in DETALLEEMPLEADOS. The shared field cadenitaA holds an OR list of allowed
' cclCENTROCLIENTE values, which becomes an extra AND clause on the sub-centre query; the click
' handler clears it when it finishes.
Imports System.Data.SqlClient
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a name search whenever the text changes. Because the other handlers in this class write
    ''' TextBox8DC.Text, selecting a client or entering a code also triggers this search, using the
    ''' full client name.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8DC.TextChanged


        ' Only text longer than two characters is searched: "ab" leaves the list as it is, while
        ' "abc" runs the query.
        If Len(TextBox8DC.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3DC.Visible = True
            Me.TopMost = True
            Dim CuantosRegistros = 0
            ' Starts each search with an empty sub-centre filter so that no clause from an earlier
            ' lookup is carried over.
            cadenitaA = ""
            ' Authorised users query CLIENTES over ConexionSYDANIA. Everyone else goes through
            ' ConexionPrivavia and is limited to the clients assigned to their employee record.
            If varAutorizado = "S" Then
                CuantosRegistros = 1
                ' The typed text is passed as a parameter and wrapped in % on both sides, so it
                ' matches anywhere in the name. A % or _ typed by the user still acts as a LIKE
                ' wildcard.
                Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                ' Nothing is replaced with an empty string so that every parameter has a value
                ' when the command runs.
                comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                comando.Parameters.AddWithValue("@nombre", TextBox8DC.Text)
                Dim tabla As New DataTable()
                Dim adaptador As New SqlDataAdapter(comando)
                Try
                    ' Fill opens and closes the connection itself when it is closed. Any failure
                    ' shows a message, restores the cursor and ends the handler without changing
                    ' the list.
                    adaptador.Fill(tabla)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try


                ' Binding CLCODIGO as the value member is what lets ListBox3_Click read the client
                ' code from SelectedValue.
                With ListBox3DC
                    .DataSource = tabla
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
                If tabla.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else
                ' Checks first that the employee has at least one client assignment. The client
                ' tables are read from the database whose name is "no3" followed by ModoSG.
                Dim comando2 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                comando2.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim adaptador2 As New SqlDataAdapter(comando2)
                Dim tabla2 As New DataTable()
                Try
                    adaptador2.Fill(tabla2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' An employee with no assignments gets an explanatory message, and no name search
                ' is run.
                If tabla2.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Joining DETALLEEMPLEADOS on company, client and centre lists only assigned
                ' clients. DISTINCT collapses the repeated rows that several sub-centre
                ' assignments for the same client would otherwise produce.
                Dim comando As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                comando.Parameters.AddWithValue("@nombre", TextBox8DC.Text)
                comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim tabla As New DataTable()
                Dim adaptador As New SqlDataAdapter(comando)
                Try
                    adaptador.Fill(tabla)
                Catch ex As Exception
                    ' In this branch, any failure while filling the list is reported with the
                    ' authorisation message rather than a connection error.
                    MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                With ListBox3DC
                    .DataSource = tabla
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
                If tabla.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If
            Me.Cursor = Cursors.Default

        End If


    End Sub

    ''' <summary>
    ''' Handles a click on a client in the list. It stores the selected code, collects the
    ''' sub-centres the user may see for that client, then fills ComboBox3DC and the zone and fax
    ''' variables from the filtered sub-centre query.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3DC.Click

        ' SelectedValue is the bound CLCODIGO. If nothing is selected it is Nothing, and the
        ' If(..., "") calls below turn it into an empty string.
        AsignacionVariables.Cli = ListBox3DC.SelectedValue
        Me.Cursor = Cursors.WaitCursor

        If varAutorizado = "S" Then
            ' For authorised users, every cencli row of the client in the current company and
            ' centre counts as an allowed sub-centre.
            Dim comando2 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            comando2.Parameters.AddWithValue("@cli", If(AsignacionVariables.Cli, ""))
            comando2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim adaptador2 As New SqlDataAdapter(comando2)
            Dim tabla2 As New DataTable()
            Try
                adaptador2.Fill(tabla2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' With no matching rows the handler returns silently, leaving the list visible and the
            ' text boxes unchanged.
            If tabla2.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Writing the name here raises TextBox8DC.TextChanged, which repeats the name search
            ' with the full client name.
            TextBox8DC.Text = Convert.ToString(tabla2.Rows(0).Item("CLNOMBRE"))
            TextBox11DC.Text = Convert.ToString(tabla2.Rows(0).Item("CLCODIGO"))
            ListBox3DC.Visible = False
            ' Each row whose code, company and centre match adds one term. For example,
            ' sub-centres 1 and 4 produce " cclCENTROCLIENTE = '1'  or cclCENTROCLIENTE = '4' ".
            For ss As Integer = 0 To tabla2.Rows.Count - 1
                If TextBox11DC.Text = Convert.ToString(tabla2.Rows(ss).Item("clcodigo")) And valorEmpresa = Convert.ToString(tabla2.Rows(ss).Item("CLEMPRESA")) And valorCentro = Convert.ToString(tabla2.Rows(ss).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(tabla2.Rows(ss).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(tabla2.Rows(ss).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next

        Else
            ' This text is spliced into the WHERE clause; the employee id itself is still supplied
            ' through the @idempleado parameter.
            Dim IDEMP = "idempleado = @idempleado and"

            ' In the restricted branch, only the sub-centres assigned to the employee through
            ' IDSUBCLIENTE are returned.
            Dim comando2 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & IDEMP & " idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            comando2.Parameters.AddWithValue("@idempleado", IDEmpleado)
            comando2.Parameters.AddWithValue("@cli", If(AsignacionVariables.Cli, ""))
            comando2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim adaptador2 As New SqlDataAdapter(comando2)
            Dim tabla2 As New DataTable()
            Try
                adaptador2.Fill(tabla2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If tabla2.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8DC.Text = Convert.ToString(tabla2.Rows(0).Item("CLNOMBRE"))
            TextBox11DC.Text = Convert.ToString(tabla2.Rows(0).Item("CLCODIGO"))
            ListBox3DC.Visible = False
            For ss As Integer = 0 To tabla2.Rows.Count - 1
                ' Company and centre are compared against the EMPRESA and centro columns of
                ' DETALLEEMPLEADOS, which this query returns in place of CLEMPRESA and CLCENTRO.
                If TextBox11DC.Text = Convert.ToString(tabla2.Rows(ss).Item("clcodigo")) And valorEmpresa = Convert.ToString(tabla2.Rows(ss).Item("EMPRESA")) And valorCentro = Convert.ToString(tabla2.Rows(ss).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(tabla2.Rows(ss).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(tabla2.Rows(ss).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        End If

        ' The list is wrapped as " AND (...)" so it can be appended to the next query. An empty
        ' list adds no sub-centre restriction at all.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If




        ' Lists the client's sub-centres that are not blocked (cclbloqueado 'N' or NULL) and that
        ' pass the optional cadenitaA filter. Rows whose name equals one of the fixed values, or
        ' contains one of the listed substrings, are excluded. This query runs on ConexionSYDANIA
        ' with unqualified table names.
        Dim comando3 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona,cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        comando3.Parameters.AddWithValue("@cli", If(AsignacionVariables.Cli, ""))
        comando3.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comando3.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim adaptador3 As New SqlDataAdapter(comando3)
        Dim tabla3 As New DataTable()
        Try
            adaptador3.Fill(tabla3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Rows(0) throws when no sub-centre survives the filters. The empty Catch then leaves
        ' VarZona, varzona2 and Varzonafax at whatever values they held before.
        Try
            VarZona = Convert.ToString(tabla3.Rows(0).Item("cclzona"))
            varzona2 = Convert.ToString(tabla3.Rows(0).Item("cclzona"))
            Varzonafax = Convert.ToString(tabla3.Rows(0).Item("cclfax"))
        Catch ex As Exception

        End Try

        ' The combo shows CCLNOMBRE, and its SelectedValue is the cclCENTROCLIENTE code.
        With ComboBox3DC
            .DataSource = tabla3
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Select()
        End With
        Me.Cursor = Cursors.Default
        ' Clears the filter so the next search or click starts from nothing.
        cadenitaA = ""

    End Sub

    ''' <summary>
    ''' Handles Enter in the client-code box. It checks that the user may manage that code, then
    ''' fills the name from CLIENTES and moves focus to the client list.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11DC.KeyPress

        ' Only the Enter key triggers a lookup; other keys are typed normally.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then

            Me.Cursor = Cursors.WaitCursor
            ' An empty code swallows the key and sends focus to the name box instead.
            If TextBox11DC.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8DC
            Else

                Dim CuantosRegistros = 0
                cadenitaA = ""
                If varAutorizado = "S" Then
                    ' For authorised users this count only serves to let the lookup below run; no
                    ' assignment check is made.
                    CuantosRegistros = 1
                Else


                    Dim comando2 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    comando2.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim adaptador2 As New SqlDataAdapter(comando2)
                    Dim tabla2 As New DataTable()
                    Try
                        adaptador2.Fill(tabla2)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If tabla2.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' Counts the assignments whose client code equals the typed code in the
                    ' current company and centre, building the sub-centre list at the same time.
                    ' For example, code 120 with two assigned sub-centres there gives a count of
                    ' 2.
                    For ss As Integer = 0 To tabla2.Rows.Count - 1
                        If TextBox11DC.Text = Convert.ToString(tabla2.Rows(ss).Item("clcodigo")) And valorEmpresa = Convert.ToString(tabla2.Rows(ss).Item("EMPRESA")) And valorCentro = Convert.ToString(tabla2.Rows(ss).Item("centro")) Then
                            CuantosRegistros = CuantosRegistros + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(tabla2.Rows(ss).Item("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(tabla2.Rows(ss).Item("cclcentrocliente")) & "' "
                            End If
                        End If
                    Next
                    ' A count of zero means the code is not assigned to this employee here, so the
                    ' lookup stops with a message.
                    If CuantosRegistros = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If
                End If

                If CuantosRegistros > 0 Then

                    Try
                        ' Looks up the exact code among unblocked clients of the current company
                        ' and centre.
                        Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                        comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                        comando.Parameters.AddWithValue("@codigo", TextBox11DC.Text)
                        Dim tabla As New DataTable()
                        Dim adaptador As New SqlDataAdapter(comando)
                        Try
                            adaptador.Fill(tabla)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' On an empty result Rows(0) throws, and the outer Catch reports the
                        ' client as blocked or missing. Setting the name here also raises
                        ' TextChanged, which fills the list with matching clients.
                        TextBox8DC.Text = Convert.ToString(tabla.Rows(0).Item("CLNOMBRE"))
                        AsignacionVariables.Cli = Convert.ToString(tabla.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", vbInformation)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Me.Cursor = Cursors.Default
                    e.Handled = True
                    ' Moves focus to the list so the user can click the client, which runs
                    ' ListBox3_Click to load its sub-centres.
                    Me.ActiveControl = ListBox3DC
                End If
            End If
        End If
        ' Restores the cursor on every path that reaches the end, including keys other than Enter.
        Me.Cursor = Cursors.Default


    End Sub

End Class
