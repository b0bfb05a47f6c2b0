' Runs a Windows form for finding a client, choosing one of its subclients and listing the
' contacts registered for that client in ALTACLIENTESGM. The form resolves a client in one of two
' ways: typing at least three characters of a name fills a list of matching unblocked clients, or
' pressing Enter on a code checks the code directly. Clicking a list entry fixes the client, fills
' the code and name boxes and loads the subclient combo. The button then fills the grid. Users
' with varAutorizado = "S" see every client of the chosen company and center; others are limited
' to the rows assigned to IDEmpleado in DETALLEEMPLEADOS. The handlers share valorCentro,
' valorEmpresa, Cliac and the filter fragment cadenitaac.
Imports System.Data.SqlClient

Public Class AltasGSH
    ''' <summary>
    ''' ConexionSYDANIA reads CLIENTES and cencli. ConexionPrivavia reads DETALLEEMPLEADOS and
    ''' ALTACLIENTESGM and reaches the client tables through the no3 &amp; ModoSG database. Fill
    ''' opens and closes a closed connection itself.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    ''' <summary>
    ''' Holds a SQL fragment of "cclCENTROCLIENTE = 'x'" terms joined by "or", later wrapped as "
    ''' AND (...)". For subclients 3 and 7 the result is " AND ( cclCENTROCLIENTE = '3'  or
    ''' cclCENTROCLIENTE = '7' )". Empty means the subclient query gets no extra restriction.
    ''' </summary>
    Dim cadenitaac = ""
    ''' <summary>
    ''' Untyped, so it holds whatever SelectedValue returns, which is the CLCODIGO of the clicked
    ''' list entry.
    ''' </summary>
    Dim Cliac

    ''' <summary>
    ''' Acts only on Enter (character 13). An empty code moves focus to the name box. Otherwise the
    ''' handler resolves the center, checks the employee's assignments unless varAutorizado is "S",
    ''' and then looks the code up among unblocked clients.
    ''' </summary>
    Private Sub TextBox11VPETTac_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VPETTac.KeyPress
        If e.KeyChar = Chr(13) Then
            Cursor = Cursors.WaitCursor

            If TextBox11VPETTac.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8VPETTac
            Else
                ' Translates the center's display name into its numeric code. If the selected item
                ' matches no case, valorCentro keeps whatever value it had before.
                Select Case ComboBox2VPETTac.SelectedItem
                    Case "Madrid"
                        valorCentro = "1"
                    Case "Guadalajara"
                        valorCentro = "19"
                    Case "Malaga"
                        valorCentro = "2"
                    Case "Sevilla"
                        valorCentro = "3"
                    Case "Servicios internos"
                        valorCentro = "99"
                    Case "Bilbao"
                        valorCentro = "48"
                    Case "Valencia"
                        valorCentro = "46"
                End Select

                ' contador counts assignment rows that match the typed client. Authorized users
                ' get 1 directly, so they skip the assignment check and later pass the contador >
                ' 0 test.
                Dim contador = 0
                cadenitaac = ""
                If varAutorizado = "S" Then

                    contador = 1
                Else
                    Dim Orden1 As SqlCommand
                    ' Returns one row per client and subclient pair assigned to the employee. The
                    ' inner joins against the no3 database, whose name carries the ModoSG suffix,
                    ' drop assignments whose client or subclient has no matching row.
                    Orden1 = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @empleado ", ConexionPrivavia)
                    Orden1.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
                    Dim Adaptador1 As New SqlDataAdapter(Orden1)
                    Dim Datos1 As New DataTable

                    Try
                        Adaptador1.Fill(Datos1)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    If Datos1.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    Else

                        ' Keeps only the rows for the typed code, the current company and the
                        ' current center, and adds each kept subclient to the filter. For example,
                        ' client 100 assigned with subclients 1 and 2 in center 1 gives contador =
                        ' 2 and two OR terms.
                        For i As Integer = 0 To Datos1.Rows.Count - 1
                            If TextBox11VPETTac.Text = Convert.ToString(Datos1.Rows(i)("clcodigo")) And valorEmpresa = Convert.ToString(Datos1.Rows(i)("EMPRESA")) And valorCentro = Convert.ToString(Datos1.Rows(i)("centro")) Then
                                contador = contador + 1
                                If cadenitaac = "" Then
                                    cadenitaac = " cclCENTROCLIENTE = '" + Convert.ToString(Datos1.Rows(i)("cclcentrocliente")) + "' "
                                Else
                                    cadenitaac = cadenitaac & " or cclCENTROCLIENTE = '" & Convert.ToString(Datos1.Rows(i)("cclcentrocliente")) & "' "
                                End If
                            End If
                        Next

                        If contador = 0 Then
                            MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        Else
                            ' cadenitaac keeps this value after the handler returns.
                            ' ListBox3VPETTac_Click extends and consumes it, and clears it at its
                            ' end.
                            If cadenitaac <> "" Then
                                cadenitaac = " AND (" & cadenitaac & ")"
                            End If
                        End If
                    End If
                End If

                ' Every earlier path that would leave contador at zero has already exited, so this
                ' block runs whenever execution reaches it.
                If contador > 0 Then


                    ' The outer Try also catches the error raised by Rows(0) when no unblocked
                    ' client matches, and reports it as blocked or missing. The inner Try
                    ' separates connection failures from that case.
                    Try
                        Dim OrdentSYDANIA As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        OrdentSYDANIA.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                        OrdentSYDANIA.Parameters.AddWithValue("@centro", valorCentro & "")
                        OrdentSYDANIA.Parameters.AddWithValue("@codigo", TextBox11VPETTac.Text)
                        Dim DatostSYDANIA As New DataTable
                        Dim AdaptadortSYDANIA As New SqlDataAdapter(OrdentSYDANIA)
                        Try
                            AdaptadortSYDANIA.Fill(DatostSYDANIA)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' Assigning the name raises TextChanged when the text actually changes.
                        ' For names longer than two characters, that handler reruns the name
                        ' search, shows the list and resets cadenitaac.
                        TextBox8VPETTac.Text = Convert.ToString(DatostSYDANIA.Rows(0).Item("CLNOMBRE"))
                        ' Stores the code in Cli, which is a different variable from Cliac.
                        Cli = Convert.ToString(DatostSYDANIA.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try


                    Cursor = Cursors.Default
                    e.Handled = True
                    ' Moves focus to the client list, where a click triggers the subclient load.
                    ActiveControl = ListBox3VPETTac
                End If
            End If
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub AltasGSH_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Loads the subclients of the clicked client. First it builds cadenitaac from the allowed
    ''' subclients (all of them for authorized users, only the assigned ones otherwise). Then it
    ''' queries the subclient names through ConexionSYDANIA with that filter appended. An empty
    ''' lookup exits silently and leaves the combo unchanged.
    ''' </summary>
    Private Sub ListBox3VPETTac_Click(sender As Object, e As EventArgs) Handles ListBox3VPETTac.Click
        Cliac = ListBox3VPETTac.SelectedValue
        Cursor = Cursors.WaitCursor

        If varAutorizado = "S" Then
            ' Returns one row per subclient of the client, so the loop below adds every subclient
            ' of the client to the filter.
            Dim OrdentSYDANIA2 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            OrdentSYDANIA2.Parameters.AddWithValue("@cliente", Convert.ToString(Cliac))
            OrdentSYDANIA2.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            OrdentSYDANIA2.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim AdaptadortSYDANIA2 As New SqlDataAdapter(OrdentSYDANIA2)
            Dim DatostSYDANIA2 As New DataTable

            Try
                AdaptadortSYDANIA2.Fill(DatostSYDANIA2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' No rows means the client is absent from this company and center. The handler leaves
            ' without touching the boxes.
            If DatostSYDANIA2.Rows.Count = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' Setting these boxes can raise TextChanged on the name box, which shows the list
            ' again and clears cadenitaac before the loop below rebuilds it.
            TextBox8VPETTac.Text = Convert.ToString(DatostSYDANIA2.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETTac.Text = Convert.ToString(DatostSYDANIA2.Rows(0).Item("CLCODIGO"))

            ' Hiding the list comes after the box updates so the list ends hidden even if
            ' TextChanged showed it.
            ListBox3VPETTac.Visible = False

            For i As Integer = 0 To DatostSYDANIA2.Rows.Count - 1
                If TextBox11VPETTac.Text = Convert.ToString(DatostSYDANIA2.Rows(i)("clcodigo")) And valorEmpresa = Convert.ToString(DatostSYDANIA2.Rows(i)("CLEMPRESA")) And valorCentro = Convert.ToString(DatostSYDANIA2.Rows(i)("CLCENTRO")) Then
                    If cadenitaac = "" Then
                        cadenitaac = " cclCENTROCLIENTE = '" + Convert.ToString(DatostSYDANIA2.Rows(i)("cclcentrocliente")) + "' "
                    Else
                        cadenitaac = cadenitaac & " or cclCENTROCLIENTE = '" & Convert.ToString(DatostSYDANIA2.Rows(i)("cclcentrocliente")) & "' "
                    End If
                End If

            Next
        Else
            'comprobar si tiene clientes asignados
            Dim cadenaitaaccc = "idempleado = @empleado and"


            ' The same assignment join as the Enter handler, further narrowed to the clicked
            ' client, company and center. Only subclients assigned to this employee come back.
            Dim Ordentc2 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & cadenaitaaccc & " idcliente = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            Ordentc2.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
            Ordentc2.Parameters.AddWithValue("@cliente", Convert.ToString(Cliac))
            Ordentc2.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            Ordentc2.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim Adaptadortc2 As New SqlDataAdapter(Ordentc2)
            Dim Datostc2 As New DataTable

            Try
                Adaptadortc2.Fill(Datostc2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            If Datostc2.Rows.Count = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            TextBox8VPETTac.Text = Convert.ToString(Datostc2.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETTac.Text = Convert.ToString(Datostc2.Rows(0).Item("CLCODIGO"))

            ListBox3VPETTac.Visible = False

            ' The row already matches the client, company and center through the query's WHERE, so
            ' each returned subclient ends up in the filter.
            For i As Integer = 0 To Datostc2.Rows.Count - 1
                If TextBox11VPETTac.Text = Convert.ToString(Datostc2.Rows(i)("clcodigo")) And valorEmpresa = Convert.ToString(Datostc2.Rows(i)("EMPRESA")) And valorCentro = Convert.ToString(Datostc2.Rows(i)("centro")) Then
                    If cadenitaac = "" Then
                        cadenitaac = " cclCENTROCLIENTE = '" + Convert.ToString(Datostc2.Rows(i)("cclcentrocliente")) + "' "
                    Else
                        cadenitaac = cadenitaac & " or cclCENTROCLIENTE = '" & Convert.ToString(Datostc2.Rows(i)("cclcentrocliente")) & "' "
                    End If
                End If

            Next
        End If


        ' Wraps the OR terms in parentheses so they combine as one condition with the AND clauses
        ' of the query. Without the wrap, an "or" would escape the client and company restriction.
        If cadenitaac <> "" Then
            cadenitaac = " AND (" & cadenitaac & ")"
        End If

        ' Joins clients to their subclients on company, center and code. It keeps subclients that
        ' are not blocked, treating a null flag as not blocked. It also drops subclients whose
        ' names equal or contain the literal values listed.
        Dim Ordent As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaac & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        Ordent.Parameters.AddWithValue("@cliente", Convert.ToString(Cliac))
        Ordent.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        Ordent.Parameters.AddWithValue("@centro", valorCentro & "")

        Dim Adaptador As New SqlDataAdapter(Ordent)
        Dim Datos As New DataTable

        Try
            Adaptador.Fill(Datos)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' DataSource is cleared first because a ComboBox does not allow Items.Clear while it is
        ' data-bound.
        ComboBox5PREPac.DataSource = Nothing
        ComboBox5PREPac.Items.Clear()
        With ComboBox5PREPac
            .DataSource = Datos
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Blanks the shown text so no subclient appears chosen until the user picks one.
            .Text = ""
        End With

        Cursor = Cursors.Default
        ' Resets the filter so the next lookup starts from scratch.
        cadenitaac = ""

    End Sub


    ''' <summary>
    ''' Searches as the user types, but only from the third character on. For example, "ab" does
    ''' nothing and "abc" runs a query. Authorized users search CLIENTES directly. Others first need
    ''' at least one assignment, and are then limited to clients linked to their employee id.
    ''' </summary>
    Private Sub TextBox8VPETTac_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTac.TextChanged
        If Len(TextBox8VPETTac.Text) > 2 Then
            Cursor = Cursors.Default
            ListBox3VPETTac.Visible = True
            ' Keeps the form above other windows while the list is shown.
            Me.TopMost = True


            Select Case ComboBox2VPETTac.SelectedItem
                Case "Madrid"
                    valorCentro = "1"
                Case "Guadalajara"
                    valorCentro = "19"
                Case "Malaga"
                    valorCentro = "2"
                Case "Sevilla"
                    valorCentro = "3"
                Case "Servicios internos"
                    valorCentro = "99"
                Case "Bilbao"
                    valorCentro = "48"
                Case "Valencia"
                    valorCentro = "46"
            End Select
            Dim contador = 0
            ' Clearing here also drops any fragment left by the Enter handler.
            cadenitaac = ""
            If varAutorizado = "S" Then
                contador = 1
                Dim Orden1 As SqlCommand
                ' The name is concatenated between % signs inside SQL, so it matches anywhere in
                ' CLNOMBRE. For example, "ana" matches "BANANA SL". Any % or _ the user types also
                ' acts as a wildcard.
                Orden1 = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                Orden1.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                Orden1.Parameters.AddWithValue("@centro", valorCentro & "")
                Orden1.Parameters.AddWithValue("@nombre", TextBox8VPETTac.Text)


                Dim Datos1 As New DataTable
                Dim Adaptador1 As New SqlDataAdapter(Orden1)
                Try
                    Adaptador1.Fill(Datos1)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' The list shows names and yields CLCODIGO as SelectedValue, which
                ' ListBox3VPETTac_Click reads into Cliac.
                With ListBox3VPETTac
                    .DataSource = Datos1
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

                If Datos1.Rows.Count > 0 Then
                    If cadenitaac <> "" Then
                        cadenitaac = " AND (" & cadenitaac & ")"
                    End If
                End If
            Else
                Dim Orden1 As SqlCommand
                Orden1 = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @empleado ", ConexionPrivavia)
                Orden1.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
                Dim Adaptador2 As New SqlDataAdapter(Orden1)
                Dim Datos2 As New DataTable


                Try
                    Adaptador2.Fill(Datos2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' With no assignments at all, no name search runs and the list keeps its previous
                ' contents.
                If Datos2.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                Else
                    ' DISTINCT collapses the several DETALLEEMPLEADOS rows a client can have, one
                    ' per assigned subclient, into one list entry per client. The join also
                    ' requires the client's center to equal the assignment's CENTRO.
                    Dim OrdentSYDANIA As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @empleado ORDER BY CLNOMBRE", ConexionPrivavia)
                    OrdentSYDANIA.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                    OrdentSYDANIA.Parameters.AddWithValue("@centro", valorCentro & "")
                    OrdentSYDANIA.Parameters.AddWithValue("@nombre", TextBox8VPETTac.Text)
                    OrdentSYDANIA.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
                    Dim DatostSYDANIA As New DataTable
                    Dim AdaptadorSYDANIA As New SqlDataAdapter(OrdentSYDANIA)
                    Try
                        AdaptadorSYDANIA.Fill(DatostSYDANIA)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    With ListBox3VPETTac
                        .DataSource = DatostSYDANIA
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With

                    If DatostSYDANIA.Rows.Count > 0 Then
                        If cadenitaac <> "" Then

                            cadenitaac = " AND (" & cadenitaac & ")"
                        End If
                    End If
                End If
            End If


            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Fills the contacts grid for the current company and center, narrowed to the typed client
    ''' code when there is one.
    ''' </summary>
    Private Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles Button1VPETT.Click

        Dim cadena6
        Dim cadena7
        If CheckBox1ac.Checked = True Then
            cadena6 = "Select [DACID],[DACEMPRESA],[DACCENTRO],[DACCLIENTE],concat([DACCLIENTE] , '-' , clnombre ) Cliente,[DACSUBCLIENTE],
        concat([DACSUBCLIENTE], '-' , cclnombre ) Departamento,[DACRESPONSABLE],[DACNOMBRE],[DACEMAIL],[DACBLOQUEADO]
        From [PRIVAVIA].[dbo].[ALTACLIENTESGM] inner Join no3" & ModoSG & ".dbo.clientes on clempresa = dacempresa And daccliente = clcodigo And daccentro = clcentro
        inner Join no3" & ModoSG & ".dbo.cencli on cclempresa = dacempresa And daccliente = cclcodigo And dacsubcliente = cclcentrocliente And daccentro = cclcentro
        where daccentro = '" & valorCentro & "' and dacempresa = '" & valorEmpresa & "' " & cadena7 & "
        order by [DACSUBCLIENTE], [DACRESPONSABLE]"
        Else
            cadena6 = ""
        End If

        ' An empty code lists every contact in the company and center. Otherwise the query is
        ' limited to that client.
        If TextBox11VPETTac.Text = "" Then
            cadena7 = ""
        Else
            cadena7 = " And daccliente = @cliente"
        End If

        ' Inner joins drop contacts whose client or subclient is not found in the no3 tables. Rows
        ' sort by subclient and then by responsible type, so a department's contacts appear
        ' together.
        Dim Order2 As New SqlCommand("SELECT [DACID],[DACEMPRESA],[DACCENTRO],[DACCLIENTE],concat([DACCLIENTE] , '-' , clnombre ) Cliente,[DACSUBCLIENTE],
        concat([DACSUBCLIENTE] , '-' , cclnombre ) Departamento,[DACRESPONSABLE],[DACNOMBRE],[DACEMAIL],[DACBLOQUEADO]
        FROM [PRIVAVIA].[dbo].[ALTACLIENTESGM] inner join no3" & ModoSG & ".dbo.clientes on clempresa = dacempresa and daccliente = clcodigo and daccentro = clcentro
        inner join no3" & ModoSG & ".dbo.cencli on cclempresa = dacempresa and daccliente = cclcodigo and dacsubcliente = cclcentrocliente and daccentro = cclcentro
        where daccentro = @centro and dacempresa = @empresa " & cadena7 & "
        order by [DACSUBCLIENTE],[DACRESPONSABLE]", ConexionPrivavia)
        Order2.Parameters.AddWithValue("@centro", valorCentro & "")
        Order2.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        ' @cliente is always added, but the query text refers to it only when cadena7 is not
        ' empty.
        Order2.Parameters.AddWithValue("@cliente", TextBox11VPETTac.Text)
        Dim Data6 As New DataTable
        Dim Adapta6 As New SqlDataAdapter(Order2)
        Try
            Adapta6.Fill(Data6)
        Catch ex As Exception
            MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The column indexes below follow the SELECT order: 0 DACID, 3 DACCLIENTE, 4 Cliente, 6
        ' Departamento, 10 DACBLOQUEADO. Changing that order or the column count breaks this
        ' formatting.
        DataGridViewAC3.DataSource = Data6
        DataGridViewAC3.Columns(0).Visible = False
        DataGridViewAC3.Columns(1).Visible = False
        DataGridViewAC3.Columns(2).Visible = False
        DataGridViewAC3.Columns(3).Visible = False
        DataGridViewAC3.Columns(4).HeaderText = "Cliente"
        DataGridViewAC3.Columns(4).Width = 170
        DataGridViewAC3.Columns(5).Visible = False
        DataGridViewAC3.Columns(6).HeaderText = "Departamento"
        DataGridViewAC3.Columns(6).Width = 170
        DataGridViewAC3.Columns(7).HeaderText = "Tipo"
        DataGridViewAC3.Columns(7).Width = 100
        DataGridViewAC3.Columns(8).HeaderText = "Nombre"
        DataGridViewAC3.Columns(8).Width = 150
        DataGridViewAC3.Columns(9).HeaderText = "Correo"
        DataGridViewAC3.Columns(9).Width = 200
        DataGridViewAC3.Columns(10).HeaderText = "Blq"
        DataGridViewAC3.Columns(10).Width = 30

        ' Assumes exactly 11 columns (indexes 0 to 10) from the query above.
        For i2 As Integer = 0 To 10
            DataGridViewAC3.Columns(i2).HeaderCell.Style.BackColor = Color.Orange
        Next

    End Sub

    ''' <summary>
    ''' Unchecking the other box raises its handler, which does nothing when the box is unchecked.
    ''' So the two boxes cannot loop and at most one stays checked.
    ''' </summary>
    Private Sub CheckBox1ac_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1ac.CheckedChanged
        If CheckBox1ac.Checked = True Then
            CheckBox2ac.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CheckBox1ac_CheckedChanged, which keeps the two options mutually exclusive.
    ''' </summary>
    Private Sub CheckBox2ac_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2ac.CheckedChanged
        If CheckBox2ac.Checked = True Then
            CheckBox1ac.Checked = False
        End If
    End Sub
End Class
