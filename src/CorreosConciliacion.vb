' Maintains the mail contacts kept in CORRCONCILIA for a chosen company, centre, client and
' subclient, each tagged with a send type of Conciliación, Status or both. Load fills the
' owner-drawn company list and the centre combo, and a company click reloads the centres. The user
' then finds a client by name (TextBox8gc and ListBox3gc) or by code (TextBox11gc), and picking a
' search result loads its subclients into ComboBoxsubGC. PictureBox1 lists the contacts,
' PictureBox2 inserts one and PictureBox3 deletes the ticked ones; all three rebuild Cadena1 and
' rerun the same SELECT into DataGridView1. The handlers share valorEmpresaGC, valorCentroGC, Cli,
' CLI2 and Cadena1, and varAutorizado decides whether lookups are limited to what DETALLEEMPLEADOS
' assigns to IDEmpleado.
Imports System.Data.SqlClient
Public Class CorreosConciliacion
    ''' <summary>
    ''' Serves the CLIENTES and subclient lookups. Neither this nor ConexionPrivavia is opened in
    ''' this class, because SqlDataAdapter.Fill opens a closed connection for its query and closes
    ''' it again afterwards.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' Serves the DETALLEEMPLEADOS checks and every read, insert and delete on CORRCONCILIA.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Takes the grid's current DataSource so that its rows can be cleared before a new query
    ''' result is bound.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    Dim nuevaID As Integer
    ''' <summary>
    ''' Unbound tick column that PictureBox3_Click reads by the name "Des". It is inserted at index
    ''' 0 once, guarded by primer.
    ''' </summary>
    Dim celda2 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
    ''' <summary>
    ''' Stays 0 until celda2 has been inserted into DataGridView1. Each of the three list refreshes
    ''' sets it to 1, so rebinding never adds a second tick column.
    ''' </summary>
    Dim primer As Integer = 0
    ''' <summary>
    ''' The listavvr item last handled by ListBoxempguvGC_DrawItem or ListBoxempguvGC_Click.
    ''' </summary>
    Dim elidGC As listavvr
    Dim empseleccionadaguvCA
    Dim primercentro = 0
    Dim valorEmpresaGC
    Dim valorCentroGC
    ''' <summary>
    ''' TextBox11_KeyPress declares a local Validar of its own, so only TextBox8_TextChanged writes
    ''' this field.
    ''' </summary>
    Dim Validar = 0
    ''' <summary>
    ''' Built by TextBox11_KeyPress into a list of cclCENTROCLIENTE conditions, one for each
    ''' subclient the employee may handle for the typed client code.
    ''' </summary>
    Dim cadenitaA = ""
    ''' <summary>
    ''' Raised for each item once DrawMode is OwnerDrawFixed. It both paints the item and repoints
    ''' elidGC.
    ''' </summary>
    Private Sub ListBoxempguvGC_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxempguvGC.DrawItem
        ' Owner-draw can be raised with an index of -1, for example on an empty list; the guard
        ' skips painting in that case.
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvGC.Items.Count Then
            ' The item keeps its company name; only the colours below depend on the company.
            Dim message As String = ListBoxempguvGC.Items(e.Index).ToString
            ' The Click handler for this list sets this field from SelectedItem before reading
            ' it. The field is left pointing at the last item painted.
            elidGC = TryCast(ListBoxempguvGC.Items(e.Index), listavvr)
            Dim c As Color
            Dim c2 As Color = Color.White
            ' Same company-to-colour mapping as in Load and ListBoxempguvGC_Click. Codes not
            ' listed draw on white.
            Select Case elidGC.CampoOculto
                Case "1"
                    c = Color.DarkGreen
                Case "3"
                    c = Color.DimGray
                Case "4"
                    c = Color.SaddleBrown
                Case "5"
                    c = Color.DarkBlue
                Case "6"
                    c = Color.Crimson
                Case "9"
                    c = Color.DarkViolet
                Case Else
                    c = Color.White
            End Select
            ' DrawBackground paints the selection highlight, but the fill that follows covers it
            ' with the company colour. A selected item is therefore marked only by the focus
            ' rectangle drawn below.
            e.DrawBackground()
            Using backBrush As New SolidBrush(c)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            ' Text is black only on white. For example, an item with CampoOculto "4" gets white
            ' text on SaddleBrown, and one with "2" gets black text on white.
            e.Graphics.DrawString(message, ListBoxempguvGC.Font, If(c = Color.White, Brushes.Black, Brushes.White), e.Bounds)

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the companies the user may work with, colours the panels for the first one and binds
    ''' that company's centres into ComboBoxdrelGC. Every later client and contact query uses the
    ''' company and centre set here.
    ''' </summary>
    Private Sub CorreosConciliacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBoxsubGC.SelectedText = ""

        ComboBoxsubGC.SelectedValue = 0

        ' Configures the tick column before a list refresh first inserts it into the grid.
        celda2.Name = "Des"
        celda2.HeaderText = "Eliminar"
        celda2.Width = 50

        ' A local connection for the company and centre lookups. It is opened explicitly and
        ' closed on each exit taken after the first query.
        Dim conc As New SqlConnection(CadenaConexionPrivavia)
        conc.Open()
        If conc.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim Command As String = ""
        ' "N" limits the companies to those assigned to IDEmpleado in DETALLEEMPLEADOS; any other
        ' value lists every company. Both queries exclude codes 2, 7, 8 and 0 and sort by code
        ' descending.
        If varAutorizado = "N" Then
            Command = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            Command = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim cad As String = ""
        Dim consulta As New SqlCommand(Command, conc)
        ' Added for both queries, though only the "N" text refers to @idempleado.
        consulta.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dtEmpresas As New DataTable
        Dim DaEmpresas As New SqlDataAdapter(consulta)
        Try
            DaEmpresas.Fill(dtEmpresas)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            conc.Close()
            Exit Sub
        End Try
        If varAutorizado = "N" Then
            ' For example, assigned companies 9, 5 and 1 give cad = "9,5,1". With a single
            ' company, cad stays empty.
            If dtEmpresas.Rows.Count > 1 Then
                For i As Integer = 0 To dtEmpresas.Rows.Count - 1
                    If cad = "" Then
                        cad = Convert.ToString(dtEmpresas.Rows(i).Item("EMPRESA"))
                    Else
                        cad = cad & "," & Convert.ToString(dtEmpresas.Rows(i).Item("EMPRESA"))
                    End If
                Next
            End If
        End If

        ListBoxempguvGC.Items.Clear()
        Me.ListBoxempguvGC.ForeColor = Color.White

        ' Each row becomes a listavvr whose shown text is epnombre and whose CampoOculto is the
        ' company code that the handlers read back.
        For i As Integer = 0 To dtEmpresas.Rows.Count - 1
            Dim o As New listavvr()
            o.CampoVisible = Convert.ToString(dtEmpresas.Rows(i).Item("epnombre"))
            o.CampoOculto = Convert.ToString(dtEmpresas.Rows(i).Item("EMPRESA"))
            ListBoxempguvGC.Items.Add(o)

            ' Row 0 is read on every pass, so the starting company is the first row, which holds
            ' the highest code because of the descending sort. With rows 9, 5 and 3 it is 9, and
            ' the panels turn DarkViolet.
            valorEmpresaGC = Convert.ToString(dtEmpresas.Rows(0).Item("EMPRESA"))

            ' Here the string code is compared against numeric cases, while ListBoxempguvGC_Click
            ' uses string cases; both give the same colour for each code.
            Select Case valorEmpresaGC
                Case 1
                    Panel1.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel1.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel1.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel1.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel1.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9
                    Panel1.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet
                Case Else
                    Panel1.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select

        Next


        ListBoxempguvGC.Select()
        ' Owner-draw hands the painting of every item to ListBoxempguvGC_DrawItem.
        ListBoxempguvGC.DrawMode = DrawMode.OwnerDrawFixed


        AddHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem

        ' Only the starting company's centres are loaded here; ListBoxempguvGC_Click reloads the
        ' centres when another company is picked.
        Dim empresaText As Object = valorEmpresaGC


        Dim command5 As String = ""
        ' "N" takes centres from the employee's DETALLEEMPLEADOS rows; otherwise they come from
        ' DETALLECENTROS for the company. @empresa is one string value, so IN (@empresa) matches a
        ' single company code, not a list.
        If varAutorizado = "N" Then
            command5 = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            command5 = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim consult As New SqlCommand(command5, conc)
        consult.Parameters.AddWithValue("@empresa", Convert.ToString(empresaText))
        consult.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dtCentros As New DataTable
        Dim da As New SqlDataAdapter(consult)
        Try
            da.Fill(dtCentros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            conc.Close()
            Exit Sub
        End Try
        conc.Close()

        ' Rows are stored from index 1, one per centre returned. Here the array is filled only
        ' when more than one centre comes back.
        Dim ceatx(dtCentros.Rows.Count, 10) As Object
        Dim cad2 As String = ""
        Dim i7 As Integer = 0
        Dim j7 As Integer = 0
        If varAutorizado = "N" Then
            If dtCentros.Rows.Count > 1 Then
                For i As Integer = 0 To dtCentros.Rows.Count - 1

                    ' i7 counts the stored rows and ends equal to the number of centres. j7 stays
                    ' 1, so column 1 holds the company and column 2 the centre.
                    i7 = i7 + 1
                    j7 = 1
                    ceatx(i7, j7) = Convert.ToString(dtCentros.Rows(i).Item("EMPRESA"))
                    ceatx(i7, j7 + 1) = Convert.ToString(dtCentros.Rows(i).Item("CENTRO"))
                Next
            End If
        End If
        ' Example: a centre row with empresa 9 and CENTRO 12 adds " (idempleado = '<IDEmpleado>'
        ' and centro = '12' and empresa = '9')". Each later row is joined to it with " or ".
        For i = 1 To i7
            If ceatx(i, 1) <> "" Then
                If cad2 = "" Then
                    cad2 = " (idempleado = '" & IDEmpleado & "' and centro = '" & ceatx(i, 2) & "' and empresa = '" & ceatx(i, 1) & "')"
                Else
                    cad2 = cad2 & " or (idempleado = '" & IDEmpleado & "' and centro = '" & ceatx(i, 2) & "' and empresa = '" & ceatx(i, 1) & "')"
                End If
            End If
        Next
        cad2 = " AND (" & cad2 & ")"


        ' Binding a non-empty table selects its first row, so SelectedValue starts at the first
        ' centre in descending ctrcentro order.
        With ComboBoxdrelGC
            .DataSource = dtCentros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ' DropDownList stops the user typing a centre, so the choice is limited to the rows of
        ' dtCentros.
        ComboBoxdrelGC.DropDownStyle = ComboBoxStyle.DropDownList

        primercentro = 1
        ' valorCentroGC starts at the first centre, so a client search works without touching the
        ' combo.
        valorCentroGC = ComboBoxdrelGC.SelectedValue
    End Sub

    ''' <summary>
    ''' Keeps valorCentroGC in step with the centre combo; the query handlers also re-read
    ''' SelectedValue themselves.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxdrelGC.SelectedIndexChanged
        valorCentroGC = ComboBoxdrelGC.SelectedValue
    End Sub
    ''' <summary>
    ''' Runs a contains-search on each change once the text is three or more characters long.
    ''' Shorter text leaves ListBox3gc as it is.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8gc.TextChanged
        If Len(TextBox8gc.Text) > 2 Then
            ListBox3gc.Visible = True
            ' TopMost keeps the form above other windows while the result list is visible.
            Me.TopMost = True

            valorCentroGC = ComboBoxdrelGC.SelectedValue


            ' Authorised users search every unblocked client of the company and centre through
            ' ConexionSYDANIA. Others see only clients assigned to them in DETALLEEMPLEADOS.
            If varAutorizado = "S" Then
                Validar = 1
                ' The server wraps the typed text in %, so "gar" matches any unblocked name
                ' containing "gar" in the chosen company and centre.
                Dim comand As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                comand.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
                comand.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
                comand.Parameters.AddWithValue("@nombre", TextBox8gc.Text)
                Dim dt As DataTable = New DataTable
                Dim da As New SqlDataAdapter(comand)
                Try
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3gc
                    .DataSource = dt
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
            Else
                ' This query only checks whether the employee has any client assigned at all;
                ' after the row count, its rows are not read.
                Dim comand As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                comand.Parameters.AddWithValue("@idempleado", IDEmpleado)

                Dim da1 As New SqlDataAdapter(comand)
                Dim dt1 As DataTable = New DataTable
                Try
                    da1.Fill(dt1)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                'Variable para comprobar el número de filas obtenidas
                Dim NumRows As Integer = dt1.Rows.Count
                'Comprobación de que tiene clientes asociados.
                If NumRows = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Joining DETALLEEMPLEADOS keeps only the clients assigned to IDEmpleado in this
                ' company and centre. DISTINCT merges the several assignment rows one client can
                ' have into a single result.
                Dim Privavia = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                Privavia.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
                Privavia.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
                Privavia.Parameters.AddWithValue("@nombre", TextBox8gc.Text)
                Privavia.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim dt3 As DataTable = New DataTable
                Dim da3 As New SqlDataAdapter(Privavia)
                Try
                    da3.Fill(dt3)
                Catch ex As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' CLCODIGO becomes SelectedValue, which ListBox3_Click reads into Cli.
                With ListBox3gc
                    .DataSource = dt3
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
            End If
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Checks a client code typed into TextBox11gc when Enter is pressed.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11gc.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            'Solo buscará el cliente cuando tenga datos que sea diferente de vacio
            If TextBox11gc.Text = "" Then
                ' Marking the key as handled keeps Enter from being processed further, and focus
                ' moves back to the name box.
                e.Handled = True
                Me.ActiveControl = TextBox8gc
            Else
                valorCentroGC = ComboBoxdrelGC.SelectedValue


                Dim Validar As Integer = 0
                ' Authorised path: looks the code up among the unblocked clients of the company
                ' and centre, then fills the name box and Cli.
                If varAutorizado = "S" Then
                    Validar = 1
                    Try
                        Dim coman As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        coman.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
                        coman.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
                        coman.Parameters.AddWithValue("@codigo", TextBox11gc.Text)
                        Dim da As New SqlDataAdapter(coman)
                        Dim dt As New DataTable
                        Try
                            da.Fill(dt)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' With no matching row, Rows(0) throws and the outer Catch reports the
                        ' client as blocked or missing, so that one message covers both cases.
                        TextBox8gc.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
                        Cli = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Me.Cursor = Cursors.Default

                    ' After a successful lookup, focus moves to ListBox3gc.
                    e.Handled = True
                    Me.ActiveControl = ListBox3gc
                Else
                    ' The database name is built as "no3" followed by ModoSG, whereas
                    ' TextBox8_TextChanged uses a fixed name.
                    Dim comand As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    comand.Parameters.AddWithValue("@idempleado", IDEmpleado)

                    Dim da1 As New SqlDataAdapter(comand)
                    Dim dt1 As DataTable = New DataTable
                    Try
                        da1.Fill(dt1)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    'Variable para comprobar el número de filas obtenidas
                    Dim NumRows As Integer = dt1.Rows.Count
                    'Comprobación de que tiene clientes asociados.
                    If NumRows = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' A row counts only when the code, company and centre all match, and each
                    ' match adds its subclient. Example: code 120 assigned with subclients 1 and 3
                    ' gives Validar = 2 and cadenitaA " cclCENTROCLIENTE = '1'  or
                    ' cclCENTROCLIENTE = '3' ".
                    For i As Integer = 0 To dt1.Rows.Count - 1

                        If (TextBox11gc.Text =
                            Convert.ToString(dt1.Rows(i).Item("clcodigo"))) And (valorEmpresaGC = Convert.ToString(dt1.Rows(i).Item("EMPRESA"))) And (valorCentroGC = Convert.ToString(dt1.Rows(i).Item("centro"))) Then
                            Validar = Validar + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dt1.Rows(i).Item("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dt1.Rows(i).Item("cclcentrocliente")) & "' "
                            End If
                        End If
                    Next
                    If Validar = 0 Then
                        ' la variable validar es para comprobar que el cliente es autorizado para el usuario.
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' For the example above, this gives " AND ( cclCENTROCLIENTE = '1'  or
                    ' cclCENTROCLIENTE = '3' )".
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads the picked client's name, code and subclients. Both lookups go through ConexionSYDANIA
    ''' whatever the value of varAutorizado.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3gc.Click
        ' SelectedValue is the CLCODIGO bound by TextBox8_TextChanged.
        Cli = ListBox3gc.SelectedValue
        Dim Comand As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cli", ConexionSYDANIA)
        Comand.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
        Comand.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
        Comand.Parameters.AddWithValue("@cli", Cli)
        Dim da As New SqlDataAdapter(Comand)
        Dim dt As DataTable = New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' If no unblocked client matches the picked code in this company and centre, nothing is
        ' loaded.
        If dt.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        TextBox8gc.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
        TextBox11gc.Text = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))
        ' esto es para que solo se vea una tabla desplegable
        ListBox3gc.Visible = False

        ' esta consulta es para cargar los subclientes


        Dim coman As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' The subclient query leaves out blocked subclients, where a NULL cclbloqueado counts as
        ' unblocked, and those whose names match the fixed placeholder values it lists.
        coman.Parameters.AddWithValue("@cli", Cli)
        coman.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
        coman.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
        Dim dt1 As DataTable = New DataTable
        Dim da1 As New SqlDataAdapter(coman)
        Try
            da1.Fill(dt1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' DataSource has to be cleared first, because Items.Clear throws while a data source is
        ' bound.
        ComboBoxsubGC.DataSource = Nothing
        ComboBoxsubGC.Items.Clear()
        With ComboBoxsubGC
            .DataSource = dt1
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Clearing the text leaves no subclient shown. Until one is picked, PictureBox1_Click
            ' lists contacts for all of the client's subclients and PictureBox2_Click refuses to
            ' add.
            .Text = ""
        End With
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Lists the contacts for the chosen company, centre and client, narrowed to one subclient when
    ''' a subclient is selected.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click


        valorCentroGC = ComboBoxdrelGC.SelectedValue


        If TextBox11gc.Text <> "" Then
            ' Cadena1 is reset on every click and appended to the WHERE clause. It holds only
            ' parameter names; the codes themselves travel as @idcliente and @idsubcliente.
            Cadena1 = " and IDCLIENTE = @idcliente"
        Else
            MsgBox("Falta el cliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' With no subclient shown in the box, no filter is added and every subclient of the
        ' client is listed.
        If ComboBoxsubGC.SelectedIndex >= 0 AndAlso ComboBoxsubGC.Text <> "" Then
            ' Example: client 120 with subclient 3 selected gives Cadena1 " and IDCLIENTE =
            ' @idcliente and IDsubCLIENTE = @idsubcliente".
            CLI2 = ComboBoxsubGC.SelectedValue.ToString
            If Cadena1 = "" Then
                Cadena1 = " AND IDSUBCLIENTE = @idsubcliente"
            Else
                Cadena1 = Cadena1 & " and IDsubCLIENTE = @idsubcliente"
            End If
        End If

        ' Empties the table currently shown before the new result is bound.
        dtLimpia3 = DataGridView1.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        Dim comando As New SqlCommand("SELECT [NOMBRE],[CARGO],[CORREO],[TIPONOMBRE],fijo,movil,idcorreo,idcliente,idsubcliente
        FROM [PRIVAVIA].[dbo].[CORRCONCILIA]
		where EMPRESA = @empresa and centro = @centro " & Cadena1 & "", ConexionPrivavia)
        comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
        comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
        comando.Parameters.AddWithValue("@idcliente", TextBox11gc.Text)
        ' Both parameters are always supplied, but the SQL refers to @idsubcliente only when
        ' Cadena1 includes the subclient filter.
        comando.Parameters.AddWithValue("@idsubcliente", CLI2)
        Dim DataAdapter As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            DataAdapter.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1.DataSource = Tabla

        ' The tick column is inserted on the first listing only, and the column indexes below
        ' count on it sitting at index 0.
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If

        ' With Des at index 0, the SELECT columns fall at 1 to 9 in order: NOMBRE 1, CARGO 2,
        ' CORREO 3, TIPONOMBRE 4, fijo 5, movil 6, idcorreo 7, idcliente 8, idsubcliente 9.
        DataGridView1.Columns(1).HeaderText = "Nombre"
        DataGridView1.Columns(1).Width = 150
        DataGridView1.Columns(2).HeaderText = "Cargo"
        DataGridView1.Columns(2).Width = 150
        DataGridView1.Columns(3).HeaderText = "Correo"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Envío"
        DataGridView1.Columns(4).Width = 150
        DataGridView1.Columns(5).HeaderText = "T. fijo"
        DataGridView1.Columns(5).Width = 70
        DataGridView1.Columns(6).HeaderText = "T. móvil"
        DataGridView1.Columns(6).Width = 70

        ' idcorreo is hidden from view, but PictureBox3_Click still reads it to delete a ticked
        ' row.
        DataGridView1.Columns(7).Visible = False
        DataGridView1.Columns(8).HeaderText = "Cli"
        DataGridView1.Columns(8).Width = 40
        DataGridView1.Columns(9).HeaderText = "Sub"
        DataGridView1.Columns(9).Width = 40


        ' The bound of 9 covers the tick column plus the nine selected columns.
        For i = 0 To 9
            DataGridView1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

    End Sub

    ''' <summary>
    ''' Adds one contact for the client and subclient from the entry boxes, then relists that client
    ''' and subclient's contacts.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' aca and aca1 receive the send-type name and number further down. The checks below stop
        ' at the first gap, in this order: cargo, mail, client, at least one of the two phones,
        ' then a send type. The contact name in TextBox2 may be left empty.
        Dim aca, aca1
        ' para añadir datos
        If TextBox3.Text = "" Then
            MsgBox("Falta poner el cargo", MsgBoxStyle.Information)
            Exit Sub
        ElseIf TextBox1.Text = "" Then
            MsgBox("Falta poner el correo", MsgBoxStyle.Information)
            Exit Sub
        ElseIf TextBox11gc.Text = "" Then
            MsgBox("Falta poner el cliente", MsgBoxStyle.Information)
            Exit Sub
        ElseIf TextBox4.Text = "" And TextBox5.Text = "" Then
            MsgBox("Falta poner algun teléfono", MsgBoxStyle.Information)
            Exit Sub
        ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False Then
            MsgBox("Falta poner el que se le va a mandar", MsgBoxStyle.Information)
            Exit Sub
        End If

        valorCentroGC = ComboBoxdrelGC.SelectedValue


        If TextBox11gc.Text <> "" Then
            Cadena1 = " and IDCLIENTE = @idcliente"
        Else
            MsgBox("Falta el cliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Unlike listing, adding requires a subclient, so Cadena1 here always ends with both the
        ' client and the subclient filter.
        If ComboBoxsubGC.Text <> "" AndAlso ComboBoxsubGC.SelectedValue IsNot Nothing Then
            CLI2 = ComboBoxsubGC.SelectedValue.ToString
            If Cadena1 = "" Then
                Cadena1 = " AND IDSUBCLIENTE = @idsubcliente"
            Else
                Cadena1 = Cadena1 & " and IDsubCLIENTE = @idsubcliente"
            End If
        Else
            MsgBox("Falta poner el Subcliente", MsgBoxStyle.Information)
            Exit Sub
        End If


        ' The three checkboxes are kept mutually exclusive by their handlers, and the ticked one
        ' sets TIPO and TIPONOMBRE: CheckBox3 gives 1 "Conciliación", CheckBox2 gives 2 "Status",
        ' CheckBox1 gives 3 "Conciliación y status".
        If CheckBox3.Checked = True Then
            aca = "Conciliación"
            aca1 = 1
        End If

        If CheckBox2.Checked = True Then
            aca = "Status"
            aca1 = 2
        End If

        If CheckBox1.Checked = True Then
            aca = "Conciliación y status"
            aca1 = 3
        End If

        ' para vbuscar el ultimo conciliaid
        Dim rdo80 As New SqlCommand(" SELECT ISNULL(MAX(IDCORREO), 0) IDCORREO FROM CORRCONCILIA", ConexionPrivavia)

        Dim da80 As New SqlDataAdapter(rdo80)
        Dim dt80 As New DataTable
        Try
            da80.Fill(dt80)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        nuevaID = Convert.ToString(dt80.Rows(0).Item("IDCORREO"))
        nuevaID = nuevaID + 1

        ' The new IDCORREO is MAX(IDCORREO) + 1, computed inside the INSERT with 0 for an empty
        ' table. The first contact therefore gets 1, and after a highest id of 41 the next gets
        ' 42. UPDLOCK with HOLDLOCK keeps the range locked while the statement runs, so two
        ' simultaneous inserts cannot read the same maximum.
        Dim acu As New SqlCommand("insert into [CORRCONCILIA] ([IDCORREO] ,[IDCLIENTE] ,[IDSUBCLIENTE],[EMPRESA],[CENTRO],[NOMBRE] ,[CARGO] ,[CORREO],[TIPO],[TIPONOMBRE],fijo,movil) 
        select ISNULL(MAX(IDCORREO), 0) + 1,@idcliente,@idsubcliente,@empresa,@centro,@nombre,@cargo,
        @correo,@tipo,@tiponombre,@fijo,@movil FROM [CORRCONCILIA] WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
        acu.Parameters.AddWithValue("@idcorreo", Convert.ToString(nuevaID))
        acu.Parameters.AddWithValue("@idcliente", TextBox11gc.Text)
        acu.Parameters.AddWithValue("@idsubcliente", CLI2)
        acu.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
        acu.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
        acu.Parameters.AddWithValue("@nombre", TextBox2.Text)
        acu.Parameters.AddWithValue("@cargo", TextBox3.Text)
        acu.Parameters.AddWithValue("@correo", TextBox1.Text)
        acu.Parameters.AddWithValue("@tipo", Convert.ToString(aca1))
        acu.Parameters.AddWithValue("@tiponombre", Convert.ToString(aca))
        acu.Parameters.AddWithValue("@fijo", TextBox4.Text)
        acu.Parameters.AddWithValue("@movil", TextBox5.Text)

        ' Fill runs the INSERT, which returns no rows; any error lands in the Catch.
        Dim da11 As New SqlDataAdapter(acu)
        Dim dt11 As New DataTable
        Try
            da11.Fill(dt11)
        Catch ex As Exception
            MsgBox("No se ha podido añadir el correo", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' para limpiar la tabla
        dtLimpia3 = DataGridView1.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If


        ' The list is refreshed as in PictureBox1_Click, here always filtered by both client and
        ' subclient.
        Dim comando As New SqlCommand("SELECT [NOMBRE],[CARGO],[CORREO],[TIPONOMBRE],fijo,movil,idcorreo,idcliente,idsubcliente
        FROM [PRIVAVIA].[dbo].[CORRCONCILIA]
		where EMPRESA = @empresa and centro = @centro " & Cadena1 & "", ConexionPrivavia)
        comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
        comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
        comando.Parameters.AddWithValue("@idcliente", TextBox11gc.Text)
        comando.Parameters.AddWithValue("@idsubcliente", CLI2)
        Dim DataAdapter As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            DataAdapter.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1.DataSource = Tabla

        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If

        DataGridView1.Columns(1).HeaderText = "Nombre"
        DataGridView1.Columns(1).Width = 150
        DataGridView1.Columns(2).HeaderText = "Cargo"
        DataGridView1.Columns(2).Width = 150
        DataGridView1.Columns(3).HeaderText = "Correo"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Envío"
        DataGridView1.Columns(4).Width = 150
        DataGridView1.Columns(5).HeaderText = "T. fijo"
        DataGridView1.Columns(5).Width = 70
        DataGridView1.Columns(6).HeaderText = "T. móvil"
        DataGridView1.Columns(6).Width = 70

        DataGridView1.Columns(7).Visible = False
        DataGridView1.Columns(8).HeaderText = "Cli"
        DataGridView1.Columns(8).Width = 40
        DataGridView1.Columns(9).HeaderText = "Sub"
        DataGridView1.Columns(9).Width = 40


        For i = 0 To 9
            DataGridView1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next


        ' Once the list is shown, the entry boxes and both client boxes are cleared, so the next
        ' add or listing needs a client entered again.
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox11gc.Text = ""
        TextBox8gc.Text = ""
    End Sub

    ''' <summary>
    ''' Together with the next two handlers, this makes the three send-type boxes act as a single
    ''' choice that can also be left empty. Unticking the other boxes raises their handlers, which
    ''' do nothing on an untick.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox1.Checked = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            CheckBox3.Checked = False
            CheckBox1.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Deletes each contact whose Eliminar box is ticked, then relists with the same filters as
    ''' PictureBox1_Click.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Cadena1 = ""
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' A row is deleted when its Eliminar box is ticked, including a tick still being
            ' edited. Column names are matched case-insensitively, so "des"
            ' finds "Des" and "idcorreo" finds the bound column.
            If Convert.ToBoolean(row.Cells("des").EditedFormattedValue) = True Then
                Dim idcorr As String = Trim(row.Cells("idcorreo").Value)
                Dim coment As String = Trim(row.Cells("correo").Value)


                ' Each delete runs on its own. On the first failure the loop stops and the message
                ' names that row's mail, while rows deleted before it stay deleted.
                Try
                    Dim con7 = New SqlCommand("delete from CORRCONCILIA where idcorreo = @idcorreo", ConexionPrivavia)
                    con7.Parameters.AddWithValue("@idcorreo", idcorr)
                    Dim dat7 As New SqlDataAdapter(con7)
                    Dim dt7 As New DataTable
                    ' Fill runs the DELETE; no rows come back.
                    dat7.Fill(dt7)
                Catch ex As Exception
                    MsgBox("Error al eliminar el correo " & coment)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            End If
        Next


        ' The client check comes after the deletes. With TextBox11gc empty, as it is after
        ' PictureBox2_Click, the ticked rows are still deleted but the list is not refreshed.
        valorCentroGC = ComboBoxdrelGC.SelectedValue


        If TextBox11gc.Text <> "" Then
            Cadena1 = " and IDCLIENTE = @idcliente"
        Else
            MsgBox("Falta el cliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' As in PictureBox1_Click, a subclient adds a filter only when one is shown in the box.
        If ComboBoxsubGC.SelectedIndex >= 0 AndAlso ComboBoxsubGC.Text <> "" Then
            CLI2 = ComboBoxsubGC.SelectedValue.ToString
            If Cadena1 = "" Then
                Cadena1 = " AND IDSUBCLIENTE = @idsubcliente"
            Else
                Cadena1 = Cadena1 & " and IDsubCLIENTE = @idsubcliente"
            End If
        End If

        dtLimpia3 = DataGridView1.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        Dim comando As New SqlCommand("SELECT [NOMBRE],[CARGO],[CORREO],[TIPONOMBRE],fijo,movil,idcorreo,idcliente,idsubcliente
        FROM [PRIVAVIA].[dbo].[CORRCONCILIA]
		where EMPRESA = @empresa and centro = @centro " & Cadena1 & "", ConexionPrivavia)
        comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaGC))
        comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroGC))
        comando.Parameters.AddWithValue("@idcliente", TextBox11gc.Text)
        comando.Parameters.AddWithValue("@idsubcliente", CLI2)
        Dim DataAdapter As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            DataAdapter.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1.DataSource = Tabla

        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If
        DataGridView1.Columns(1).HeaderText = "Nombre"
        DataGridView1.Columns(1).Width = 150
        DataGridView1.Columns(2).HeaderText = "Cargo"
        DataGridView1.Columns(2).Width = 150
        DataGridView1.Columns(3).HeaderText = "Correo"
        DataGridView1.Columns(3).Width = 200
        DataGridView1.Columns(4).HeaderText = "Envío"
        DataGridView1.Columns(4).Width = 150
        DataGridView1.Columns(5).HeaderText = "T. fijo"
        DataGridView1.Columns(5).Width = 70
        DataGridView1.Columns(6).HeaderText = "T. móvil"
        DataGridView1.Columns(6).Width = 70

        DataGridView1.Columns(7).Visible = False
        DataGridView1.Columns(8).HeaderText = "Cli"
        DataGridView1.Columns(8).Width = 40
        DataGridView1.Columns(9).HeaderText = "Sub"
        DataGridView1.Columns(9).Width = 40


        For i = 0 To 9
            DataGridView1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
    End Sub

    ''' <summary>
    ''' Switches the working company: recolours the panels, reloads that company's centres and
    ''' clears the client boxes.
    ''' </summary>
    Private Sub ListBoxempguvGC_Click(sender As System.Object, e As System.EventArgs) Handles ListBoxempguvGC.Click
        Cursor = Cursors.WaitCursor
        elidGC = TryCast(ListBoxempguvGC.SelectedItem, listavvr)
        ' A click on empty space leaves SelectedItem as Nothing, and the handler returns with
        ' nothing changed.
        If elidGC Is Nothing Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Company "1" first opens PasandoTrabajadores as a modal dialog, and the selection is read
        ' again once the dialog closes.
        If elidGC.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elidGC = TryCast(ListBoxempguvGC.SelectedItem, listavvr)
        End If
        ' valorEmpresaGC changes here, before the centre query, so the client and contact queries
        ' that follow use the new company.
        valorEmpresaGC = elidGC.CampoOculto
        Dim empresaText As String = elidGC.CampoOculto
        ' The "N" query reads @empresa and the other reads @empresap; both carry the same code.
        Dim empresaTextP As String = elidGC.CampoOculto
        ComboBoxdrelGC.Select()


        Select Case elidGC.CampoOculto
            Case "1"
                Panel1.BackColor = Color.DarkGreen
                Panel3.BackColor = Color.DarkGreen
                Panel5.BackColor = Color.DarkGreen
            Case "3"
                Panel1.BackColor = Color.DimGray
                Panel3.BackColor = Color.DimGray
                Panel5.BackColor = Color.DimGray
            Case "4"
                Panel1.BackColor = Color.SaddleBrown
                Panel3.BackColor = Color.SaddleBrown
                Panel5.BackColor = Color.SaddleBrown
            Case "5"
                Panel1.BackColor = Color.DarkBlue
                Panel3.BackColor = Color.DarkBlue
                Panel5.BackColor = Color.DarkBlue
            Case "6"
                Panel1.BackColor = Color.Crimson
                Panel3.BackColor = Color.Crimson
                Panel5.BackColor = Color.Crimson
            Case "9"
                Panel1.BackColor = Color.DarkViolet
                Panel3.BackColor = Color.DarkViolet
                Panel5.BackColor = Color.DarkViolet
            Case Else
                Panel1.BackColor = Color.White
                Panel3.BackColor = Color.White
                Panel5.BackColor = Color.White
        End Select

        Dim command5 As String = ""
        If varAutorizado = "N" Then
            command5 = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            command5 = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresap) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        ' A local connection for the centre query, closed on the exit paths taken after the query
        ' runs.
        Dim conc As New SqlConnection(CadenaConexionPrivavia)
        conc.Open()
        If conc.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim consult As New SqlCommand(command5, conc)
        consult.Parameters.AddWithValue("@empresa", empresaText)
        consult.Parameters.AddWithValue("@empresap", empresaTextP)
        consult.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dtCentros As New DataTable
        Dim da As New SqlDataAdapter(consult)
        Try
            da.Fill(dtCentros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            conc.Close()
            Exit Sub
        End Try
        ' Sized to the centres returned, as in Load, but here it is filled when at least one
        ' centre comes back.
        Dim ceatx(dtCentros.Rows.Count, 10) As Object
        Dim cad2 As String = ""
        Dim i7 As Integer = 0
        Dim j7 As Integer = 0
        If varAutorizado = "N" Then
            If dtCentros.Rows.Count > 0 Then
                For i As Integer = 0 To dtCentros.Rows.Count - 1

                    i7 = i7 + 1
                    j7 = 1
                    ceatx(i7, j7) = Convert.ToString(dtCentros.Rows(i).Item("EMPRESA"))
                    ceatx(i7, j7 + 1) = Convert.ToString(dtCentros.Rows(i).Item("CENTRO"))
                Next
            End If
        End If
        ' Same layout as in Load: centre 12 of company 5 gives " (idempleado = '<IDEmpleado>' and
        ' centro = '12' and empresa = '5')".
        For i = 1 To i7
            If ceatx(i, 1) <> "" Then
                If cad2 = "" Then
                    cad2 = " (idempleado = '" & IDEmpleado & "' and centro = '" & ceatx(i, 2) & "' and empresa = '" & ceatx(i, 1) & "')"
                Else
                    cad2 = cad2 & " or (idempleado = '" & IDEmpleado & "' and centro = '" & ceatx(i, 2) & "' and empresa = '" & ceatx(i, 1) & "')"
                End If
            End If
        Next
        cad2 = " AND (" & cad2 & ")"
        With ComboBoxdrelGC
            .DataSource = dtCentros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBoxdrelGC.DropDownStyle = ComboBoxStyle.DropDownList

        ' SelectedValue is the first centre of the new list, or Nothing when the company has no
        ' centres.
        valorCentroGC = ComboBoxdrelGC.SelectedValue
        primercentro = 1
        ' Clearing both boxes stops a client found under the old company from being used with the
        ' new one, since every client query filters on CLEMPRESA and CLCENTRO.
        TextBox8gc.Text = ""
        TextBox11gc.Text = ""
        conc.Close()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' An item in the company list. CampoOculto holds the company code that the handlers read.
    ''' CampoVisible is the shown text.
    ''' </summary>
    Public Class listavvr

        Public Property CampoVisible As String
        Public Property CampoOculto As String

        Public Overrides Function ToString() As String
            Return Me.CampoVisible 'Necesario para que los ComboBox los muestre adecuadamente, si no ponemos esto nos muestra el NombreDataSet.TABLA
        End Function

    End Class

End Class
