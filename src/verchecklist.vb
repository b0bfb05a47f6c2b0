' A Windows Forms screen that lists checklist visits for a chosen company and centre, optionally
' narrowed to one client code, in DGChecklist. Clicking a row header shows that visit's rooms,
' accessories and staff in DGChkvista. The company and centre combos turn display names into codes
' kept in valorEmpresaVPE and valorCentroVPP, and every client lookup reads those codes. A client
' is picked by typing a code and pressing Enter in TextBox11PP, or by typing part of a name in
' TextBox8PP and clicking an entry that appears in ListBox3. When varAutorizado is not "S",
' lookups are limited to clients linked to IDEmpleado in DETALLEEMPLEADOS. cadenitaA and
' valoresCadenitaA are built together into a parameterised OR filter on client centres.
Imports System.Data.SqlClient
Public Class verchecklist
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    Dim valoresCadenitaA As New List(Of String)
    ''' <summary>
    ''' These keep references to the tables currently bound to the two grids, so their rows can be
    ''' emptied before a new search.
    ''' </summary>
    Dim dtLimpia As New DataTable()
    Dim dtLimpia2 As New DataTable()

    Private Sub verchecklist_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Function AgregarCentroCliente(valor As String) As String
        Dim nombre As String = "@CCL" & valoresCadenitaA.Count
        valoresCadenitaA.Add(valor)
        Return nombre
    End Function
    ''' <summary>
    ''' Runs the visit search: it builds the optional client filter, maps the combos to codes,
    ''' empties both grids, then queries and formats DGChecklist.
    ''' </summary>
    Private Sub Butbuschk_Click(sender As Object, e As EventArgs) Handles Butbuschk.Click

        Dim cliente
        ' Cadena1 is reset on each click so that a client filter from an earlier search is not
        ' reused. It is set under the same condition that adds @CKCLIENTE at 81, and the two must
        ' stay in step.
        Cadena1 = ""
        If Not TextBox11PP.Text = "" Then
            Cadena1 = " and CKCLIENTE = @CKCLIENTE"

        End If

        ' Uses the same company codes as CBCEmpresa_SelectedIndexChanged (ETT 1, OUTSOURCING 3,
        ' EVVOMEX 5, GALVONOR 6). Text that matches no case leaves cliente as Nothing.
        Select Case CBCEmpresa.Text
            Case "ETT"
                cliente = "1"
            Case "OUTSOURCING"
                cliente = "3"
            Case "EVVOMEX"
                cliente = "5"
            Case "GALVONOR"
                cliente = "6"
        End Select
        ' Works out the centre code again from the combo's current text, using the same mapping as
        ' at 260. For example, "Guadalajara" gives "19". Text that matches no case keeps whatever
        ' valorCentroVPP already held.
        Select Case CBCCentro.Text
            Case "Madrid"
                valorCentroVPP = "1"
            Case "Guadalajara"
                valorCentroVPP = "19"
            Case "Malaga"
                valorCentroVPP = "2"
            Case "Sevilla"
                valorCentroVPP = "3"
            Case "Servicios internos"
                valorCentroVPP = "99"
        End Select

        ' Clearing the bound table's rows empties the grid at once. DGChecklist is rebound only
        ' when the new query returns rows (88), so a search with no results leaves the grid empty
        ' rather than showing old results.
        dtLimpia = DGChecklist.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' The detail grid is emptied too, so that detail rows from an earlier visit do not stay
        ' next to a new visit list.
        dtLimpia2 = DGChkvista.DataSource
        If dtLimpia2 IsNot Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        ' Open runs before the Try, so only query and grid formatting errors reach the MsgBox
        ' below.
        Dim consl As New SqlConnection(CadenaConexionPrivavia)
        consl.Open()
        Try
            If consl.State = ConnectionState.Open Then
                ' The column order of this SELECT fixes the indexes 0 to 8 used for headers,
                ' widths and alignment below, so change both together. CKID (9) stays hidden; the
                ' row header click reads it to list that visit's detail.
                Dim comando As New SqlCommand("SELECT clnombre as Cliente,EMPLEADO.Nombre, CKFECHAVISTA, rtrim(CKMOTIVOR) as CKMOTIVOR, CKCCASACA, CKCPANTALON, rtrim(CKRUNIFORMIDAD) AS CKRUNIFORMIDAD, rtrim(CKCONCLUSIONES) AS CKCONCLUSIONES, rtrim(CKAQUIENVISITA) AS CKAQUIENVISITA, CKID
                  FROM [PRIVAVIA].[dbo].[CKDETALLEVISITAS]
                  INNER JOIN CKHABITACIONES ON  [CKDHABITACION] = CKUNUMHABITACCION
                  INNER JOIN CKVISITAS ON  CKID = CKDIDVISITA
                  INNER JOIN no3001.dbo.clientes on clcodigo = CKCLIENTE and clempresa = ckempresa and clcentro = ckcentro
                  --INNER JOIN EMPLEADO on EMPLEADO.Id  = CKCOORDINADORA
                  inner join EMPLEADO ON CKVISITAS.CKCOORDINADORA = EMPLEADO.Id
                  where ckempresa = @CKEMPRESA and ckcentro = @CKCENTRO " & (Cadena1) & "", consl)
                ' Both codes are passed as strings, such as "1" or "19", just as the Select Case
                ' blocks produced them.
                comando.Parameters.AddWithValue("@CKEMPRESA", cliente)
                comando.Parameters.AddWithValue("@CKCENTRO", valorCentroVPP)
                If Not TextBox11PP.Text = "" Then
                    comando.Parameters.AddWithValue("@CKCLIENTE", TextBox11PP.Text)
                End If

                Dim adaptador As New SqlDataAdapter(comando)
                Dim dt As New DataTable()
                adaptador.Fill(dt)
                ' With zero rows the grid is not rebound and keeps the table emptied at 54.
                If (dt.Rows.Count > 0) Then

                    DGChecklist.DataSource = dt

                    DGChecklist.Columns(0).HeaderText = "Cliente"
                    DGChecklist.Columns(0).Width = 100

                    DGChecklist.Columns(1).HeaderText = "Supervisora"
                    DGChecklist.Columns(1).Width = 130

                    DGChecklist.Columns(2).HeaderText = "Fecha de Visita"
                    DGChecklist.Columns(2).Width = 130

                    DGChecklist.Columns(3).HeaderText = "Motivo de Visita"
                    DGChecklist.Columns(3).Width = 150

                    DGChecklist.Columns(4).HeaderText = "Casacas"
                    DGChecklist.Columns(4).Width = 80

                    DGChecklist.Columns(5).HeaderText = "Pantalon"
                    DGChecklist.Columns(5).Width = 80

                    DGChecklist.Columns(6).HeaderText = "Estado Prendas"
                    DGChecklist.Columns(6).Width = 130

                    DGChecklist.Columns(7).HeaderText = "Conclusiones"
                    DGChecklist.Columns(7).Width = 130

                    DGChecklist.Columns(8).HeaderText = "Visita A:"
                    DGChecklist.Columns(8).Width = 150
                    ' CKID stays in the bound table while hidden, so the row header handler can
                    ' read it by name through Cells("CKID").
                    DGChecklist.Columns(9).Visible = False

                    DGChecklist.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGChecklist.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGChecklist.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGChecklist.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGChecklist.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DGChecklist.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DGChecklist.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGChecklist.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGChecklist.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            End If
        Catch ex As Exception
            ' ex.ToString shows the exception type, message and stack trace, not only the message.
            MsgBox(ex.ToString)
        End Try

        ' Close runs after the Try, so it is also reached when an error was caught.
        consl.Close()
    End Sub

    ''' <summary>
    ''' Loads the detail rows of the visit whose row header was clicked; e.RowIndex selects the
    ''' DGChecklist row.
    ''' </summary>
    Private Sub DGChecklist_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGChecklist.RowHeaderMouseClick

        Dim consl As New SqlConnection(CadenaConexionPrivavia)
        consl.Open()
        Try
            If consl.State = ConnectionState.Open Then

                ' Three UNION ALL branches list the rooms, accessories and staff of the clicked
                ' visit's detail rows. Each branch must return the same three columns in the same order, and the
                ' grid's indexes 0 to 2 rely on that order. CAST to nchar with no length gives a
                ' fixed 30-character value, so room numbers are padded with trailing spaces.
                Dim comando As New SqlCommand("SELECT 'Habitación ' + CAST([CKDHABITACION] AS nchar) AS NOMBRE
                ,[CKDCANTIDADACC] as Cant
                ,rtrim(CKDCOMENTARIO) as CKDCOMENTARIO
      
                 FROM [PRIVAVIA].[dbo].[CKDETALLEVISITAS]
                 INNER JOIN CKHABITACIONES ON  [CKDHABITACION] = CKUNUMHABITACCION
                 INNER JOIN CKVISITAS ON  CKID = CKDIDVISITA AND CKID = @CKID
                 INNER JOIN no3001.dbo.clientes on clcodigo = CKCLIENTE and clempresa = ckempresa and clcentro = ckcentro
                 inner join EMPLEADO ON CKVISITAS.CKCOORDINADORA = EMPLEADO.Id
                 UNION ALL

                 SELECT CKANOMBRE AS NOMBRE
                 ,[CKDCANTIDADACC] as Cant
                 ,rtrim(CKDCOMENTARIO) as CKDCOMENTARIO
      
                 FROM [PRIVAVIA].[dbo].[CKDETALLEVISITAS]
                 INNER JOIN CKAACCESORIOS ON  [CKDIDACCESORIO] = CKAID
                 INNER JOIN CKVISITAS ON  CKID = CKDIDVISITA AND CKID = @CKID
                 INNER JOIN no3001.dbo.clientes on clcodigo = CKCLIENTE and clempresa = ckempresa and clcentro = ckcentro
                 inner join EMPLEADO ON CKVISITAS.CKCOORDINADORA = EMPLEADO.Id
                 UNION ALL

   
                 SELECT  CKPNOMBRE AS NOMBRE
                 ,[CKDCANTIDADACC] as Cant
                 ,rtrim(CKDCOMENTARIO) as CKDCOMENTARIO
      
                 FROM [PRIVAVIA].[dbo].[CKDETALLEVISITAS]
                 INNER JOIN  CKPERSONAL ON CKDETALLEVISITAS.CKDIDPERSONAL = CKPID
                 INNER JOIN CKVISITAS ON  CKID = CKDIDVISITA AND CKID = @CKID
                 INNER JOIN no3001.dbo.clientes on clcodigo = CKCLIENTE and clempresa = ckempresa and clcentro = ckcentro
                 inner join EMPLEADO ON CKVISITAS.CKCOORDINADORA = EMPLEADO.Id", consl)
                ' One @CKID parameter serves all three UNION ALL branches, because each branch
                ' joins on CKID = @CKID.
                comando.Parameters.AddWithValue("@CKID", DGChecklist.Rows(e.RowIndex).Cells("CKID").Value)

                Dim adaptador As New SqlDataAdapter(comando)
                Dim dt As New DataTable()
                adaptador.Fill(dt)
                ' When the visit has no detail rows, DGChkvista is not rebound and keeps its
                ' previous contents.
                If (dt.Rows.Count > 0) Then

                    DGChkvista.DataSource = dt

                    DGChkvista.Columns(0).HeaderText = "Nombre"
                    DGChkvista.Columns(0).Width = 100

                    DGChkvista.Columns(1).HeaderText = "Cantidad"
                    DGChkvista.Columns(1).Width = 80

                    DGChkvista.Columns(2).HeaderText = "Comentario"
                    DGChkvista.Columns(2).Width = 150

                    DGChkvista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' The quantity column is centred, while the name and comment columns stay
                    ' left-aligned.
                    DGChkvista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DGChkvista.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End If
            End If

        Catch ex As Exception

        End Try
        ' The Catch above shows no message, so when an error occurs the detail grid is left
        ' unchanged. The connection is still closed here.
        consl.Close()
    End Sub

    ''' <summary>
    ''' Clearing Items also clears the centre selection, so a centre must be picked again after
    ''' changing company. GALVONOR leaves the centre combo unchanged.
    ''' </summary>
    Private Sub CBCEmpresa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBCEmpresa.SelectedIndexChanged

        ' Every case sets VarBBDD to "1". The company codes must match the mapping in
        ' Butbuschk_Click (31), because the search builds its own code from the same text.
        Select Case CBCEmpresa.Text
            Case "ETT"
                valorEmpresaVPE = "1"
                VarBBDD = "1"
                Lbccentro.Visible = True
                CBCCentro.Visible = True

                ' The centres offered depend on the company: ETT gets four, OUTSOURCING gets
                ' Madrid and Servicios internos, and EVVOMEX gets three. Each name must match a
                ' case in the centre mapping at 260, or valorCentroVPP will not change when it is
                ' picked.
                CBCCentro.Items.Clear()
                CBCCentro.Items.Add("Madrid")
                CBCCentro.Items.Add("Malaga")
                CBCCentro.Items.Add("Sevilla")
                CBCCentro.Items.Add("Guadalajara")

            Case "OUTSOURCING"
                valorEmpresaVPE = "3"
                VarBBDD = "1"
                Lbccentro.Visible = True
                CBCCentro.Visible = True

                CBCCentro.Items.Clear()
                CBCCentro.Items.Add("Madrid")
                CBCCentro.Items.Add("Servicios internos")
            Case "EVVOMEX"
                valorEmpresaVPE = "5"
                VarBBDD = "1"
                Lbccentro.Visible = True
                CBCCentro.Visible = True

                CBCCentro.Items.Clear()
                CBCCentro.Items.Add("Madrid")
                CBCCentro.Items.Add("Malaga")
                CBCCentro.Items.Add("Sevilla")

            Case "GALVONOR"
                valorEmpresaVPE = "6"
                VarBBDD = "1"

        End Select
    End Sub

    ''' <summary>
    ''' Keeps valorCentroVPP in step with the combo. The same name-to-code table is repeated at 41,
    ''' 287 and 514, so a new centre has to be added in all four places.
    ''' </summary>
    Private Sub CBCCentro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBCCentro.SelectedIndexChanged

        Select Case CBCCentro.Text
            Case "Madrid"
                valorCentroVPP = "1"
            Case "Guadalajara"
                valorCentroVPP = "19"
            Case "Malaga"
                valorCentroVPP = "2"
            Case "Sevilla"
                valorCentroVPP = "3"
            Case "Servicios internos"
                valorCentroVPP = "99"
        End Select
    End Sub

    ''' <summary>
    ''' Checks a client code typed into TextBox11PP when Enter is pressed, and fills in the client
    ''' name and CLIVPP.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11PP.KeyPress

        Dim contador As Integer = 0

        ' The connection is opened on every key press, before the Enter test. The Using block
        ' disposes it on every exit, including each Exit Sub.
        Using consl As New SqlConnection(CadenaConexionPrivavia)
        consl.Open()

        ' ChrW(Keys.Return) is character 13, the Enter key.
        If e.KeyChar = ChrW(Keys.Return) Then
            Cursor = Cursors.WaitCursor
            ' An empty code is not looked up. Enter is swallowed, and focus moves to TextBox8PP so
            ' the client can be found by name.
            If TextBox11PP.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8PP
            Else
                Select Case CBCCentro.Text
                    Case "Madrid"
                        valorCentroVPP = "1"
                    Case "Guadalajara"
                        valorCentroVPP = "19"
                    Case "Malaga"
                        valorCentroVPP = "2"
                    Case "Sevilla"
                        valorCentroVPP = "3"
                    Case "Servicios internos"
                        valorCentroVPP = "99"
                End Select

                ' The centre filter state is reset before it is rebuilt for this code.
                contador = 0
                cadenitaA = ""
                valoresCadenitaA.Clear()
                ' Authorised users skip the employee–client check. Setting contador to 1 lets the
                ' lookup at 347 run.
                If varAutorizado = "S" Then
                    contador = 1
                Else
                    ' Lists every client and centre-client pair assigned to IDEmpleado, across all
                    ' companies and centres. The database name is formed as "no3" followed by
                    ' ModoSG.
                    Dim comando As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join 
                no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @IDEMPLEADO ", consl)
                    comando.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
                    Dim adaptador As New SqlDataAdapter(comando)
                    Dim dt As New DataTable()
                    Try
                        adaptador.Fill(dt)

                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If dt.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' Keeps only the assignments that match the typed code, the chosen company and
                    ' the chosen centre. For example, two matching rows give " cclCENTROCLIENTE =
                    ' @CCL0  or cclCENTROCLIENTE = @CCL1 " and a two-item valoresCadenitaA.
                    For i = 0 To dt.Rows.Count - 1
                        If TextBox11PP.Text = Convert.ToString(dt.Rows(i)("clcodigo")) And valorEmpresaVPE = Convert.ToString(dt.Rows(i)("EMPRESA")) And valorCentroVPP = Convert.ToString(dt.Rows(i)("centro")) Then
                            contador = contador + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = " & AgregarCentroCliente(Convert.ToString(dt.Rows(i)("cclcentrocliente"))) & " "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = " & AgregarCentroCliente(Convert.ToString(dt.Rows(i)("cclcentrocliente"))) & " "
                            End If
                        End If
                    Next
                    ' A count of zero means the employee has no assignment for this code in this
                    ' company and centre, even though other assignments exist.
                    If contador = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' Wraps the OR list as " AND (…)" so it can be appended directly after a WHERE
                    ' condition.
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If

                ' This is reached by authorised users, or by other users after at least one
                ' assignment matched.
                If contador > 0 Then

                    Try

                        ' An exact lookup of the code among unblocked clients of the selected
                        ' company and centre.
                        Dim comando5 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM NO3001.DBO.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLCODIGO = @CLCODIGO ", consl)
                        comando5.Parameters.AddWithValue("@EMPRESA", valorEmpresaVPE)
                        comando5.Parameters.AddWithValue("@CENTRO", valorCentroVPP)
                        comando5.Parameters.AddWithValue("@CLCODIGO", TextBox11PP.Text)
                        Dim TablaClientes As New DataTable
                        Dim adaptador5 As New SqlDataAdapter(comando5)
                        Try
                            adaptador5.Fill(TablaClientes)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' If no row came back, Rows(0) throws. The outer Catch then reports
                        ' "Cliente bloqueado o no existe". Fill errors are caught first by the
                        ' inner Try, which shows a connection message instead.
                        TextBox8PP.Text = Convert.ToString(TablaClientes.Rows(0)("CLNOMBRE"))
                        ' CLIVPP keeps the confirmed code, which is the value later lookups filter
                        ' on.
                        CLIVPP = Convert.ToString(TablaClientes.Rows(0)("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try


                    Cursor = Cursors.Default
                    ' Handled stops the Enter character from reaching the text box. Focus then
                    ' moves to ListBox3.
                    e.Handled = True
                    ActiveControl = ListBox3

                End If
            End If

        End If
        ' Runs after any key press that does not leave early, so typing in the code box hides the
        ' name-search list.
        ListBox3.Visible = False
        Cursor = Cursors.Default
        End Using

    End Sub



    ''' <summary>
    ''' Confirms the client picked in ListBox3. SelectedValue is the CLCODIGO set as ValueMember in
    ''' TextBox8_TextChanged.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        CLIVPP = ListBox3.SelectedValue
        Cursor = Cursors.WaitCursor
        Using consl As New SqlConnection(CadenaConexionPrivavia)
        consl.Open()
        ' Authorised users see every centre-client of the client in this company and centre. Other
        ' users only see those linked to IDEmpleado in DETALLEEMPLEADOS.
        If varAutorizado = "S" Then
            Dim comando As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @CLIVPP and CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO", consl)
            comando.Parameters.AddWithValue("@CLIVPP", CLIVPP)
            comando.Parameters.AddWithValue("@EMPRESA", valorEmpresaVPE)
            comando.Parameters.AddWithValue("@CENTRO", valorCentroVPP)
            Dim adaptador As New SqlDataAdapter(comando)
            Dim dt As New DataTable()
            Try
                adaptador.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If dt.Rows.Count = 0 Then
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Changing TextBox8PP.Text raises TextChanged. With more than two characters, that
            ' handler searches again, shows ListBox3, and clears cadenitaA and valoresCadenitaA.
            ' That is why the list is hidden afterwards and the filter loop below builds from an
            ' empty state.
            TextBox8PP.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
            TextBox11PP.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))
            ListBox3.Visible = False
            ' Each row matching the code, company and centre adds one numbered placeholder, in row
            ' order, through AgregarCentroCliente.
            For i = 0 To dt.Rows.Count - 1
                If TextBox11PP.Text = Convert.ToString(dt.Rows(i)("clcodigo")) And valorEmpresaVPE = Convert.ToString(dt.Rows(i)("CLEMPRESA")) And valorCentroVPP = Convert.ToString(dt.Rows(i)("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = " & AgregarCentroCliente(Convert.ToString(dt.Rows(i)("cclcentrocliente"))) & " "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = " & AgregarCentroCliente(Convert.ToString(dt.Rows(i)("cclcentrocliente"))) & " "
                    End If
                End If
            Next

        Else
            ' A fixed condition text joined into the WHERE clause just before "idcliente"; its
            ' trailing "and" links the two.
            Dim eldatodecmbo
            eldatodecmbo = "idempleado = @IDEMPLEADO and"
            Dim comando6 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & eldatodecmbo & " idcliente = @CLIVPP and CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO", consl)
            comando6.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
            comando6.Parameters.AddWithValue("@CLIVPP", CLIVPP)
            comando6.Parameters.AddWithValue("@EMPRESA", valorEmpresaVPE)
            comando6.Parameters.AddWithValue("@CENTRO", valorCentroVPP)

            Dim adaptador6 As New SqlDataAdapter(comando6)
            Dim dt6 As New DataTable()
            Try
                adaptador6.Fill(dt6)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If dt6.Rows.Count = 0 Then
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8PP.Text = Convert.ToString(dt6.Rows(0)("CLNOMBRE"))
            TextBox11PP.Text = Convert.ToString(dt6.Rows(0)("CLCODIGO"))
            ListBox3.Visible = False
            For i = 0 To dt6.Rows.Count - 1
                If TextBox11PP.Text = Convert.ToString(dt6.Rows(i)("clcodigo")) And valorEmpresaVPE = Convert.ToString(dt6.Rows(i)("EMPRESA")) And valorCentroVPP = Convert.ToString(dt6.Rows(i)("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = " & AgregarCentroCliente(Convert.ToString(dt6.Rows(i)("cclcentrocliente"))) & " "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = " & AgregarCentroCliente(Convert.ToString(dt6.Rows(i)("cclcentrocliente"))) & " "
                    End If
                End If
            Next

        End If
        ' Wraps the collected OR terms so they can follow the other WHERE conditions. An empty
        ' string adds no centre filter.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' Lists the selected client's centre-clients in name order, limited by cadenitaA. It drops
        ' blocked centres and a fixed set of placeholder names, such as '.', 'CENTRO 1' or
        ' anything containing 'NO VALE'.
        Dim comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM no3001.dbo.clientes INNER JOIN
                      no3001.dbo.cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @CLIVPP) AND ( CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre", consl)
        comando2.Parameters.AddWithValue("@CLIVPP", CLIVPP)
        comando2.Parameters.AddWithValue("@EMPRESA", valorEmpresaVPE)
        comando2.Parameters.AddWithValue("@CENTRO", valorCentroVPP)
        ' Binds @CCL0 … @CCLn-1 in list order, matching the names AgregarCentroCliente wrote into
        ' cadenitaA.
        For i = 0 To valoresCadenitaA.Count - 1
            comando2.Parameters.AddWithValue("@CCL" & i, valoresCadenitaA(i))
        Next
        Dim adaptador2 As New SqlDataAdapter(comando2)
        Dim dt2 As New DataTable()
        Try
            adaptador2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Cursor = Cursors.Default
        ' Both filter parts are reset together, so the next lookup starts with no placeholders.
        cadenitaA = ""
        valoresCadenitaA.Clear()
        End Using
    End Sub

    ''' <summary>
    ''' Searches clients by partial name as the user types, and shows the matches in ListBox3.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8PP.TextChanged

        Dim contador As Integer = 0

        Using consl As New SqlConnection(CadenaConexionPrivavia)
        consl.Open()

        ' The search only runs from the third character. For example, "Ga" does nothing, while
        ' "Gal" searches.
        If Len(TextBox8PP.Text) > 2 Then
            Cursor = Cursors.Default

            ListBox3.Visible = True
            ' TopMost keeps this form in front of other windows while the list is shown.
            TopMost = True

            Select Case CBCCentro.Text
                Case "Madrid"
                    valorCentroVPP = "1"
                Case "Guadalajara"
                    valorCentroVPP = "19"
                Case "Malaga"
                    valorCentroVPP = "2"
                Case "Sevilla"
                    valorCentroVPP = "3"
                Case "Servicios internos"
                    valorCentroVPP = "99"
            End Select

            contador = 0
            cadenitaA = ""
            valoresCadenitaA.Clear()
            ' For authorised users the search covers all unblocked clients whose name contains the
            ' typed text. Because the text sits between '%' marks in LIKE, characters such as '_'
            ' or '%' typed by the user also act as wildcards.
            If varAutorizado = "S" Then
                contador = 1

                Dim comando5 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM NO3001.DBO.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLNOMBRE  LIKE '%' + @CLNOMBRE + '%' ORDER BY CLNOMBRE", consl)
                comando5.Parameters.AddWithValue("@EMPRESA", valorEmpresaVPE)
                comando5.Parameters.AddWithValue("@CENTRO", valorCentroVPP)
                comando5.Parameters.AddWithValue("@CLNOMBRE", TextBox8PP.Text)
                Dim TablaClientes As New DataTable
                Dim adaptador5 As New SqlDataAdapter(comando5)
                Try
                    adaptador5.Fill(TablaClientes)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' ListBox3 displays CLNOMBRE and carries CLCODIGO as its value, which
                ' ListBox3_Click reads into CLIVPP.
                With ListBox3
                    .DataSource = TablaClientes
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

                If TablaClientes.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If


            Else
                ' Before searching by name, other users must have at least one client assignment.
                ' Otherwise they get a message and the list is not refreshed.
                Dim comando As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @IDEMPLEADO ", consl)
                comando.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
                Dim adaptador As New SqlDataAdapter(comando)
                Dim dt As New DataTable()
                Try
                    adaptador.Fill(dt)

                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                If dt.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Limits the name search to clients linked to IDEmpleado. DISTINCT removes
                ' duplicates when several assignment rows point to the same client.
                Dim comando4 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO 
                                    AND CLNOMBRE  LIKE '%' + @CLNOMBRE + '%' and IDEMPLEADO = @IDEMPLEADO ORDER BY CLNOMBRE", consl)
                comando4.Parameters.AddWithValue("@CLNOMBRE", TextBox8PP.Text)
                comando4.Parameters.AddWithValue("@EMPRESA", valorEmpresaVPE)
                comando4.Parameters.AddWithValue("@CENTRO", valorCentroVPP)
                comando4.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
                Dim TablaClientes2 As New DataTable
                Dim adaptador4 As New SqlDataAdapter(comando4)
                Try
                    adaptador4.Fill(TablaClientes2)
                Catch ex As Exception
                    ' A failure while filling this table is reported with the authorisation
                    ' message, not the connection one.
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                With ListBox3
                    .DataSource = TablaClientes2
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

                If TablaClientes2.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If

            ' Resets the cursor on the normal path; each early Exit Sub resets it on its own.
            Cursor = Cursors.Default
        End If

        End Using
    End Sub


End Class
