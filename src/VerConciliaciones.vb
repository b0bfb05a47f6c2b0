' Windows form that lists stored reconciliation PDFs for one company and centre within a date
' range, shows them in a grid and opens a chosen PDF from disk. Load fills the colour-coded
' company list and the centre combo, and sets the current company (valorEmpresaVCO). Clicking a
' company recolours the panels, reloads the centres and clears the client boxes. The client code
' box (Enter) and the client name box (three or more characters) fill ListBox3, and picking an
' entry there fills both boxes. The search button reads valorEmpresaVCO and the selected centre,
' refills the shared table dt3prp2 and formats the grid, so Load must have run first.
Imports System.Data.SqlClient
Public Class VerConciliaciones
    ''' <summary>
    ''' Class-level connection used by the client searches and by the reconciliation query. It is
    ''' never opened here: SqlDataAdapter.Fill opens a closed connection and closes it again after
    ''' filling. Load and ListBoxempVCO_Click declare locals with the same name, so inside those two
    ''' handlers this field is hidden.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Second connection, used by the authorised name search, the guard-free name search in
    ''' TextBox8_TextChanged and the exact client-code check after Enter.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Untyped field that holds two formats depending on which handler wrote it last. The date
    ''' pickers' handlers store an eight-digit year-month-day string for comparing, and the search
    ''' button stores day/month/year text for the SQL. fechasalida3 works the same way for the end
    ''' date.
    ''' </summary>
    Dim FechaSalida2
    Dim fechasalida3
    ''' <summary>
    ''' Receives the grid's DataSource just before each search so the previous result rows can be
    ''' cleared.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Image column put at index 0 of the grid, and a click on it opens the PDF. Because it sits
    ''' ahead of the bound columns, each bound column's grid index is one more than its place in the
    ''' select list.
    ''' </summary>
    Dim BotVER As New DataGridViewImageColumn
    ''' <summary>
    ''' One result table reused by every search. Fill adds rows to whatever the table already holds,
    ''' so the search handler empties it first.
    ''' </summary>
    Dim dt3prp2 As New DataTable
    ''' <summary>
    ''' Stays 0 until the image column has been inserted, then becomes 1, so later searches don't
    ''' insert the column a second time.
    ''' </summary>
    Dim primertp2 = 0
    ''' <summary>
    ''' The search handler declares locals named cadenita, cadenita2 and cadenita3, so its filter
    ''' fragments are built there and never stored in these fields.
    ''' </summary>
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    ''' <summary>
    ''' Written both by ListBoxempVCO_DrawItem for every item it paints and by ListBoxempVCO_Click,
    ''' so its value is only meaningful right after one of them assigns it.
    ''' </summary>
    Dim elidVCO As listavvr
    ''' <summary>
    ''' Code of the current company as text. Load sets it from the first company row and a company
    ''' click replaces it. It is pasted into every company filter. If the company list comes back
    ''' empty it stays Nothing.
    ''' </summary>
    Dim valorEmpresaVCO
    Dim primercentro = 0
    ''' <summary>
    ''' CENTRO value of the selected centre. The search, the Enter lookup and the name search all
    ''' read it again from ComboBox2NPIll before they query.
    ''' </summary>
    Dim valorcentrovco
    ''' <summary>
    ''' Paints each company entry with a background colour chosen by its hidden company code. It
    ''' runs for every item once the list is switched to owner draw in Load.
    ''' </summary>
    Private Sub ListBoxempVCO_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempVCO.DrawItem
        ' The index is -1 when there is no item to paint, for example while the list is empty.
        If e.Index >= 0 AndAlso e.Index < ListBoxempVCO.Items.Count Then
            Dim text As String = ListBoxempVCO.Items(e.Index).ToString()
            elidVCO = TryCast(ListBoxempVCO.Items(e.Index), listavvr)
            Dim backColor As Color
            Dim textColor As Color = Color.White
            ' Lógica para determinar los colores según la empresa
            Select Case elidVCO.CampoOculto
                ' CampoOculto is a string, and Select Case converts it to a number to compare, so
                ' "3" matches Case 3. Any code not listed gets a white background.
                Case 1
                    backColor = Color.DarkGreen
                Case 3
                    backColor = Color.DimGray
                Case 4
                    backColor = Color.SaddleBrown
                Case 5
                    backColor = Color.DarkBlue
                Case 6
                    backColor = Color.Crimson
                Case 9
                    backColor = Color.DarkViolet
                Case Else
                    backColor = Color.White
            End Select
            ' The filled rectangle covers the highlight that DrawBackground paints, so a selected
            ' entry is marked only by the focus rectangle.
            e.DrawBackground()
            Using backBrush As New SolidBrush(backColor)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            ' Text is black on the white fallback background and white on every coloured one, so
            ' it stays readable.
            e.Graphics.DrawString(text, ListBoxempVCO.Font, If(backColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs once when the form opens. It checks that the server can be reached, loads the
    ''' companies, makes the first one current and loads that company's centres. Each early exit
    ''' leaves the lists it had not yet filled empty.
    ''' </summary>
    Private Sub VerConciliaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BotVER.Name = "VerDoc"
        BotVER.HeaderText = "V"
        BotVER.Image = My.Resources.OK2
        BotVER.Width = 25

        ' This local hides the class-level connection for the rest of Load. It is opened only to
        ' prove the server answers and is closed straight away. The later Fill calls open and
        ' close it again themselves.
        Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ' A failed Open is swallowed here, and the State check that follows decides whether to
        ' continue.
        Try
            ConexionPrivavia.Open()
        Catch ex As Exception
        End Try
        If ConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ConexionPrivavia.Close()


        Dim sqlempresas = ""
        ' A user with varAutorizado "N" sees only the companies linked to their IDEMPLEADO in
        ' DETALLEEMPLEADOS. Any other value lists every company. Both queries leave out the same
        ' fixed codes and sort in descending order, so row 0 is the highest code the user may see.
        If AsignacionVariables.varAutorizado = "N" Then
            sqlempresas = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            sqlempresas = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim empresas As String = ""
        Dim CommandEmpresas As New SqlCommand(sqlempresas, ConexionPrivavia)
        Dim DTempresas As New DataTable
        Dim DAempresas As New SqlDataAdapter(CommandEmpresas)
        Try
            DAempresas.Fill(DTempresas)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        If AsignacionVariables.varAutorizado = "N" Then
            If DTempresas.Rows.Count > 1 Then
                For a = 0 To DTempresas.Rows.Count - 1
                    If empresas = "" Then
                        empresas = Convert.ToString(DTempresas.Rows(a)("EMPRESA"))
                    Else
                        empresas = empresas & "," & Convert.ToString(DTempresas.Rows(a)("EMPRESA"))
                    End If
                Next
            End If
        End If


        ListBoxempVCO.Items.Clear()
        ListBoxempVCO.ForeColor = Color.White
        ' Each company row becomes a listavvr item: the name is shown and the code is kept hidden
        ' in CampoOculto.
        For i As Integer = 0 To DTempresas.Rows.Count - 1
            Dim ElementolistVCO As New listavvr()
            ElementolistVCO.CampoVisible = Convert.ToString(DTempresas.Rows(i)("epnombre"))
            ElementolistVCO.CampoOculto = Convert.ToString(DTempresas.Rows(i)("EMPRESA"))
            ListBoxempVCO.Items.Add(ElementolistVCO)
            ' This always reads row 0, so after the loop valorEmpresaVCO and the three panel
            ' colours belong to the first, highest-coded company, however many rows there are.
            ' With zero rows the loop never runs, valorEmpresaVCO stays Nothing, the centre filter
            ' becomes "in ()", and the Fill below fails with the centres message.
            valorEmpresaVCO = Convert.ToString(DTempresas.Rows(0)("EMPRESA"))
            Select Case (valorEmpresaVCO)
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
        Next ' Agrega un elemento personalizado al ListBox
        ListBoxempVCO.Select()
        ' Owner draw makes ListBoxempVCO_DrawItem paint each entry with its company colour.
        ListBoxempVCO.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempVCO.DrawItem, AddressOf ListBoxempVCO_DrawItem

        Dim empresasC = valorEmpresaVCO
        Dim sqlcentros As String
        sqlcentros = ""
        ' For "N" users these are the centres linked to the employee for this company, and only
        ' this query also returns an empresa column. Everyone else gets all centres attached to
        ' the company through DETALLECENTROS. Both are sorted by centre name in descending order.
        If AsignacionVariables.varAutorizado = "N" Then
            sqlcentros = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & valorEmpresaVCO & ") and IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            sqlcentros = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresasC & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim CommandCentros = New SqlCommand(sqlcentros, ConexionPrivavia)
        Dim DTcentros As New DataTable
        Dim DAcentros As New SqlDataAdapter(CommandCentros)
        Try
            DAcentros.Fill(DTcentros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim matrizEC(DTcentros.Rows.Count, 10)
        Dim cadenaEC = ""
        Dim f = 0
        Dim c = 0

        If AsignacionVariables.varAutorizado = "N" Then
            If DTcentros.Rows.Count > 1 Then
                For a = 0 To DTcentros.Rows.Count - 1
                    f = f + 1
                    c = 1
                    matrizEC(f, c) = Convert.ToString(DTcentros.Rows(a)("EMPRESA"))
                    matrizEC(f, c + 1) = Convert.ToString(DTcentros.Rows(a)("CENTRO"))
                Next
            End If
        End If

        For s = 1 To f
            If matrizEC(s, 1) <> "" Then
                If cadenaEC = "" Then
                    cadenaEC = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & matrizEC(s, 2) & "' and empresa = '" & matrizEC(s, 1) & "')"
                Else
                    cadenaEC = cadenaEC & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & matrizEC(s, 2) & "' and empresa = '" & matrizEC(s, 1) & "')"
                End If
            End If
        Next

        cadenaEC = " AND (" & cadenaEC & ")"

        ' Binding selects the first centre row, so valorcentrovco picks up its CENTRO value.
        ' DropDownList then stops the user from typing a centre that is not in the list.
        With ComboBox2NPIll
            .DataSource = DTcentros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBox2NPIll.DropDownStyle = ComboBoxStyle.DropDownList
        primercentro = 1
        valorcentrovco = ComboBox2NPIll.SelectedValue

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Search button. It turns the pickers into date text, adds the optional client, clphuella and
    ''' clpnumero filters, refills dt3prp2 and lays out the grid columns.
    ''' </summary>
    Private Sub PictureBox2NPI_Click(sender As Object, e As EventArgs) Handles PictureBox2NPI.Click
        ' Mid turns the Date into text using the current culture. The positions assume a
        ' "dd/MM/yyyy ..." layout with two-digit day and month, so characters 1-2, 4-5 and 7-10
        ' give day, month and year. A culture with another short-date layout would yield the wrong
        ' pieces.
        Dim diaprime = Mid(DateTimePicker1.Value, 1, 2)
        Dim diaProsigue = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesPrime = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesProsigue = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoPrime = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoProsigue = Mid(DateTimePicker2.Value, 7, 4)

        ' These strings go straight into the CLPFECHA comparisons as day/month/year literals, and
        ' SQL Server parses them according to its own date format setting.
        FechaSalida2 = diaprime & "/" & MesPrime & "/" & AñoPrime
        fechasalida3 = diaProsigue & "/" & MesProsigue & "/" & AñoProsigue

        Dim cadenita As Object
        Dim cadenita2 As Object
        Dim cadenita3 As Object

        ' Each non-empty box adds a fragment with a named parameter, and the matching parameter is
        ' added after the command under the same test. The two must stay in step, or the query
        ' fails because of an undeclared variable.
        If TextBox11vc.Text <> "" Then
            cadenita3 = " and CLPIDCLIENTE = @idcliente"
        Else
            cadenita3 = ""
        End If
        If TextBoxhuella.Text <> "" Then
            cadenita = " and clphuella = @huella"
        Else
            cadenita = ""
        End If
        If TextBoxnumero.Text <> "" Then
            cadenita2 = " and clpnumero = @numero"
        Else
            cadenita2 = ""
        End If
        valorcentrovco = ComboBox2NPIll.SelectedValue
        ' After the first search the grid's DataSource is dt3prp2 itself, so clearing it here
        ' empties the shared table before Fill. Without this, rows from the previous search would
        ' remain next to the new ones. On the very first search DataSource is Nothing and nothing
        ' is cleared.
        dtLimpia = DataGridView1vll.DataSource 'Datatable en el que recuperamos el origen de datos del grid
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear() 'Limpiamos las filas del DataTable y por tanto las del grid
        End If
        Dim iguala = ""
        ' The employee join applies only when VarAcceso is not "10" and guard mode is off. With
        ' the join, only reconciliations whose company, centre and client are assigned to this
        ' employee in DETALLEEMPLEADOS are returned. Without it, every reconciliation of the
        ' company and centre in the date range is returned.
        If AsignacionVariables.VarAcceso <> "10" Then
            iguala = ""
            If CheckBoxGuardiaVCO.Checked = False Then
                iguala = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = CLPEMPRESA and DETALLEEMPLEADOS.centro = CLPCENTRO and DETALLEEMPLEADOS.idcliente = CLPIDCLIENTE
                and DETALLEEMPLEADOS.IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "'"
            End If
        End If
        ' The order of the select list fixes the grid indices below and the Cells(7) read in
        ' DataGridView1vll_CellClick. Adding or moving a column shifts all of them.
        Dim CommandDTConcPrepa2 As New SqlCommand("SELECT [CLPISCONCILIACION],clnombre,nombre,[CLPFECHA],[CLPTIEMPO],[CLPIDCLIENTE],[CLPID]
        ,[CLPEMPRESA],[CLPCENTRO],[CLPCONCILIACION],clphuella,clpnumero,CLPFECHACONCILIACION
        FROM [PRIVAVIA].[dbo].[CONCILIACIONPDF]
        inner join no3001.dbo.clientes on CLPEMPRESA = clempresa and CLPCENTRO = clcentro and clcodigo = CLPIDCLIENTE
        inner join EMPLEADO on Id = CLPUSUARIO " & iguala & " 
        where (CLPFECHA >= '" & FechaSalida2 & "' and CLPFECHA <= '" & fechasalida3 & "') 
        and CLPEMPRESA = '" & valorEmpresaVCO & "' and CLPCENTRO = '" & valorcentrovco & "' " & cadenita & " " & cadenita2 & "  " & cadenita3 & "
        order by CLPFECHA", ConexionPrivavia)
        If TextBox11vc.Text <> "" Then
            CommandDTConcPrepa2.Parameters.AddWithValue("@idcliente", Trim(TextBox11vc.Text))
        End If
        If TextBoxhuella.Text <> "" Then
            CommandDTConcPrepa2.Parameters.AddWithValue("@huella", Trim(TextBoxhuella.Text))
        End If
        If TextBoxnumero.Text <> "" Then
            CommandDTConcPrepa2.Parameters.AddWithValue("@numero", Trim(TextBoxnumero.Text))
        End If
        Dim DAConcPrepa2 As New SqlDataAdapter(CommandDTConcPrepa2)
        Try
            ' If Fill fails, the table has already been cleared, so the grid is left empty.
            DAConcPrepa2.Fill(dt3prp2)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar conciliaciones", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridView1vll.DataSource = dt3prp2
        ' Insert runs only on the first search. Later searches rebind the same table, and the
        ' image column is still at index 0.
        If primertp2 = 0 Then
            DataGridView1vll.Columns.Insert(0, BotVER)
            primertp2 = 1
        End If

        ' Grid layout after the image column: 1 CLPISCONCILIACION, 2 client name, 3 user name, 4
        ' CLPFECHA, 5 CLPTIEMPO, 6 to 10 hidden (client id, CLPID, company, centre, PDF bytes), 11
        ' clphuella, 12 clpnumero, 13 reconciliation date.
        DataGridView1vll.Columns(1).HeaderText = "ID"
        DataGridView1vll.Columns(1).Width = 50
        DataGridView1vll.Columns(2).HeaderText = "Cliente"
        DataGridView1vll.Columns(2).Width = 250
        DataGridView1vll.Columns(3).HeaderText = "Usuario"
        DataGridView1vll.Columns(3).Width = 100
        DataGridView1vll.Columns(4).HeaderText = "Fecha"
        DataGridView1vll.Columns(4).Width = 80
        DataGridView1vll.Columns(5).HeaderText = "Hora"
        DataGridView1vll.Columns(5).Width = 50
        DataGridView1vll.Columns(6).Visible = False
        DataGridView1vll.Columns(7).Visible = False
        DataGridView1vll.Columns(8).Visible = False
        DataGridView1vll.Columns(9).Visible = False
        DataGridView1vll.Columns(10).Visible = False
        DataGridView1vll.Columns(11).HeaderText = "Huella"
        DataGridView1vll.Columns(11).Width = 80
        DataGridView1vll.Columns(12).HeaderText = "Número"
        DataGridView1vll.Columns(12).Width = 100
        DataGridView1vll.Columns(13).HeaderText = "Fecha Con"
        DataGridView1vll.Columns(13).Width = 85

        ' Indices 0 to 13 cover the image column plus the thirteen selected columns.
        For D = 0 To 13
            DataGridView1vll.Columns(D).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Shows how many reconciliations were found, or 0 when none match.
        Labelcantcon.Text = dt3prp2.Rows.Count
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the start date no later than the end date. Both dates are rebuilt as fixed-width
    ''' eight-digit year-month-day strings, so comparing them as text gives chronological order.
    ''' When the start is later, the end picker is set to the start's day (the text carries no
    ''' time). The resulting change event on the end picker finds the two days equal and changes
    ''' nothing.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim diaprime = Mid(DateTimePicker1.Value, 1, 2)
        Dim diaProsigue = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesPrime = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesProsigue = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoPrime = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoProsigue = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = AñoPrime & MesPrime & diaprime
        fechasalida3 = AñoProsigue & MesProsigue & diaProsigue
        ' The values written here are overwritten by the search button before they are used in
        ' SQL, so this comparison is their only use.
        If FechaSalida2 > fechasalida3 Then
            FechaSalida2 = diaprime & "/" & MesPrime & "/" & AñoPrime
            DateTimePicker2.Value = FechaSalida2
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start picker's handler: if the end day falls before the start day, the start
    ''' picker is moved back to the end's day, and its own change event then finds them equal.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim diaprime = Mid(DateTimePicker1.Value, 1, 2)
        Dim diaProsigue = Mid(DateTimePicker2.Value, 1, 2)
        Dim MesPrime = Mid(DateTimePicker1.Value, 4, 2)
        Dim MesProsigue = Mid(DateTimePicker2.Value, 4, 2)
        Dim AñoPrime = Mid(DateTimePicker1.Value, 7, 4)
        Dim AñoProsigue = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = AñoPrime & MesPrime & diaprime
        fechasalida3 = AñoProsigue & MesProsigue & diaProsigue
        If fechasalida3 < FechaSalida2 Then
            fechasalida3 = diaProsigue & "/" & MesProsigue & "/" & AñoProsigue
            DateTimePicker1.Value = fechasalida3
        End If
    End Sub

    ''' <summary>
    ''' Opens a reconciliation PDF when its image cell is clicked: it reads the bytes by CLPID,
    ''' writes them to a file in the working directory and starts that file.
    ''' </summary>
    Private Sub DataGridView1vll_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1vll.CellClick

        ' Only the image column counts, and RowIndex is -1 on the header row, so header clicks are
        ' ignored.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim idCon
            ' Cells(7) holds CLPID, because the image column pushed the select-list columns one
            ' place to the right.
            idCon = Trim(Convert.ToString(DataGridView1vll.CurrentRow.Cells(7).Value))
            Try
                Dim DirectorioActual As String = System.IO.Directory.GetCurrentDirectory()
                Dim conciliacion As Byte() = Nothing
                Dim archivo As System.IO.FileStream
                Dim query As String = "Select CLPCONCILIACION FROM CONCILIACIONPDF Where clpid = @clpid "

                Using conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
                    Using seleccion As New SqlCommand(query, conexion)
                        seleccion.Parameters.AddWithValue("@clpid", idCon)
                        conexion.Open()
                        ' SingleRow reads at most one row. If no row matches, conciliacion stays
                        ' Nothing and the Length call below throws. A DBNull value makes
                        ' DirectCast throw. Both cases end in the Catch, which shows the exception
                        ' text.
                        Using reader As SqlDataReader = seleccion.ExecuteReader(System.Data.CommandBehavior.SingleRow)
                            If reader.Read Then
                                conciliacion = DirectCast(reader("CLPCONCILIACION"), Byte())
                            End If
                        End Using
                    End Using
                    ' The old copy is deleted first because FileMode.CreateNew throws when the
                    ' file exists, for example when the same reconciliation is opened twice. If a
                    ' viewer still holds that copy locked, Delete throws and the message is shown.
                    If IO.File.Exists(DirectorioActual & "\" & Trim(AsignacionVariables.NOMBREACCESO) & idCon & "1.PDF") Then
                        IO.File.Delete(DirectorioActual & "\" & Trim(AsignacionVariables.NOMBREACCESO) & idCon & "1.PDF")
                    End If
                    ' File name: the trimmed NOMBREACCESO, then the CLPID, then "1.PDF", in the
                    ' process's current directory.
                    archivo = New System.IO.FileStream(DirectorioActual & "\" & Trim(AsignacionVariables.NOMBREACCESO) & idCon & "1.PDF", System.IO.FileMode.CreateNew, System.IO.FileAccess.Write)
                    archivo.Write(conciliacion, 0, conciliacion.Length)
                    archivo.Close()
                End Using

                If archivo Is Nothing Then
                    MsgBox("No tiene conciliacion")
                    Exit Sub
                End If
                Dim startInfo As New System.Diagnostics.ProcessStartInfo
                Dim proceso As New System.Diagnostics.Process
                startInfo.FileName = DirectorioActual & "\" & Trim(AsignacionVariables.NOMBREACCESO) & idCon & "1.PDF"
                ' Process.Start receives the path of the file just written.
                proceso = System.Diagnostics.Process.Start(startInfo)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "xxx", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
        ' Runs for every cell click, including clicks outside the image column.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Client code box: on Enter it fills ListBox3 with matching clients and then checks the typed
    ''' code. Every other key passes through unchanged.
    ''' </summary>
    Private Sub TextBox11_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox11vc.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.Cursor = Cursors.WaitCursor
            ' With an empty code, Enter is consumed and focus moves to the name box instead.
            If TextBox11vc.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8
            Else

                Dim valor1 As Integer

                valor1 = 0

                cadenitaA = ""

                valorcentrovco = ComboBox2NPIll.SelectedValue

                Dim empresasC = valorEmpresaVCO
                Dim sqlcentros As String
                sqlcentros = ""
                If AsignacionVariables.varAutorizado = "N" Then
                    sqlcentros = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & valorEmpresaVCO & ") and IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
                Else
                    sqlcentros = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresasC & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
                End If

                Dim CommandCentros = New SqlCommand(sqlcentros, ConexionPrivavia)
                Dim DTcentros As New DataTable
                Dim DAcentros As New SqlDataAdapter(CommandCentros)
                Try
                    DAcentros.Fill(DTcentros)
                Catch ex As Exception
                    MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim matrizEC(DTcentros.Rows.Count, 10)
                Dim cadenaEC = ""
                Dim f = 0
                Dim c = 0

                If AsignacionVariables.varAutorizado = "N" Then
                    If DTcentros.Rows.Count > 1 Then
                        For a = 0 To DTcentros.Rows.Count - 1
                            f = f + 1
                            c = 1
                            matrizEC(f, c) = Convert.ToString(DTcentros.Rows(a)("EMPRESA"))
                            matrizEC(f, c + 1) = Convert.ToString(DTcentros.Rows(a)("CENTRO"))
                        Next
                    End If
                End If

                For s = 1 To f
                    If matrizEC(s, 1) <> "" Then
                        If cadenaEC = "" Then
                            cadenaEC = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & matrizEC(s, 2) & "' and empresa = '" & matrizEC(s, 1) & "')"
                        Else
                            cadenaEC = cadenaEC & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & matrizEC(s, 2) & "' and empresa = '" & matrizEC(s, 1) & "')"
                        End If
                    End If
                Next

                cadenaEC = " AND (" & cadenaEC & ")"

                ' Authorised users search clients by name on the second connection, limited to the
                ' current company and centre.
                If AsignacionVariables.varAutorizado = "S" Then
                    valor1 = 1
                    Dim cadenaENTI = ""
                    Dim sqlcentrocliente = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE and IDSUBCLIENTE = cclcentrocliente and cclempresa = EMPRESA and cclcentro = CENTRO and cclcodigo = IDCLIENTE"
                    ' In this branch varAutorizado is "S", so the Else part always runs:
                    ' sqlcentrocliente is emptied and the DETALLEEMPLEADOS join never reaches
                    ' commandCli2.
                    If AsignacionVariables.varAutorizado = "N" Then
                        cadenaENTI = cadenaEC
                    Else
                        cadenaENTI = "AND clcentro = '" & valorcentrovco & "' and clempresa = '" & valorEmpresaVCO & "'"
                        sqlcentrocliente = ""
                    End If
                    ' Besides the name, this keeps only unblocked clients with an unblocked
                    ' sub-centre above '0' whose sub-centre name is not in a fixed list of values
                    ' and patterns.
                    Dim commandCli2 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES INNER JOIN cencli ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                                " & sqlcentrocliente & "
                                WHERE  (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                                CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                                AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                                AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                                AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO' AND CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "' 
                                AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE",
                                                ConexionSYDANIA)
                    ' The name filter comes from TextBox8, not from the code box. With TextBox8
                    ' empty the pattern becomes '%%', which matches every name.
                    commandCli2.Parameters.AddWithValue("@nombre", TextBox8.Text)
                    Dim datables2 As New DataTable
                    Dim dataAdapter2 As New SqlDataAdapter(commandCli2)
                    Try
                        dataAdapter2.Fill(datables2)
                    Catch ex As Exception
                        MsgBox("Error al buscar el cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    With ListBox3
                        .DataSource = datables2
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With
                    If datables2.Rows.Count > 0 Then
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If
                Else
                    Dim cadenaENTI = ""
                    Dim sqlcentrocliente = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE and IDSUBCLIENTE = cclcentrocliente and cclempresa = EMPRESA and cclcentro = CENTRO and cclcodigo = IDCLIENTE"
                    If AsignacionVariables.varAutorizado = "N" Then
                        cadenaENTI = cadenaEC
                    Else
                        cadenaENTI = "AND clcentro = '" & valorcentrovco & "' and clempresa = '" & valorEmpresaVCO & "'"
                        sqlcentrocliente = ""
                    End If
                    ' With guard mode off, the search is limited to the clients assigned to this
                    ' employee. With it on, every qualifying client of the company and centre is
                    ' searched.
                    If CheckBoxGuardiaVCO.Checked = False Then
                        Dim commandCli4 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and clcentro = CENTRO 
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = CENTRO 
                where IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' ", ConexionPrivavia)
                        Dim dataadaptador4 As New SqlDataAdapter(commandCli4)
                        Dim datables4 As New DataTable
                        Try
                            dataadaptador4.Fill(datables4)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' commandCli4 only establishes whether the employee has any assigned
                        ' client at all. Its rows are not used beyond this count.
                        If datables4.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If

                        ' The joins on DETALLEEMPLEADOS with IDEMPLEADO restrict both the client
                        ' and its sub-centre to the employee's assignments in the current company
                        ' and centre.
                        Dim commandCli3 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = CENTRO
                WHERE (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                                CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                                AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                                AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                                AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO' AND CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' ORDER BY CLNOMBRE",
                                                ConexionPrivavia)
                        commandCli3.Parameters.AddWithValue("@nombre", TextBox8.Text)
                        Dim datables3 As New DataTable
                        Dim dataAdapter3 As New SqlDataAdapter(commandCli3)
                        Try
                            dataAdapter3.Fill(datables3)
                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        With ListBox3
                            .DataSource = datables3
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With
                    Else

                        ' Guard path: it first checks that the company and centre have at least
                        ' one qualifying client. The list itself (commandCli6) then applies only
                        ' the unblocked test and the name, with no sub-centre filters.
                        Dim commandCli7 As New SqlCommand("select distinct clcodigo,cclcentrocliente, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join no3001.dbo.cencli on clempresa = cclempresa and clcodigo = cclcodigo and clcentro =  cclcentrocliente  
                where (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                                CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                                AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                                AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                                AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO' and CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "'  ", ConexionPrivavia)
                        Dim dataad = New SqlDataAdapter(commandCli7)
                        Dim clientescli = New DataTable
                        Try
                            dataad.Fill(clientescli)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        If clientescli.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If

                        Dim commandCli6 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE",
                                                ConexionPrivavia)
                        commandCli6.Parameters.AddWithValue("@nombre", TextBox8.Text)
                        Dim datables6 As New DataTable
                        Dim dataAdapter6 As New SqlDataAdapter(commandCli6)
                        Try
                            dataAdapter6.Fill(datables6)
                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        With ListBox3
                            .DataSource = datables6
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With
                    End If
                End If
                ' Exact lookup of the typed code. An empty result makes Rows(0) throw, and the
                ' outer Catch reports the client as blocked or missing. The inner Try reports
                ' connection failures separately.
                Try
                    Dim CommandCli2 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "' 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                    CommandCli2.Parameters.AddWithValue("@codigo", TextBox11vc.Text)
                    Dim dtclientescamb2 As New DataTable
                    Dim DAclientescamb2 As New SqlDataAdapter(CommandCli2)
                    Try
                        DAclientescamb2.Fill(dtclientescamb2)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' When the name is longer than two characters, setting TextBox8 raises
                    ' TextBox8_TextChanged, which runs the name search again and makes ListBox3
                    ' visible.
                    TextBox8.Text = Convert.ToString(dtclientescamb2.Rows(0)("CLNOMBRE"))
                    ' The chosen client code is stored in the shared AsignacionVariables.Cli.
                    AsignacionVariables.Cli = Convert.ToString(dtclientescamb2.Rows(0)("CLCODIGO"))
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Me.Cursor = Cursors.Default
                e.Handled = True
                ' Focus goes to ListBox3 so the user can pick a client with the keyboard.
                Me.ActiveControl = ListBox3
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the picked client into both client boxes and closes the list. The grid only changes
    ''' on the next search.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is CLCODIGO because ListBox3's ValueMember is set to it wherever it is
        ' bound.
        AsignacionVariables.Cli = Convert.ToString(ListBox3.SelectedValue)
        Me.Cursor = Cursors.WaitCursor
        ' The cencli join returns one row per sub-centre of the client in the current company and
        ' centre. Only the first row's name and code are copied to the boxes.
        Dim commandCli As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = '" & AsignacionVariables.Cli & "' and CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "'",
                                        ConexionPrivavia)
        Dim dataAdapter As New SqlDataAdapter(commandCli)
        Dim datables As New DataTable
        Try
            dataAdapter.Fill(datables)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no matching row the boxes stay as they are and the list stays open.
        If datables.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Setting TextBox8 raises TextBox8_TextChanged, which shows ListBox3 and rebinds it.
        ' Hiding the list must therefore come afterwards, or it would reopen.
        TextBox8.Text = Convert.ToString(datables.Rows(0)("CLNOMBRE"))
        TextBox11vc.Text = Convert.ToString(datables.Rows(0)("CLCODIGO"))
        ListBox3.Visible = False
        For j As Integer = 0 To datables.Rows.Count - 1
            If TextBox11vc.Text = Convert.ToString(datables.Rows(j)("clcodigo")) And valorEmpresaVCO = Convert.ToString(datables.Rows(j)("CLEMPRESA")) And valorcentrovco = Convert.ToString(datables.Rows(j)("CLCENTRO")) Then
                If cadenitaA = "" Then
                    cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(datables.Rows(j)("cclcentrocliente")) & "' "
                Else
                    cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(datables.Rows(j)("cclcentrocliente")) & "' "
                End If
            End If
        Next
        Me.Cursor = Cursors.Default
        cadenitaA = ""
    End Sub

    ''' <summary>
    ''' Type-ahead on the client name: from the third character on, each change refills ListBox3
    ''' with matching clients of the current company and centre.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        ' Text of two characters or fewer, including the clearing done by a company click, leaves
        ' the list's contents and visibility unchanged.
        If Len(TextBox8.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3.Visible = True
            ' Sets TopMost on the form itself, and this handler never turns it off again.
            TopMost = True
            valorcentrovco = ComboBox2NPIll.SelectedValue

            Dim valor1 As Integer
            valor1 = 0
            cadenitaA = ""
            ' Authorised users search every unblocked client of the company and centre on the
            ' second connection.
            If AsignacionVariables.varAutorizado = "S" Then
                valor1 = 1
                Dim CommandCliSUSTI As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE",
                                                      ConexionSYDANIA)
                CommandCliSUSTI.Parameters.AddWithValue("@nombre", TextBox8.Text)
                Dim datablesSUSTI As New DataTable
                Dim dataAdapterSUSTI As New SqlDataAdapter(CommandCliSUSTI)
                Try
                    dataAdapterSUSTI.Fill(datablesSUSTI)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3
                    .DataSource = datablesSUSTI
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If datablesSUSTI.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else
                ' Other users first need at least one assigned client, and then search only the
                ' clients linked to them. The guard checkbox is not read in this handler.
                Dim commandCli4 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' ", ConexionPrivavia)
                Dim dataadaptador4 As New SqlDataAdapter(commandCli4)
                Dim datables4 As New DataTable
                Try
                    dataadaptador4.Fill(datables4)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                If datables4.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim CommandCliSUSTI As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresaVCO & "' AND CLCENTRO = '" & valorcentrovco & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' ORDER BY CLNOMBRE",
                                                      ConexionPrivavia)
                CommandCliSUSTI.Parameters.AddWithValue("@nombre", TextBox8.Text)
                Dim datablesSUSTI As New DataTable
                Dim dataAdapterSUSTI As New SqlDataAdapter(CommandCliSUSTI)
                Try
                    dataAdapterSUSTI.Fill(datablesSUSTI)
                Catch ex As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3
                    .DataSource = datablesSUSTI
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If datablesSUSTI.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If

            Me.Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' Makes the clicked company current: it recolours the panels, reloads its centres into the
    ''' combo and clears both client boxes.
    ''' </summary>
    Private Sub ListBoxempVCO_Click(sender As Object, e As EventArgs) Handles ListBoxempVCO.Click
        Me.Cursor = Cursors.WaitCursor
        elidVCO = TryCast(ListBoxempVCO.SelectedItem, listavvr)
        ' A click on empty space leaves SelectedItem as Nothing, and the handler stops.
        If elidVCO Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' For company code "1", the PasandoTrabajadores form is shown modally first, and the
        ' selection is read again after it closes.
        If elidVCO.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elidVCO = TryCast(ListBoxempVCO.SelectedItem, listavvr)
        End If
        ' From here on, searches and client lookups filter on this code. Select Case below
        ' compares the code text with numbers, the same way as ListBoxempVCO_DrawItem, so the
        ' panels get the same colour as the list entry.
        valorEmpresaVCO = elidVCO.CampoOculto
        Dim empresas As String = elidVCO.CampoOculto
        Dim empresasC As String = elidVCO.CampoOculto
        ComboBox2NPIll.Select()
        Select Case (elidVCO.CampoOculto)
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

        ' Same two centre queries as in Load, but built for the clicked company.
        Dim sqlcentros = ""
        If AsignacionVariables.varAutorizado = "N" Then
            sqlcentros = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & empresas & ") and IDEMPLEADO = '" & AsignacionVariables.IDEmpleado & "' 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            sqlcentros = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresasC & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        ' This local hides the class-level connection. It is opened explicitly here and closed
        ' both at the end and when the centre Fill fails.
        Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If

        Dim CommandCentros = New SqlCommand(sqlcentros, ConexionPrivavia)
        Dim DTcentros As New DataTable
        Dim DAcentros As New SqlDataAdapter(CommandCentros)
        Try
            DAcentros.Fill(DTcentros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            ConexionPrivavia.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim matrizEC(DTcentros.Rows.Count, 10)
        Dim cadenaEC = ""
        Dim f = 0
        Dim c = 0
        If AsignacionVariables.varAutorizado = "N" Then
            If DTcentros.Rows.Count > 0 Then
                For a = 0 To DTcentros.Rows.Count - 1
                    f = f + 1
                    c = 1
                    matrizEC(f, c) = Convert.ToString(DTcentros.Rows(a)("EMPRESA"))
                    matrizEC(f, c + 1) = Convert.ToString(DTcentros.Rows(a)("CENTRO"))
                Next
            End If
        End If

        For s = 1 To f
            If matrizEC(s, 1) <> "" Then
                If cadenaEC = "" Then
                    cadenaEC = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & matrizEC(s, 2) & "' and empresa = '" & matrizEC(s, 1) & "')"
                Else
                    cadenaEC = cadenaEC & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & matrizEC(s, 2) & "' and empresa = '" & matrizEC(s, 1) & "')"
                End If
            End If
        Next
        cadenaEC = " AND (" & cadenaEC & ")"
        ' Rebinding selects the first centre of the new company, and valorcentrovco is read from
        ' it.
        With ComboBox2NPIll
            .DataSource = DTcentros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBox2NPIll.DropDownStyle = ComboBoxStyle.DropDownList
        valorcentrovco = ComboBox2NPIll.SelectedValue
        primercentro = 1
        ' The previous client belonged to the old company, so both boxes are cleared. An empty
        ' TextBox8 is too short to start a name search.
        TextBox11vc.Text = ""
        TextBox8.Text = ""
        ConexionPrivavia.Close()

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The PDF column (CLPCONCILIACION) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView1vll_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1vll.DataBindingComplete
        PonerColumnasBinarias(sender, e)
    End Sub

    ''' <summary>
    ''' Guard mode: turning it on asks for a reason and a confirmation. While it is on, the search
    ''' and the Enter lookup drop their employee-assignment limits.
    ''' </summary>
    Private Sub CheckBoxGuardiaVCO_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGuardiaVCO.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        If CheckBoxGuardiaVCO.Checked = True Then
            ' InputBox returns an empty string both on Cancel and when nothing is typed, and both
            ' cases uncheck the box. Unchecking raises this handler again, and that nested run
            ' restores the label and the default cursor, so the early Exit Sub does not leave the
            ' wait cursor showing.
            Dim textoinput = InputBox("Escribe el motivo de porque pinchas guardia", "")
            If textoinput = "" Then
                CheckBoxGuardiaVCO.Checked = False
                Exit Sub
            End If
            ' The MsgBox result is stored in the shared AsignacionVariables.valor3. Answering No
            ' unchecks the box, which goes through the same nested run as above.
            AsignacionVariables.valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", vbYesNo, "ESTA SEGURO ?")
            If AsignacionVariables.valor3 = vbYes Then
                CheckBoxGuardiaVCO.Text = "Guardia Acceso " & AsignacionVariables.NOMBREACCESO
                CheckBoxGuardiaVCO.ForeColor = Color.White
                ' A trace record with the typed reason is written only for users with
                ' varAutorizado "N" whose VarAcceso is not "7". The arguments are passed on
                ' unchanged.
                If AsignacionVariables.varAutorizado = "N" And AsignacionVariables.VarAcceso <> "7" Then
                    AsignacionVariables.GuardaTraza("2", "4", textoinput, Date.Now, AsignacionVariables.IDEmpleado, "0", "0", "0", AsignacionVariables.valorEmpresaVPP, AsignacionVariables.valorCentroVPP)
                End If
            Else
                CheckBoxGuardiaVCO.Checked = False
            End If
        Else
            ' Label and colour go back to their unchecked state.
            CheckBoxGuardiaVCO.Text = "Guardia"
            CheckBoxGuardiaVCO.ForeColor = Color.Black
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Entry of the company list: ToString returns CampoVisible, so the ListBox shows the company
    ''' name, while CampoOculto keeps the company code as text for filters and colour choice.
    ''' </summary>
    Public Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String

        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class
End Class
