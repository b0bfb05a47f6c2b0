' Lists the workers of one client whose contracts cover a chosen month, and exports that list to
' Excel. The company and centre combos set the shared codes valorEmpresal and valorCentrol. A
' client is then chosen in one of two ways, and both store its code in Clil: typing part of its
' name in TextBox8CUPISl and clicking a match in ListBox3CUPISl, or typing its code in
' TextBox11CUPISl and pressing Enter. When varAutorizado is not "S", both ways only offer or
' accept clients linked to IDEmpleado in DETALLEEMPLEADOS. Clicking PictureBox1CUPISl runs the
' month query with those three values and fills DataGridView1CUPISl, and PictureBox2CUPISl copies
' the visible grid columns into a new Excel worksheet.
Imports System.Data.SqlClient
Imports System.IO
Imports excel = Microsoft.Office.Interop.Excel

Public Class TrabajadoresPorMeses
    ''' <summary>
    ''' Both connections are created once and shared by every handler. ConexionSYDANIA serves the
    ''' lookups by code and the search by name for authorised users; ConexionPrivavia serves the
    ''' worker query and the lookups restricted to the employee.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    Dim valorEmpresal = "1"
    Dim valorCentrol = "1"
    ''' <summary>
    ''' Clil holds the chosen client code as text and stays "0" until a client is picked from the
    ''' list or confirmed by code.
    ''' </summary>
    Dim Clil = "0"

    ''' <summary>
    ''' Preselects the current year and month, so a first search covers the present month; the month
    ''' is written as the same Spanish name that PictureBox1CUPIS_Click maps back to a number.
    ''' </summary>
    Private Sub TrabajadoresPorMeses_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mesAC As Integer
        Dim AnyoAC As Integer
        mesAC = Month(Date.Now)
        AnyoAC = Year(Date.Now)
        ComboBox5CUPISl.Text = AnyoAC
        Select Case mesAC
            ' The Case labels are strings, and VB converts them to compare with the Integer month,
            ' so month 3 selects "MARZO".
            Case "1"
                ComboBox7CUPISl.Text = "ENERO"
            Case "2"
                ComboBox7CUPISl.Text = "FEBRERO"
            Case "3"
                ComboBox7CUPISl.Text = "MARZO"
            Case "4"
                ComboBox7CUPISl.Text = "ABRIL"
            Case "5"
                ComboBox7CUPISl.Text = "MAYO"
            Case "6"
                ComboBox7CUPISl.Text = "JUNIO"
            Case "7"
                ComboBox7CUPISl.Text = "JULIO"
            Case "8"
                ComboBox7CUPISl.Text = "AGOSTO"
            Case "9"
                ComboBox7CUPISl.Text = "SEPTIEMBRE"
            Case "10"
                ComboBox7CUPISl.Text = "OCTUBRE"
            Case "11"
                ComboBox7CUPISl.Text = "NOVIEMBRE"
            Case "12"
                ComboBox7CUPISl.Text = "DICIEMBRE"
        End Select

    End Sub

    Private Sub PictureBox1CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox1CUPISl.Click
        ' An empty code box stops the search with a message; the text of the box is not itself
        ' passed to the query.
        If TextBox11CUPISl.Text = "" Then
            MsgBox("Falta el cliente")
            Cursor = Cursors.Default
            Exit Sub
        Else
            ' Company and centre codes are read again from the combos, repeating the mappings in
            ' the SelectedIndexChanged handlers. A combo with no selection matches no case and
            ' leaves the previous code in place.
            Select Case ComboBox3CUPISl.SelectedItem
                Case "ETT"
                    valorEmpresal = "1"
                Case "OUTSOURCING"
                    valorEmpresal = "3"
                Case "ALDETALLE"
                    valorEmpresal = "5"
                Case "RIARYS"
                    valorEmpresal = "6"
            End Select
            ' For RIARYS the centre combo is hidden, so the centre code that was last set is still
            ' used.
            Select Case ComboBox2CUPISl.SelectedItem
                Case "Madrid"
                    valorCentrol = "1"
                Case "Guadalajara"
                    valorCentrol = "19"
                Case "Malaga"
                    valorCentrol = "2"
                Case "Sevilla"
                    valorCentrol = "3"
                Case "Servicios internos"
                    valorCentrol = "99"
            End Select
            Dim mes2
            ' The month is read from the combo text, so typed text is accepted only when it equals
            ' one of the twelve names; anything else stops with a message before any query runs.
            Select Case ComboBox7CUPISl.Text
                Case "ENERO"
                    mes2 = "1"
                Case "FEBRERO"
                    mes2 = "2"
                Case "MARZO"
                    mes2 = "3"
                Case "ABRIL"
                    mes2 = "4"
                Case "MAYO"
                    mes2 = "5"
                Case "JUNIO"
                    mes2 = "6"
                Case "JULIO"
                    mes2 = "7"
                Case "AGOSTO"
                    mes2 = "8"
                Case "SEPTIEMBRE"
                    mes2 = "9"
                Case "OCTUBRE"
                    mes2 = "10"
                Case "NOVIEMBRE"
                    mes2 = "11"
                Case "DICIEMBRE"
                    mes2 = "12"
                Case Else
                    MsgBox("Selecciona el mes correctamente")
                    Cursor = Cursors.Default
                    Exit Sub
            End Select
            ' The year goes to SQL Server as text and is converted there when multiplied by 12.
            ' For example, "2022" gives 24264, and ENERO then adds 1 for 24265.
            Dim AnyoB As String = ComboBox5CUPISl.Text
            ' A row matches when the month @mes of @anyo lies between the start and end months,
            ' each counted as year * 12 + month. For example, a contract from November 2021 to
            ' February 2022 is listed for January 2022. ESTADO NULL is tested separately because
            ' NULL <> 'C' is unknown in SQL and would drop those rows.
            Dim Comando As New SqlClient.SqlCommand("SELECT DISTINCT [CPD],[CLIENTE],[SUBCLIENTE],[IDTRABAJADOR],[TRABAJADOR],[CATEGORIA],[FECHAINICIO],[FECHAFIN]
        FROM [PRIVAVIA].[dbo].[RESTAURACION]
        where IDCLIENTE = @cliente and empresa = @empresa and centro = @centro 
        and (@anyo * 12 + @mes between year(FECHAINICIO) * 12 + month(FECHAINICIO) and year(FECHAFIN) * 12 + month(FECHAFIN))
        and TIPOCONTRATO <> 'DIARIO DE CONTRATO' and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F'))
        ORDER BY TRABAJADOR,FECHAINICIO", ConexionPrivavia)
            ' The client filter is Clil, set when an entry is clicked in ListBox3CUPISl or a code
            ' is confirmed with Enter in TextBox11CUPISl. Until then it is "0".
            Comando.Parameters.AddWithValue("@cliente", Convert.ToString(Clil))
            Comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
            Comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrol))
            Comando.Parameters.AddWithValue("@mes", Convert.ToString(mes2))
            Comando.Parameters.AddWithValue("@anyo", AnyoB)
            Dim tablaComando As New DataTable
            Dim adaptador As SqlDataAdapter = New SqlDataAdapter(Comando)
            ' Fill opens and closes ConexionPrivavia itself when it is closed, so the shared
            ' connection stays closed between calls.
            adaptador.Fill(tablaComando)
            ' The grid columns take the order of the SELECT list, and the indexes below depend on
            ' that order, so a change to the selected columns needs matching changes here.
            DataGridView1CUPISl.DataSource = tablaComando
            DataGridView1CUPISl.Columns(0).HeaderText = "CPD"
            DataGridView1CUPISl.Columns(0).Width = 60
            DataGridView1CUPISl.Columns(1).HeaderText = "Cliente"
            DataGridView1CUPISl.Columns(1).Width = 170
            DataGridView1CUPISl.Columns(2).HeaderText = "Subcliente"
            DataGridView1CUPISl.Columns(2).Width = 150
            ' Column 3 carries IDTRABAJADOR under the heading SYDANIA.
            DataGridView1CUPISl.Columns(3).HeaderText = "SYDANIA"
            DataGridView1CUPISl.Columns(3).Width = 35
            DataGridView1CUPISl.Columns(4).HeaderText = "Trabajador"
            DataGridView1CUPISl.Columns(4).Width = 200
            DataGridView1CUPISl.Columns(5).HeaderText = "Categoría"
            DataGridView1CUPISl.Columns(5).Width = 160
            DataGridView1CUPISl.Columns(6).HeaderText = "Inicio"
            DataGridView1CUPISl.Columns(6).Width = 80
            DataGridView1CUPISl.Columns(7).HeaderText = "Fin"
            DataGridView1CUPISl.Columns(7).Width = 80
        End If
    End Sub

    ''' <summary>
    ''' Sets the company code and rebuilds the centres offered for that company. Each centre name
    ''' added here must also appear in the mappings in ComboBox2CUPIS_SelectedIndexChanged,
    ''' TextBox8_TextChanged, TextBox11_KeyPress and PictureBox1CUPIS_Click.
    ''' </summary>
    Private Sub ComboBox3CUPIS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3CUPISl.SelectedIndexChanged
        Select Case ComboBox3CUPISl.SelectedItem
            Case "ETT"
                valorEmpresal = "1"
                Label1.Visible = True
                ComboBox2CUPISl.Visible = True
                ' Clearing the items drops the centre selection without changing valorCentrol, so
                ' the previous centre code stays until a new centre is picked.
                ComboBox2CUPISl.Items.Clear()
                ComboBox2CUPISl.Items.Add("Madrid")
                ComboBox2CUPISl.Items.Add("Malaga")
                ComboBox2CUPISl.Items.Add("Sevilla")
                ComboBox2CUPISl.Items.Add("Guadalajara")
            Case "OUTSOURCING"
                valorEmpresal = "3"
                Label1.Visible = True
                ComboBox2CUPISl.Visible = True
                ComboBox2CUPISl.Items.Clear()
                ComboBox2CUPISl.Items.Add("Madrid")
                ComboBox2CUPISl.Items.Add("Servicios internos")
            Case "ALDETALLE"
                valorEmpresal = "5"
                Label1.Visible = True
                ComboBox2CUPISl.Visible = True
                ComboBox2CUPISl.Items.Clear()
                ComboBox2CUPISl.Items.Add("Madrid")
                ComboBox2CUPISl.Items.Add("Malaga")
                ComboBox2CUPISl.Items.Add("Sevilla")
            Case "RIARYS"
                valorEmpresal = "6"
                ' RIARYS gets no centre list: the label and combo are hidden, and valorCentrol
                ' keeps its last value.
                Label1.Visible = False
                ComboBox2CUPISl.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Keeps valorCentrol in step with the chosen centre; for example, "Guadalajara" gives "19". A
    ''' cleared selection matches no case and changes nothing.
    ''' </summary>
    Private Sub ComboBox2CUPIS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2CUPISl.SelectedIndexChanged
        Select Case ComboBox2CUPISl.SelectedItem
            Case "Madrid"
                valorCentrol = "1"
            Case "Guadalajara"
                valorCentrol = "19"
            Case "Malaga"
                valorCentrol = "2"
            Case "Sevilla"
                valorCentrol = "3"
            Case "Servicios internos"
                valorCentrol = "99"
        End Select
    End Sub

    ''' <summary>
    ''' Confirms a client picked from the search list. SelectedValue is the CLCODIGO of the clicked
    ''' row because the list is bound with ValueMember set to that column.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3CUPISl.Click
        ' Clil is assigned before the lookup, so it keeps the clicked code even when the lookup
        ' fails or finds no row.
        Clil = ListBox3CUPISl.SelectedValue
        ' The client must be unblocked and belong to the current company and centre. If those
        ' settings changed after the search, no row comes back and the handler ends without
        ' filling the boxes.
        Dim Comando As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", ConexionSYDANIA)
        Comando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
        Comando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrol))
        Comando.Parameters.AddWithValue("@codigo", Convert.ToString(Clil))
        Dim tablaComando As New DataTable
        Dim adaptador As SqlDataAdapter = New SqlDataAdapter(Comando)
        Try
            adaptador.Fill(tablaComando)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        If tablaComando.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Writing the name raises TextBox8_TextChanged, which reruns the name search and makes the
        ' list visible again. The list is hidden after this step, so it stays hidden.
        TextBox8CUPISl.Text = Convert.ToString(tablaComando.Rows(0).Item("CLNOMBRE"))
        ' The code box receives the same code as Clil, which satisfies the non-empty check in
        ' PictureBox1CUPIS_Click.
        TextBox11CUPISl.Text = Convert.ToString(tablaComando.Rows(0).Item("CLCODIGO"))
        ListBox3CUPISl.Visible = False
        Cursor = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Searches clients by name once more than two characters are typed and binds the matches to
    ''' ListBox3CUPISl for ListBox3_Click. With varAutorizado "S" every unblocked client of the
    ''' company and centre is searched; otherwise the search covers only clients linked to
    ''' IDEmpleado.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8CUPISl.TextChanged
        If Len(TextBox8CUPISl.Text) > 2 Then
            Cursor = Cursors.Default
            ListBox3CUPISl.Visible = True
            ' TopMost keeps the form above other windows while the list is shown.
            TopMost = True
            Select Case ComboBox2CUPISl.SelectedItem
                Case "Madrid"
                    valorCentrol = "1"
                Case "Guadalajara"
                    valorCentrol = "19"
                Case "Malaga"
                    valorCentrol = "2"
                Case "Sevilla"
                    valorCentrol = "3"
                Case "Servicios internos"
                    valorCentrol = "99"
            End Select
            Dim contadorA As Integer = 0
            cadenitaA = ""
            If varAutorizado = "S" Then
                contadorA = 1
                ' The typed text is a parameter placed between '%' wildcards, so "ana" matches any
                ' name that contains it. A % or _ typed by the user also acts as a wildcard.
                Dim ComandoA As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                ComandoA.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
                ComandoA.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrol))
                ComandoA.Parameters.AddWithValue("@nombre", TextBox8CUPISl.Text)
                Dim tablaComandoA As New DataTable
                Dim adaptador2 As SqlDataAdapter = New SqlDataAdapter(ComandoA)
                Try
                    adaptador2.Fill(tablaComandoA)
                Catch ex2 As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' DataSource is set before DisplayMember and ValueMember, so the list shows
                ' CLNOMBRE and returns CLCODIGO as SelectedValue.
                With ListBox3CUPISl
                    .DataSource = tablaComandoA
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If tablaComandoA.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If

                End If
            Else
                ' First checks that the employee has any assignment at all. The database that
                ' holds clients and cencli is named by joining "no3" with ModoSG.
                Dim Comando As New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @empleado ", ConexionPrivavia)
                Comando.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
                Dim adaptador As SqlDataAdapter = New SqlDataAdapter(Comando)
                Dim tablaComando As New DataTable
                Try
                    adaptador.Fill(tablaComando)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' With no assigned rows, the search ends with a message before the name query
                ' runs.
                If tablaComando.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The join on DETALLEEMPLEADOS limits matches to clients assigned to IDEmpleado in
                ' this company and centre. DISTINCT keeps one entry per client when it has several
                ' assignment rows.
                Dim ComandoA As New SqlClient.SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @empleado ORDER BY CLNOMBRE", ConexionPrivavia)
                ComandoA.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
                ComandoA.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrol))
                ComandoA.Parameters.AddWithValue("@nombre", TextBox8CUPISl.Text)
                ComandoA.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
                Dim tablaComandoA As New DataTable
                Dim adaptador2 As SqlDataAdapter = New SqlDataAdapter(ComandoA)
                Try
                    adaptador2.Fill(tablaComandoA)
                Catch ex2 As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3CUPISl
                    .DataSource = tablaComandoA
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If tablaComandoA.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11CUPISl.KeyPress
        ' Only Enter acts; other keys reach the text box as usual.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Cursor = Cursors.WaitCursor
            ' With an empty code, Enter moves focus to the name box instead.
            If TextBox11CUPISl.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8CUPISl
            Else
                Select Case ComboBox2CUPISl.SelectedItem
                    Case "Madrid"
                        valorCentrol = "1"
                    Case "Guadalajara"
                        valorCentrol = "19"
                    Case "Malaga"
                        valorCentrol = "2"
                    Case "Sevilla"
                        valorCentrol = "3"
                    Case "Servicios internos"
                        valorCentrol = "99"
                End Select
                ' contador counts the assignment rows that allow this client. With varAutorizado
                ' "S" it starts at 1, so the assignment check is skipped.
                Dim contador As Integer = 0
                cadenitaA = ""
                If varAutorizado = "S" Then
                    contador = 1
                Else
                    Dim Comando As New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @empleado ", ConexionPrivavia)
                    Comando.Parameters.AddWithValue("@empleado", Convert.ToString(IDEmpleado))
                    Dim adaptador As SqlDataAdapter = New SqlDataAdapter(Comando)
                    Dim tablaComando As New DataTable
                    Try
                        adaptador.Fill(tablaComando)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If tablaComando.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' A row allows the client only when its code, company and centre all equal the
                    ' typed code and the current codes, compared as text after Convert.ToString.
                    For r As Integer = 0 To tablaComando.Rows.Count - 1
                        If TextBox11CUPISl.Text = Convert.ToString(tablaComando.Rows(r).Item("clcodigo")) And valorEmpresal = Convert.ToString(tablaComando.Rows(r).Item("EMPRESA")) And valorCentrol = Convert.ToString(tablaComando.Rows(r).Item("centro")) Then
                            contador = contador + 1
                            ' cadenitaA collects one condition per matching subclient; for
                            ' example, matches with subclients 1 and 4 give " AND (
                            ' cclCENTROCLIENTE = '1'  or cclCENTROCLIENTE = '4' )".
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(tablaComando.Rows(r).Item("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(tablaComando.Rows(r).Item("cclcentrocliente")) & "' "
                            End If
                        End If
                    Next
                    ' Zero matches means the employee is not assigned this client in the current
                    ' company and centre.
                    If contador = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    Else
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If
                End If
                If contador > 0 Then
                    Try
                        ' The outer Try also catches the error from Rows(0) on an empty result.
                        ' That is how a blocked or unknown code reaches the "Cliente bloqueado o
                        ' no existe" message.
                        Dim ComandoA As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        ComandoA.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresal))
                        ComandoA.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrol))
                        ComandoA.Parameters.AddWithValue("@codigo", TextBox11CUPISl.Text)
                        Dim tablaComandoA As New DataTable
                        Dim adaptador2 As SqlDataAdapter = New SqlDataAdapter(ComandoA)
                        Try
                            adaptador2.Fill(tablaComandoA)
                        Catch ex2 As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        TextBox8CUPISl.Text = Convert.ToString(tablaComandoA.Rows(0).Item("CLNOMBRE"))
                        ' Clil takes the code as the database returns it rather than as it was
                        ' typed.
                        Clil = Convert.ToString(tablaComandoA.Rows(0).Item("CLCODIGO"))
                    Catch Excep As Exception
                        MsgBox("Cliente bloqueado o no existe", vbInformation)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Cursor = Cursors.Default
                    ' Marking the key as handled stops the text box from processing Enter any
                    ' further.
                    e.Handled = True
                    ' Setting the name above fires the name search that fills ListBox3CUPISl.
                    ' Focus moves there so a click on the list can pick another client.
                    ActiveControl = ListBox3CUPISl
                End If
            End If
        End If
        Cursor = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies the grid into a new Excel workbook, adds a title and logo, and shows the workbook to
    ''' the user.
    ''' </summary>
    Private Sub PictureBox2CUPISl_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPISl.Click
        Cursor = Cursors.WaitCursor

        ' Starts a separate Excel instance through COM interop, which is left running and visible
        ' at the end.
        Dim NewE As New excel.Application
        Dim newlibro As excel.Workbook = NewE.Workbooks.Add
        Dim hoja As excel.Worksheet = newlibro.Worksheets.Add()
        Dim columnas = DataGridView1CUPISl.ColumnCount
        Dim filas = DataGridView1CUPISl.RowCount
        ' variable is the next sheet column and advances only for visible grid columns, so hidden
        ' columns leave no gaps.
        Dim variable = 1
        For i As Integer = 1 To columnas
            If DataGridView1CUPISl.Columns(i - 1).Visible = True Then
                ' Headers go on sheet row 7, leaving the rows above for the logo and the title.
                hoja.Cells.Item(7, variable) = DataGridView1CUPISl.Columns(i - 1).HeaderText.ToString
                hoja.Cells(7, variable).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hoja.Cells(7, variable).Font.Bold = True
                variable = variable + 1
            End If
        Next
        Dim variable2 = 1
        For i As Integer = 0 To filas - 1
            For j As Integer = 0 To columnas - 1
                If DataGridView1CUPISl.Columns(j).Visible = True Then
                    ' Grid row i lands on sheet row i + 8, just below the header row. Cell values
                    ' are copied as stored, not as the grid formats them.
                    hoja.Cells.Item(i + 8, variable2) = DataGridView1CUPISl.Rows(i).Cells(j).Value
                    variable2 = variable2 + 1
                End If
            Next
            ' Returns to the first sheet column for the next grid row.
            variable2 = 1
        Next

        hoja.Rows(7).Font.Bold = 1
        hoja.Rows(7).HorizontalAlignment = 3
        ' AutoFit runs after all data is written, so the column widths cover the longest value in
        ' each column.
        hoja.Columns.AutoFit()

        Dim cell As Object = hoja.Cells(1, 1)

        Dim cellLeft As Double = cell.Offset(0, 1).Left - cell.Left
        Dim leftFloat As Single = cell.Left + cellLeft / 2 - 120
        If leftFloat < 1 Then leftFloat = 1

        Dim cellTop As Double = cell.Offset(1, 0).Top - cell.Top
        Dim topFloat As Single = cell.Top + cellTop / 2 - 77.5
        If topFloat < 1 Then topFloat = 1

        ' The title goes in D3 after AutoFit, so it does not widen column D; with WrapText off it
        ' spills over the neighbouring cells.
        With hoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        hoja.Cells(3, 4).value = "Trabajadores"

        'Logo
        Dim rutaLogo = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture takes a file path, so the logo resource is written to the temporary folder
        ' on each export.
        My.Resources.logopegatina2.Save(rutaLogo)

        ' The logo is placed at 5,5 points with a size of 100 by 50. Because both tristates are
        ' msoCTrue, the picture is linked to the temporary file and also saved in the workbook.
        hoja.Shapes.AddPicture(rutaLogo, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' Making Excel visible hands the workbook to the user; nothing here saves or closes it.
        NewE.Application.Visible = True
        ' Only the local references are cleared, and the Excel process keeps running with the open
        ' workbook.
        hoja = Nothing
        newlibro = Nothing
        NewE = Nothing
        Cursor = Cursors.Default
    End Sub
End Class
