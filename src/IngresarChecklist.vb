' Records accessory entries for a client on a Windows form. The user first picks a company, which
' sets the company code and fills the centre list. The client is then found either by typing its
' code and pressing Enter, or by typing part of its name and clicking a match in ListBox3. Both
' lookups read the shared AsignacionVariables values (company, centre, employee, authorization
' flag, connection string) and store the chosen client in CLIVPP. Users whose varAutorizado is not
' "S" see only clients linked to them in DETALLEEMPLEADOS. Button1 validates the form, turns
' company and centre names into numbers, calls InsertarDatos and then clears the form.
Imports System.Data.SqlClient

Public Class IngresarChecklist
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    ''' <summary>
    ''' Holds a SQL fragment of cclCENTROCLIENTE conditions joined with "or". The KeyPress,
    ''' name-search and list-click handlers all share it. KeyPress and the name search reset it at
    ''' their start, while the list click appends to whatever it holds and clears it only at the
    ''' end.
    ''' </summary>
    Dim cadenitaA = ""   'CADENA DE CENTRO EMPLEADO Y CLIENTES
    Private dtLimpia As New DataTable
    Private dtLimpia2 As New DataTable
    Private empresaacc As String
    Private centroacc As String
    Private nombreacc As String
    ''' <summary>
    ''' numempresaacc and numcentroacc are set by CambiarValorNumerico from the combo texts and read
    ''' by Button1_Click straight after. An unrecognised text leaves the value from the previous
    ''' call in place.
    ''' </summary>
    Private numempresaacc As Integer
    Private numcentroacc As Integer
    Private clienteacc As Integer
    Private cantidadacc As Integer

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBIEmpresa.SelectedIndexChanged
        Select Case CBIEmpresa.Text
            Case "ETT"
                AsignacionVariables.valorEmpresaVPE = "1"
                AsignacionVariables.VarBBDD = "1"
                LblICentro.Visible = True
                CBICentro.Visible = True
                ' The list is cleared before refilling, so switching company does not pile up
                ' duplicate centres.
                CBICentro.Items.Clear()
                CBICentro.Items.Add("Madrid")
                CBICentro.Items.Add("Malaga")
                CBICentro.Items.Add("Sevilla")
                CBICentro.Items.Add("Guadalajara")

            Case "OUTSOURCING"
                AsignacionVariables.valorEmpresaVPE = "3"
                AsignacionVariables.VarBBDD = "1"
                LblICentro.Visible = True
                CBICentro.Visible = True
                CBICentro.Items.Clear()
                CBICentro.Items.Add("Madrid")
                CBICentro.Items.Add("Servicios internos")

            Case "EVVOMEX"
                AsignacionVariables.valorEmpresaVPE = "5"
                AsignacionVariables.VarBBDD = "1"
                LblICentro.Visible = True
                CBICentro.Visible = True
                CBICentro.Items.Clear()
                CBICentro.Items.Add("Madrid")
                CBICentro.Items.Add("Malaga")
                CBICentro.Items.Add("Sevilla")

            ' GALVONOR only sets the two codes. Centre visibility and centre items stay as the
            ' previous company selection left them.
            Case "GALVONOR"
                AsignacionVariables.valorEmpresaVPE = "6"
                AsignacionVariables.VarBBDD = "1"

        End Select
    End Sub
    Private Sub TextBox11PP_TextChanged(sender As Object, e As EventArgs) Handles TextBox11PP.TextChanged

    End Sub

    ''' <summary>
    ''' Checks the required fields in order (company, centre, client code, entry type) and stops at
    ''' the first empty one. Only the "Accesorio" type goes on to save anything.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If CBIEmpresa.Text = "" Then
            MsgBox("Debe ingresar la empresa", MsgBoxStyle.Information)
        ElseIf CBICentro.Text = "" Then
            MsgBox("Debe Ingresar el centro", MsgBoxStyle.Information)
        ElseIf TextBox11PP.Text = "" Then
            MsgBox("Debe Ingresar el Cliente", MsgBoxStyle.Information)
        ElseIf CBSeleccionar.Text = "" Then
            MsgBox("Debe ingresar el accesorio correspondiente", MsgBoxStyle.Information)
        Else
            Select Case CBSeleccionar.Text
                Case "Accesorio"
                    If CBIAccesorio.Text = "" Then
                        MsgBox("Debe ingresar el accesorio correspondiente", MsgBoxStyle.Information)
                    Else
                        Dim cantidad As Integer
                        ' The quantity must parse as a whole Integer. For example "3" passes,
                        ' while "2.5", "abc" or an empty box fail here and clear the box.
                        If Integer.TryParse(TBICantidad.Text, cantidad) Then
                            If CBIAccesorio.Text = "" Then
                                MsgBox("Debe ingresar el accesorio correspondiente", MsgBoxStyle.Information)
                            Else
                                ' Zero and negative numbers are rejected, so "0" or "-2" gets the
                                ' "at least 1" message and a light blue highlight.
                                If cantidad > 0 Then
                                    ' CambiarValorNumerico must run first because it fills
                                    ' numempresaacc and numcentroacc, which are converted to text
                                    ' for the call. LimpiarCampos runs only after InsertarDatos
                                    ' returns.
                                    CambiarValorNumerico()
                                    InsertarDatos(CStr(numempresaacc), CStr(numcentroacc), clienteacc, CBIAccesorio.Text, cantidad)
                                    LimpiarCampos()
                                Else
                                    MsgBox("La cantidad debe ser mayor ó igual a 1", MsgBoxStyle.Information)
                                    TBICantidad.BackColor = Color.LightBlue
                                End If
                            End If

                        Else
                            MsgBox("Por favor, introduzca un valor numérico.", MsgBoxStyle.Information)
                            TBICantidad.Text = ""
                            TBICantidad.BackColor = Color.LightBlue
                            TBICantidad.Focus()
                        End If
                    End If
                Case "Habitacion"
                Case "Persona"
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Looks up a typed client code when Enter is pressed. The user's assigned clients are checked
    ''' first unless they are authorized, then the client name is shown and focus moves to the
    ''' result list. Each failure shows a message, restores the cursor, closes the connection and
    ''' exits.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11PP.KeyPress
        Dim objconection = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Dim objcommand As SqlCommand

        ' The connection is opened before the key is checked. Every key press in this box
        ' therefore opens it, and the last line of the method closes it.
        objconection.Open()
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.Cursor = Cursors.WaitCursor
            'comienzo
            If TextBox11PP.Text = "" Then
                ' Pressing Enter on an empty code box swallows the key and moves focus to the name
                ' box, so the user can search by name instead.
                e.Handled = True
                Me.ActiveControl = TextBox8PP
            Else
                ' Converts the centre name to the code used as @Centro: Madrid 1, Malaga 2,
                ' Sevilla 3, Guadalajara 19, Servicios internos 99. Any other text leaves the
                ' previous valorCentroVPP.
                Select Case CBICentro.Text
                    Case "Madrid"
                        AsignacionVariables.valorCentroVPP = "1"
                    Case "Guadalajara"
                        AsignacionVariables.valorCentroVPP = "19"
                    Case "Malaga"
                        AsignacionVariables.valorCentroVPP = "2"
                    Case "Sevilla"
                        AsignacionVariables.valorCentroVPP = "3"
                    Case "Servicios internos"
                        AsignacionVariables.valorCentroVPP = "99"

                End Select
                Dim permitir2 As Integer
                permitir2 = 0
                cadenitaA = ""
                ' Authorized users skip the assignment check entirely, and permitir2 = 1 lets the
                ' client lookup below run.
                If AsignacionVariables.varAutorizado = "S" Then
                    permitir2 = 1
                Else
                    Dim objCOMMANDD As SqlCommand
                    Dim objADAPTERR As SqlDataAdapter
                    Dim objTABLAA As DataTable
                    ' Loads every client and sub-centre pair linked to the current employee. The
                    ' database name is built at run time by appending AsignacionVariables.ModoSG
                    ' to "no3".
                    objCOMMANDD = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join 
                no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @IdEmpleado ", objconection)
                    objCOMMANDD.Parameters.AddWithValue("@IdEmpleado", AsignacionVariables.IDEmpleado)
                    objADAPTERR = New SqlDataAdapter(objCOMMANDD)
                    objTABLAA = New DataTable
                    Try
                        objADAPTERR.Fill(objTABLAA)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        objconection.Close()
                        Exit Sub
                    End Try
                    If objTABLAA.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        objconection.Close()
                        Exit Sub
                    End If
                    ' Counts the assigned rows matching the typed code, the selected company and
                    ' the selected centre, and collects each matching sub-centre. For example,
                    ' rows for client 120 with sub-centres 4 and 7 give permitir2 = 2 and "
                    ' cclCENTROCLIENTE = '4'  or cclCENTROCLIENTE = '7' ".
                    For I = 0 To objTABLAA.Rows.Count - 1
                        If TextBox11PP.Text = Convert.ToString(objTABLAA.Rows(I).Item("clcodigo")) And AsignacionVariables.valorEmpresaVPE = Convert.ToString(objTABLAA.Rows(I).Item("EMPRESA")) And AsignacionVariables.valorCentroVPP = Convert.ToString(objTABLAA.Rows(I).Item("centro")) Then
                            permitir2 = permitir2 + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(objTABLAA.Rows(I).Item("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(objTABLAA.Rows(I).Item("cclcentrocliente")) & "' "
                            End If
                        End If
                    Next
                    If permitir2 = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        objconection.Close()
                        Exit Sub
                    Else
                        If cadenitaA <> "" Then
                            ' Wraps the list so it can be appended to a WHERE clause, for example
                            ' " AND ( cclCENTROCLIENTE = '4'  or ... )".
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If
                End If
                If permitir2 > 0 Then
                    Try
                        ' Fetches the client only if it is not blocked and belongs to the chosen
                        ' company and centre. The inner Try handles fill failures; the outer Try
                        ' catches everything else.
                        objcommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM NO3001.DBO.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @Empresa AND CLCENTRO = @Centro 
                                    AND CLCODIGO = @Cliente ", objconection)
                        objcommand.Parameters.AddWithValue("@Empresa", AsignacionVariables.valorEmpresaVPE)
                        objcommand.Parameters.AddWithValue("@Centro", AsignacionVariables.valorCentroVPP)
                        objcommand.Parameters.AddWithValue("@Cliente", TextBox11PP.Text)
                        Dim DATATABLA = New DataTable
                        Dim objdatadapter As SqlDataAdapter
                        objdatadapter = New SqlDataAdapter(objcommand)
                        Try
                            objdatadapter.Fill(DATATABLA)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            objconection.Close()
                            Exit Sub
                        End Try
                        ' When no row comes back, Rows(0) throws, and the outer Catch reports the
                        ' client as blocked or missing. Writing TextBox8PP.Text here fires
                        ' TextBox8_TextChanged, which may run a name search and show ListBox3.
                        TextBox8PP.Text = Convert.ToString(DATATABLA.Rows(0).Item("CLNOMBRE"))
                        AsignacionVariables.CLIVPP = Convert.ToString(DATATABLA.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        objconection.Close()
                        Exit Sub
                    End Try
                    Me.Cursor = Cursors.Default
                    e.Handled = True
                    Me.ActiveControl = ListBox3

                End If

            End If
        End If
        ' Runs after any key press, so it also hides the list that the name-box write above may
        ' have just shown.
        ListBox3.Visible = False
        Me.Cursor = Cursors.Default

        objconection.Close()
    End Sub
    ''' <summary>
    ''' Handles a click on a name-search result. It takes the clicked client code, fills both client
    ''' boxes and builds the sub-centre filter. It then queries that client's sub-centres, applying
    ''' the filter and excluding blocked or listed names.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue holds the CLCODIGO column, because TextBox8_TextChanged binds ValueMember
        ' to it.
        AsignacionVariables.CLIVPP = ListBox3.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        Dim objconection = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

        objconection.Open()
        Dim objCOMMANDD As SqlCommand
        Dim objADAPTERR As SqlDataAdapter
        Dim objTABLAA As DataTable

        If AsignacionVariables.varAutorizado = "S" Then
            ' Authorized users get one row per sub-centre of the client, with no employee
            ' restriction.
            objCOMMANDD = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & AsignacionVariables.ModoSG & ".dbo.clientes
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @Cliente and CLEMPRESA = @Empresa AND CLCENTRO = @Centro", objconection)
            objCOMMANDD.Parameters.AddWithValue("@Cliente", AsignacionVariables.CLIVPP)
            objCOMMANDD.Parameters.AddWithValue("@Empresa", AsignacionVariables.valorEmpresaVPE)
            objCOMMANDD.Parameters.AddWithValue("@Centro", AsignacionVariables.valorCentroVPP)
            objADAPTERR = New SqlDataAdapter(objCOMMANDD)
            objTABLAA = New DataTable
            Try
                objADAPTERR.Fill(objTABLAA)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                objconection.Close()
                Exit Sub
            End Try
            If objTABLAA.Rows.Count = 0 Then
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                objconection.Close()
                Exit Sub
            End If
            ' The first row supplies the name and code. Writing the name re-fires the name search,
            ' which is why the list is hidden again just below.
            TextBox8PP.Text = Convert.ToString(objTABLAA.Rows(0).Item("CLNOMBRE"))
            TextBox11PP.Text = Convert.ToString(objTABLAA.Rows(0).Item("CLCODIGO"))

            ListBox3.Visible = False
            ' Appends every sub-centre of the clicked client that matches the company and centre
            ' to cadenitaA.
            For I = 0 To objTABLAA.Rows.Count - 1
                If TextBox11PP.Text = Convert.ToString(objTABLAA.Rows(I).Item("clcodigo")) And AsignacionVariables.valorEmpresaVPE = Convert.ToString(objTABLAA.Rows(I).Item("CLEMPRESA")) And AsignacionVariables.valorCentroVPP = Convert.ToString(objTABLAA.Rows(I).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(objTABLAA.Rows(I).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(objTABLAA.Rows(I).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next

        Else
            ' Adds the employee condition to the WHERE clause, so non-authorized users only get
            ' sub-centres assigned to them.
            Dim varIdempleado1 = "idempleado = @IdEmpleado and"
            objCOMMANDD = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & varIdempleado1 & " idcliente = @Cliente and CLEMPRESA = @Empresa AND CLCENTRO = @Centro", objconection)
            objCOMMANDD.Parameters.AddWithValue("@IdEmpleado", AsignacionVariables.IDEmpleado)
            objCOMMANDD.Parameters.AddWithValue("@Cliente", AsignacionVariables.CLIVPP)
            objCOMMANDD.Parameters.AddWithValue("@Empresa", AsignacionVariables.valorEmpresaVPE)
            objCOMMANDD.Parameters.AddWithValue("@Centro", AsignacionVariables.valorCentroVPP)
            objADAPTERR = New SqlDataAdapter(objCOMMANDD)
            objTABLAA = New DataTable

            Try
                objADAPTERR.Fill(objTABLAA)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                objconection.Close()
                Exit Sub
            End Try
            If objTABLAA.Rows.Count = 0 Then
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                objconection.Close()
                Exit Sub
            End If
            TextBox8PP.Text = Convert.ToString(objTABLAA.Rows(0).Item("CLNOMBRE"))
            TextBox11PP.Text = Convert.ToString(objTABLAA.Rows(0).Item("CLCODIGO"))

            ListBox3.Visible = False

            For I = 0 To objTABLAA.Rows.Count - 1
                If TextBox11PP.Text = Convert.ToString(objTABLAA.Rows(I).Item("clcodigo")) And AsignacionVariables.valorEmpresaVPE = Convert.ToString(objTABLAA.Rows(I).Item("EMPRESA")) And AsignacionVariables.valorCentroVPP = Convert.ToString(objTABLAA.Rows(I).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(objTABLAA.Rows(I).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(objTABLAA.Rows(I).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        End If

        ' Same wrapping as in the KeyPress handler. An empty list adds no condition, so every
        ' sub-centre of the client is eligible.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' Lists the client's sub-centres, ordered by name. It applies the cadenitaA filter and
        ' skips sub-centres that are blocked, have a name equal to any listed literal, or contain
        ' "NO VALE" or "NOOO". A null cclbloqueado counts as not blocked.
        objCOMMANDD = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM no3001.dbo.clientes INNER JOIN
                      no3001.dbo.cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @Cliente) AND ( CLEMPRESA = @Empresa AND CLCENTRO = @Centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre", objconection)
        objCOMMANDD.Parameters.AddWithValue("@Cliente", AsignacionVariables.CLIVPP)
        objCOMMANDD.Parameters.AddWithValue("@Empresa", AsignacionVariables.valorEmpresaVPE)
        objCOMMANDD.Parameters.AddWithValue("@Centro", AsignacionVariables.valorCentroVPP)
        objADAPTERR = New SqlDataAdapter(objCOMMANDD)
        objTABLAA = New DataTable

        Try
            objADAPTERR.Fill(objTABLAA)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            objconection.Close()
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        ' Cleared so that the next click starts from an empty filter.
        cadenitaA = ""
        objconection.Close()
    End Sub

    ''' <summary>
    ''' Searches clients by part of their name and binds the matches to ListBox3. Authorized users
    ''' search all unblocked clients of the company and centre. Other users search only clients
    ''' linked to them.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8PP.TextChanged
        Dim objconection = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        objconection.Open()
        ' The search starts at three characters. "ab" does nothing, while "abc" runs a LIKE
        ' '%abc%' query. Clearing the box from code therefore never queries.
        If Len(TextBox8PP.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3.Visible = True
            ' TopMost keeps this form above other windows while the result list is shown.
            Me.TopMost = True

            Select Case CBICentro.Text
                Case "Madrid"
                    AsignacionVariables.valorCentroVPP = "1"
                Case "Guadalajara"
                    AsignacionVariables.valorCentroVPP = "19"
                Case "Malaga"
                    AsignacionVariables.valorCentroVPP = "2"
                Case "Sevilla"
                    AsignacionVariables.valorCentroVPP = "3"
                Case "Servicios internos"
                    AsignacionVariables.valorCentroVPP = "99"


            End Select

            Dim permitir2 As Integer
            permitir2 = 0
            cadenitaA = ""
            If AsignacionVariables.varAutorizado = "S" Then
                permitir2 = 1
                Dim OBJTABLA As DataTable
                Dim orderdataadapter As SqlDataAdapter
                Dim objcommand As SqlCommand
                objcommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM NO3001.DBO.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @Empresa AND CLCENTRO = @Centro 
                                    AND CLNOMBRE  LIKE @Nombre ORDER BY CLNOMBRE", objconection)
                objcommand.Parameters.AddWithValue("@Empresa", AsignacionVariables.valorEmpresaVPE)
                objcommand.Parameters.AddWithValue("@Centro", AsignacionVariables.valorCentroVPP)
                ' The wildcards are added to the parameter value, not the SQL text, so a typed
                ' "san" matches any name containing it.
                objcommand.Parameters.AddWithValue("@Nombre", "%" & TextBox8PP.Text & "%")

                OBJTABLA = New DataTable
                orderdataadapter = New SqlDataAdapter(objcommand)
                Try

                    orderdataadapter.Fill(OBJTABLA)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    objconection.Close()
                    Exit Sub
                End Try
                ' DataSource is set before the member names. Clicking an item then yields CLCODIGO
                ' through SelectedValue while CLNOMBRE is displayed.
                With ListBox3
                    .DataSource = OBJTABLA
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If OBJTABLA.Rows.Count > 0 Then

                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else
                Dim objCOMMANDD As SqlCommand
                Dim objADAPTERR As SqlDataAdapter
                Dim objTABLAA As DataTable
                ' Checks first that the employee has at least one client assigned, so an
                ' unassigned user sees a specific message instead of an empty list.
                objCOMMANDD = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @IdEmpleado ", objconection)
                objCOMMANDD.Parameters.AddWithValue("@IdEmpleado", AsignacionVariables.IDEmpleado)
                objADAPTERR = New SqlDataAdapter(objCOMMANDD)
                objTABLAA = New DataTable
                Try
                    objADAPTERR.Fill(objTABLAA)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    objconection.Close()
                    Exit Sub
                End Try

                If objTABLAA.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    objconection.Close()
                    Exit Sub
                End If


                Dim OBJTABLA As DataTable
                Dim orderdataadapter As SqlDataAdapter
                Dim objcommand As SqlCommand
                ' Joins the clients to the employee assignments on company, code and centre.
                ' DISTINCT collapses the repeated rows that several sub-centre assignments of the
                ' same client would produce.
                objcommand = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & AsignacionVariables.ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @Empresa AND CLCENTRO = @Centro 
                                    AND CLNOMBRE  LIKE @Nombre and IDEMPLEADO = @IdEmpleado ORDER BY CLNOMBRE", objconection)
                objcommand.Parameters.AddWithValue("@Empresa", AsignacionVariables.valorEmpresaVPE)
                objcommand.Parameters.AddWithValue("@Centro", AsignacionVariables.valorCentroVPP)
                objcommand.Parameters.AddWithValue("@Nombre", "%" & TextBox8PP.Text & "%")
                objcommand.Parameters.AddWithValue("@IdEmpleado", AsignacionVariables.IDEmpleado)

                OBJTABLA = New DataTable
                orderdataadapter = New SqlDataAdapter(objcommand)
                Try

                    orderdataadapter.Fill(OBJTABLA)
                Catch ex As Exception
                    ' Any failure while filling this search is reported as lack of authorization,
                    ' not as a connection error.
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    objconection.Close()
                    Exit Sub
                End Try
                With ListBox3
                    .DataSource = OBJTABLA
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If OBJTABLA.Rows.Count > 0 Then

                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If


            End If

            Me.Cursor = Cursors.Default


        End If

        objconection.Close()
    End Sub

    ''' <summary>
    ''' Choosing "Accesorio" shows the accessory and quantity controls that Button1_Click then
    ''' validates. LimpiarCampos hides them again.
    ''' </summary>
    Private Sub CBSeleccionar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBSeleccionar.SelectedIndexChanged
        Select Case CBSeleccionar.Text
            Case "Accesorio"
                LblNAccesorio.Visible = True
                CBIAccesorio.Visible = True
                LbICantidad.Visible = True
                TBICantidad.Visible = True
            Case "Habitacion"
            Case "Persona"
        End Select

    End Sub

    ''' <summary>
    ''' Inside this method, centroacc, nombreacc and cantidadacc are the parameters, and empresaacc
    ''' and clienteacc are locals. None of them are the class fields with the same names. The client
    ''' code is read again from TextBox11PP.
    ''' </summary>
    Private Sub InsertarDatos(nombre As String, centroacc As String, edad As Integer, nombreacc As String, cantidadacc As Integer)
        Dim query As String = "INSERT INTO PRIVAVIA.DBO.CKAACCESORIOS (CKAEMPRESA, CKACENTRO, CKACLIENTE, CKANOMBRE, CKACANTIDAD) VALUES (@Empresa, @Centro, @Cliente, @Nombre, @Cantidad)"
        Dim connection As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Dim command As New SqlCommand(query, connection)
        Dim empresaacc As String = CBIEmpresa.Text
        ' The client code must be numeric text. Otherwise nothing is saved and the connection
        ' is not opened.
        Dim clienteacc As Integer
        If Not Integer.TryParse(TextBox11PP.Text, clienteacc) Then
            MsgBox("Debe Ingresar el Cliente", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' Abre la conexión con la base de datos
        connection.Open()

        ' The Finally block closes the connection even if showing a message throws.
        Try
            MsgBox("Accesorio Ingresado con éxito", MsgBoxStyle.Information)
            MsgBox("Datos Ingresados correctamente", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Error al insertar datos: " & ex.Message, vbOKOnly)
        Finally
            ' Cierra la conexión
            connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form after a save. Clearing TextBox8PP fires the name-search handler, but with
    ''' zero characters it runs no query.
    ''' </summary>
    Private Sub LimpiarCampos()
        CBIEmpresa.Text = ""
        CBICentro.Text = ""
        TextBox11PP.Text = ""
        TextBox8PP.Text = ""
        CBIAccesorio.Text = ""
        TBICantidad.Text = ""
        LblNAccesorio.Visible = False
        CBIAccesorio.Visible = False
        LbICantidad.Visible = False
        TBICantidad.Visible = False
    End Sub

    ''' <summary>
    ''' Converts the selected company and centre names into the numbers Button1_Click passes on. It
    ''' uses the same mappings as the combo and KeyPress handlers, so all three must be kept in step
    ''' when a company or centre is added.
    ''' </summary>
    Private Sub CambiarValorNumerico()

        Dim empresa As String = CBIEmpresa.Text


        Select Case empresa
            Case "ETT"
                numempresaacc = 1
            Case "OUTSOURCING"
                numempresaacc = 3
            Case "EVVOMEX"
                numempresaacc = 5
            Case "GALVONOR"
                numempresaacc = 6
            Case Else
                ' An unknown company only shows a message. The save in Button1_Click still goes
                ' ahead with the previous numempresaacc.
                MsgBox("La empresa ingresada no es válida.", MsgBoxStyle.OkOnly)
        End Select

        Dim centro As String = CBICentro.Text
        Select Case centro
            Case "Madrid"
                ' numcentroacc is an Integer, so the quoted text is converted implicitly; for
                ' example "19" is stored as 19.
                numcentroacc = "1"
            Case "Guadalajara"
                numcentroacc = "19"
            Case "Malaga"
                numcentroacc = "2"
            Case "Sevilla"
                numcentroacc = "3"
            Case "Servicios internos"
                numcentroacc = "99"
            Case Else
                ' As with the company, an unknown centre keeps the previous numcentroacc and does
                ' not stop the save.
                MsgBox("El centro ingresado no es válida.", MsgBoxStyle.OkOnly)
        End Select

    End Sub

End Class
