' Windows form that lets an employee browse the requests stored in PETICIONESCLIENTES for one of
' the clients assigned to them, filtered by department, category, start-date range, status and
' three free-text fields. On load it reads the employee's assignments from DETALLEEMPLEADOS and
' fills the client, department and category combo boxes from the client catalogue on the other
' connection. It also builds SQL fragments that pin later searches to that client, its company and
' centre, and its departments. Changing the client rebuilds those fragments and the department
' list, and changing the department reloads the categories. The search image runs the query, binds
' the grid and paints a status on each row. State is shared through fields and through variables
' such as Cli, CAT, valorEmpresa and valorCentro, so the load or a client change has to run before
' a search.
Imports System.Data.SqlClient
Public Class HistorialPeticionesCliente

    ''' <summary>
    ''' Start and end dates as yyyyMMdd strings, used by the first picker's handler for its order
    ''' check.
    ''' </summary>
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String

    ''' <summary>
    ''' The same pair for the second picker's handler.
    ''' </summary>
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String

    Dim nuevaIDP As Integer
    Dim nuevaID As Integer
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim Guardia = ""
    Dim PrimerPed = "1"
    Dim nuevaIDX As Integer
    Dim dt2 As New DataTable
    Dim dt8 As New DataTable
    Dim dtX As New DataTable
    ''' <summary>
    ''' Result table of the search and the grid's data source. It lives across searches and is
    ''' emptied through the grid before each refill, because Fill appends rows to a table that
    ''' already has some.
    ''' </summary>
    Dim dt4R As New DataTable
    Dim valorDoble = ""
    Dim TotalHoras As New DataGridViewTextBoxColumn
    Dim LETRA = ""
    Dim HorasDiaCalculo
    Dim FECHASERVER As Date
    Dim VarHABITAOHORAS
    ''' <summary>
    ''' Connection for the client catalogue (clientes, cencli, catego, fcentr). Every query goes
    ''' through a data adapter, and the adapter opens and closes the connection around Fill.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' Connection for DETALLEEMPLEADOS and PETICIONESCLIENTES, where the employee's assignments and
    ''' the requests live.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim nuevaIDXt
    Dim nuevaIDpt
    ''' <summary>
    ''' OR list of (department, client, company, centre) groups built during the load from the
    ''' employee's assignments for the selected client. It is cleared once the department query has
    ''' used it.
    ''' </summary>
    Dim cadenitaAVP = ""
    Dim cuantaspet = 0
    ''' <summary>
    ''' Holds the grid's current table while the client-change handler empties it.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' WHERE fragment of the form AND (PCIDSUBCLIENTE = 'x' OR ...) listing every department of the
    ''' selected client. It is appended as text to the search.
    ''' </summary>
    Dim cadenacliysub
    Dim cadenacliysub2
    Dim ElCli
    Dim ElSUb
    Dim LaEmp
    Dim ElCent
    ''' <summary>
    ''' Optional search filters (status, text fields, department, category), rebuilt from empty on
    ''' every search.
    ''' </summary>
    Dim cadenaVP
    ''' <summary>
    ''' Condition for the department query in the client-change handler, with its values given as
    ''' parameters.
    ''' </summary>
    Dim cadenitaAVP2

    ''' <summary>
    ''' Turns a combo value or shared variable into text for AddWithValue. Convert.ToString returns
    ''' an empty string for Nothing, so these parameters are never sent as null.
    ''' </summary>
    Private Function ValorParametro(valor As Object) As String
        Return Convert.ToString(valor)
    End Function

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1HPECL.ValueChanged

        ' Splits each picker's value as text by position, so it expects the dd/MM/yyyy form: day
        ' at 1, month at 4 and a four-digit year at 7.
        Dim dt1 As String = Mid(DateTimePicker1HPECL.Value, 1, 2)
        Dim dt2 As String = Mid(DateTimePicker2HPECL.Value, 1, 2)
        Dim mt1 As String = Mid(DateTimePicker1HPECL.Value, 4, 2)
        Dim mt2 As String = Mid(DateTimePicker2HPECL.Value, 4, 2)
        Dim at1 As String = Mid(DateTimePicker1HPECL.Value, 7, 4)
        Dim at2 As String = Mid(DateTimePicker2HPECL.Value, 7, 4)

        Dim FechaSQL = CInt(dt1 & mt1 & at1)

        'Primero Asignamos valores a las dos variables
        USUARIOTXT = ""
        ' Start date in dd/MM/yyyy, later sent by the search as @fechainicio.
        USUARIOTXT = dt1 & "/" & mt1 & "/" & at1

        ' Reordered as yyyyMMdd so that string comparison follows date order. For example, with
        ' the same year and month, a start day of 15 and an end day of 10 end in ...15 and ...10,
        ' so the start compares greater.
        FechaSalida2 = at1 & mt1 & dt1
        FechaSalida3 = at2 & mt2 & dt2

        ' When the start passes the end, the end picker is moved to the start. That raises the
        ' second picker's handler, whose check then finds the dates equal and does nothing.
        If FechaSalida2 > FechaSalida3 Then
            'Segundo Formateamos la fecha como yo quiero que tenga el txt
            FechaSalida2 = dt1 & "/" & mt1 & "/" & at1

            'Tambien la segunda fecha la ponemos como la primera es superior
            DateTimePicker2HPECL.Value = FechaSalida2
        End If

    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2HPECL.ValueChanged

        Dim dt1 As String = Mid(DateTimePicker1HPECL.Value, 1, 2)
        Dim dt2 As String = Mid(DateTimePicker2HPECL.Value, 1, 2)
        Dim mt1 As String = Mid(DateTimePicker1HPECL.Value, 4, 2)
        Dim mt2 As String = Mid(DateTimePicker2HPECL.Value, 4, 2)
        Dim at1 As String = Mid(DateTimePicker1HPECL.Value, 7, 4)
        Dim at2 As String = Mid(DateTimePicker2HPECL.Value, 7, 4)

        Dim FechaSQL = CInt(dt1 & mt1 & at1)

        'Primero Asignamos valores a las dos variables
        USUARIOTXT2 = ""
        USUARIOTXT2 = dt1 & "/" & mt1 & "/" & at1


        FechaSalida2B = at1 & mt1 & dt1
        FechaSalida3B = at2 & mt2 & dt2

        ' Mirror rule: an end date earlier than the start pulls the start back to the end, so
        ' neither picker can leave the range reversed.
        If FechaSalida3B < FechaSalida2B Then
            'Segundo Formateamos la fecha como yo quiero que tenga el txt
            FechaSalida3B = dt2 & "/" & mt2 & "/" & at2

            ' Raises the first picker's handler, which then sees equal dates and stops.
            DateTimePicker1HPECL.Value = FechaSalida3B
        End If

    End Sub
    Private Sub HistorialPeticionesCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Wait cursor while the queries run; every exit below restores the default cursor.
        Me.Cursor = Cursors.WaitCursor

        ' Distinct clients assigned to the logged-in employee, joined with the client and centre
        ' tables of the database named from no3 and ModoSG. These rows feed the client combo.
        Dim CmdPrivavia As New SqlCommand("select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado order by clnombre", ConexionPrivavia)
        CmdPrivavia.Parameters.AddWithValue("@idempleado", ValorParametro(IDEmpleado))
        Dim da2Privavia As New SqlDataAdapter(CmdPrivavia)
        Dim dt2Privavia As New DataTable
        Try
            da2Privavia.Fill(dt2Privavia)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' An employee with no assignments cannot use the form, so the load stops before any combo
        ' is bound.
        If dt2Privavia.Rows.Count = 0 Then
            MsgBox("No tienes clientes asociados, habla con el servicio tecnico para que los asignen", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Same join but keeping department, company and centre, one row per assignment, so the
        ' selected client's departments can be matched below.
        Dim CmdShercobis As New SqlCommand("select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado order by clnombre", ConexionPrivavia)
        CmdShercobis.Parameters.AddWithValue("@idempleado", ValorParametro(IDEmpleado))
        Dim da2Shercobis As New SqlDataAdapter(CmdShercobis)
        Dim dt2Shercobis As New DataTable
        Try
            da2Shercobis.Fill(dt2Shercobis)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim RegistrosQueHay = dt2Privavia.Rows.Count

        With ComboBox1HPECL
            .DataSource = dt2Privavia
            .DisplayMember = "CLNOMBRE"
            .ValueMember = "clcodigo"
            .Select()
        End With

        ' Binding selects the first client in name order. Cli and CliE carry it to the later
        ' queries and to the other handlers.
        Cli = ComboBox1HPECL.SelectedValue
        CliE = ComboBox1HPECL.Text

        ' Collects every assignment row of the selected client into the OR list. valorEmpresa and
        ' valorCentro keep the values of the last matching row, and these drive the category query
        ' and the search parameters.
        For i As Integer = 0 To dt2Shercobis.Rows.Count - 1 Step 1
            If Cli = Convert.ToString(dt2Shercobis.Rows(i).Item("clcodigo")) Then
                If cadenitaAVP = "" Then
                    cadenitaAVP = " (cclCENTROCLIENTE = '" + Convert.ToString(dt2Shercobis.Rows(i).Item("cclcentrocliente")) + "' and clientes.clcodigo = '" + Convert.ToString(dt2Shercobis.Rows(i).Item("clcodigo")) + "'
                            and clempresa = '" + Convert.ToString(dt2Shercobis.Rows(i).Item("empresa")) + "' and cclcentro = '" + Convert.ToString(dt2Shercobis.Rows(i).Item("centro")) + "')"
                Else
                    cadenitaAVP = cadenitaAVP & " or (cclCENTROCLIENTE = '" & Convert.ToString(dt2Shercobis.Rows(i).Item("cclcentrocliente")) & "' and clientes.clcodigo = '" & Convert.ToString(dt2Shercobis.Rows(i).Item("clcodigo")) & "'
                            and clempresa = '" & Convert.ToString(dt2Shercobis.Rows(i).Item("empresa")) & "' and cclcentro = '" & Convert.ToString(dt2Shercobis.Rows(i).Item("centro")) & "')"
                End If
                valorEmpresa = Convert.ToString(dt2Shercobis.Rows(i).Item("empresa"))
                valorCentro = Convert.ToString(dt2Shercobis.Rows(i).Item("centro"))
            End If
        Next


        ' Departments of the client from the catalogue, limited to the assigned groups, skipping
        ' blocked ones and rows with the excluded names, ordered by name.
        Dim Comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,clempresa,clcentro,clcodigo FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaAVP & ")  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cclnombre", ConexionSYDANIA)
        Dim da2 As New SqlDataAdapter(Comando2)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Reset the shared fragments before rebuilding them from the departments just read.
        cadenitaAVP = ""
        cadenacliysub = ""
        cadenacliysub2 = ""
        ' The first department sets both fragments, and later ones only add OR PCIDSUBCLIENTE
        ' terms, so client, company and centre come from the first row alone. For example,
        ' departments D1 and D2 give AND ( PCIDSUBCLIENTE = 'D1' OR PCIDSUBCLIENTE = 'D2') plus
        ' one client/company/centre condition.
        For i As Integer = 0 To dt2.Rows.Count - 1 Step 1
            Dim CentCli1 = Convert.ToString(dt2.Rows(i).Item("cclcentrocliente"))
            Dim Cliente1 = Cli
            Dim Empre1 = Convert.ToString(dt2.Rows(i).Item("clempresa"))
            Dim Cent1 = Convert.ToString(dt2.Rows(i).Item("clcentro"))
            If cadenacliysub = "" Then
                cadenacliysub = " PCIDSUBCLIENTE = '" + CentCli1 + "'"
                cadenacliysub2 = " and PCIDCLIENTE = '" + Cliente1 + "' and PCEMPRESA = '" + Empre1 + "' and PCCENTRO = '" + Cent1 + "'"
            Else
                cadenacliysub = cadenacliysub & " OR PCIDSUBCLIENTE = '" & CentCli1 & "'"
            End If
        Next
        ' Wrapped only when non-empty. With no departments the search is limited by the client,
        ' company and centre alone.
        If cadenacliysub <> "" Then
            cadenacliysub = " AND (" & cadenacliysub & ")"
        Else
            ' The search always supplies these three parameters, so this branch needs no literal
            ' values.
            cadenacliysub2 = " and PCIDCLIENTE = @pcidcliente and PCEMPRESA = @pcempresa and PCCENTRO = @pccentro"
        End If
        With ComboBox2HPECL
            .DataSource = dt2
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Select()
        End With
        ' The first department is selected after binding. It is the default for the category query
        ' and for the department filter of the search.
        CLI2 = ComboBox2HPECL.SelectedValue
        CLIE2 = ComboBox2HPECL.Text

        ' Categories set up for that department, client, company and centre, leaving out code '0'.
        ' The department change handler repeats this same query.
        Dim Comando3 As New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cencli) AND (fcentr.ftcliente = @cliente) AND 
                                    (fcentr.ftempresa = @empresa) AND catego.cacodigo <> '0' and 
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
        Comando3.Parameters.AddWithValue("@cencli", ValorParametro(ComboBox2HPECL.SelectedValue))
        Comando3.Parameters.AddWithValue("@cliente", ValorParametro(ComboBox1HPECL.SelectedValue))
        Comando3.Parameters.AddWithValue("@empresa", ValorParametro(valorEmpresa))
        Comando3.Parameters.AddWithValue("@centro", ValorParametro(valorCentro))
        Dim da3 As New SqlDataAdapter(Comando3)
        Dim dt3 As New DataTable
        Try
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar categorias asociadas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        With ComboBox3HPECL
            .DataSource = dt3
            .DisplayMember = "canombre"
            .ValueMember = "cacodigo"
            .Select()
        End With
        CAT = ComboBox3HPECL.SelectedValue
        CATE = ComboBox3HPECL.Text

        ' Focus returns to the client combo so Enter can walk the fields in order.
        ComboBox1HPECL.Select()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2HPECL.Click
        Me.Cursor = Cursors.WaitCursor

        ' Same positional split as in the picker handlers; only the start date is taken from this
        ' set.
        Dim dt1 As String = Mid(DateTimePicker1HPECL.Value, 1, 2)
        Dim dt2 As String = Mid(DateTimePicker2HPECL.Value, 1, 2)
        Dim mt1 As String = Mid(DateTimePicker1HPECL.Value, 4, 2)
        Dim mt2 As String = Mid(DateTimePicker2HPECL.Value, 4, 2)
        Dim at1 As String = Mid(DateTimePicker1HPECL.Value, 7, 4)
        Dim at2 As String = Mid(DateTimePicker2HPECL.Value, 7, 4)

        'Primero Asignamos valores a las dos variables
        USUARIOTXT = ""
        USUARIOTXT = dt1 & "/" & mt1 & "/" & at1

        ' Second split, used only to format the end date for @fechafin.
        Dim dtx1 As String = Mid(DateTimePicker1HPECL.Value, 1, 2)
        Dim dtx2 As String = Mid(DateTimePicker2HPECL.Value, 1, 2)
        Dim mtx1 As String = Mid(DateTimePicker1HPECL.Value, 4, 2)
        Dim mtx2 As String = Mid(DateTimePicker2HPECL.Value, 4, 2)
        Dim atx1 As String = Mid(DateTimePicker1HPECL.Value, 7, 4)
        Dim atx2 As String = Mid(DateTimePicker2HPECL.Value, 7, 4)

        'Primero Asignamos valores a las dos variables
        USUARIOTXT2 = ""
        USUARIOTXT2 = dtx2 & "/" & mtx2 & "/" & atx2

        ' Status filter from the four check boxes. Their handlers keep at most one ticked; if
        ' several were ticked, the later lines win, and the fourth box means all statuses.
        cadenaVP = ""

        If CheckBox1HPECL.Checked = True Then cadenaVP = " and pcvalidado = 'S' AND PCCOMPLETADA = 'N'"

        If CheckBox2HPECL.Checked = True Then cadenaVP = " and pcvalidado = 'N' AND PCCOMPLETADA = 'N'"

        If CheckBox3HPECL.Checked = True Then cadenaVP = " and pcvalidado = 'S' AND PCCOMPLETADA = 'S'"
        If CheckBox4HPECL.Checked = True Then cadenaVP = ""
        ' Each non-empty text box adds a contains match. Its text goes in a parameter, and the
        ' server wraps it in % signs.
        If TextBox1HPECL.Text <> "" Then
            If cadenaVP = "" Then
                cadenaVP = " and PCUBICACION LIKE '%' + @ubicacion + '%'"
            Else
                cadenaVP = cadenaVP & " and PCUBICACION LIKE '%' + @ubicacion + '%'"
            End If
        End If

        If TextBox3HPECL.Text <> "" Then
            If cadenaVP = "" Then
                cadenaVP = " and PCGRUPO LIKE '%' + @grupo + '%'"
            Else
                cadenaVP = cadenaVP & " and PCGRUPO LIKE '%' + @grupo + '%'"
            End If
        End If

        If TextBoxproyHPECL.Text <> "" Then
            If cadenaVP = "" Then
                cadenaVP = " and PCPROYECTO LIKE '%' + @proyecto + '%'"
            Else
                cadenaVP = cadenaVP & " and PCPROYECTO LIKE '%' + @proyecto + '%'"
            End If
        End If

        ' An unticked fifth box narrows the search to the selected department, and an unticked
        ' sixth box narrows it to the selected category; a ticked box means any.
        If CheckBox5HPECL.Checked = False Then
            If cadenaVP = "" Then
                cadenaVP = " and PCIDSUBCLIENTE = @subcliente"
            Else
                cadenaVP = cadenaVP & " and PCIDSUBCLIENTE = @subcliente"
            End If
        End If
        If CheckBox6HPECL.Checked = False Then
            If cadenaVP = "" Then
                cadenaVP = " and PCIDCATEGORIA = @categoria"
            Else
                cadenaVP = cadenaVP & " and PCIDCATEGORIA = @categoria"
            End If
        End If
        Dim dtCalendario As New DataTable

        ' The grid is bound to dt4R, so clearing these rows empties that field before Fill adds
        ' the new result. Without this, each search would append to the previous one.
        dtCalendario = DataGridHPECL.DataSource
        If Not (dtCalendario Is Nothing) Then
            dtCalendario.Rows.Clear()
        End If

        ' The request ID is padded with leading zeros to eight characters: 42 has length 2, gets
        ' six zeros and shows as 00000042. The empty estado column is filled by the loop below.
        ' PCCANTIDAD and PCCOMPLETADA each appear twice, so the result has 25 columns, which the
        ' grid setup addresses by position 0 to 24; changing this list means changing those
        ' indexes.
        Dim cmd4R As New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
            , '' as estado 
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],[PCCANTIDAD]
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],pcvalidado,PCCOMPLETADA FROM [PETICIONESCLIENTES] where  (PCFECHAINICIO >= @fechainicio and  PCFECHAINICIO <= @fechafin)" & cadenacliysub & " " & cadenacliysub2 & " " & cadenaVP & " 
      ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
        ' All parameters are added whatever the built text uses; a parameter the statement does
        ' not reference is simply declared and ignored by the server. The dates go as dd/MM/yyyy
        ' strings.
        cmd4R.Parameters.AddWithValue("@fechainicio", ValorParametro(USUARIOTXT))
        cmd4R.Parameters.AddWithValue("@fechafin", ValorParametro(USUARIOTXT2))
        cmd4R.Parameters.AddWithValue("@ubicacion", TextBox1HPECL.Text)
        cmd4R.Parameters.AddWithValue("@grupo", TextBox3HPECL.Text)
        cmd4R.Parameters.AddWithValue("@proyecto", TextBoxproyHPECL.Text)
        cmd4R.Parameters.AddWithValue("@subcliente", ValorParametro(ComboBox2HPECL.SelectedValue))
        cmd4R.Parameters.AddWithValue("@categoria", ValorParametro(ComboBox3HPECL.SelectedValue))
        cmd4R.Parameters.AddWithValue("@pcidcliente", ValorParametro(Cli))
        cmd4R.Parameters.AddWithValue("@pcempresa", ValorParametro(valorEmpresa))
        cmd4R.Parameters.AddWithValue("@pccentro", ValorParametro(valorCentro))

        Dim da4R As New SqlDataAdapter(cmd4R)

        Try
            da4R.Fill(dt4R)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las peticiones", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Number of requests found, shown to the user.
        Label3.Text = dt4R.Rows.Count

        ' Column positions below follow the SELECT list: 0 ID, 1 status, 3 department, 4 category,
        ' 5 to 12 dates, hours, quantity and notes, 14 to 16 project, location and group. The ID,
        ' client-name and flag columns are hidden.
        DataGridHPECL.DataSource = dt4R
        DataGridHPECL.Columns(0).HeaderText = "Nº"
        DataGridHPECL.Columns(0).Width = 60
        DataGridHPECL.Columns(1).HeaderText = "Estado"
        DataGridHPECL.Columns(1).Width = 120
        DataGridHPECL.Columns(2).Visible = False
        DataGridHPECL.Columns(3).HeaderText = "Departamento"
        DataGridHPECL.Columns(3).Width = 180
        DataGridHPECL.Columns(4).HeaderText = "Categoria"
        DataGridHPECL.Columns(4).Width = 160
        DataGridHPECL.Columns(5).HeaderText = "Fecha Inicio"
        DataGridHPECL.Columns(5).Width = 90
        DataGridHPECL.Columns(6).HeaderText = "Fecha Fin"
        DataGridHPECL.Columns(6).Width = 90
        DataGridHPECL.Columns(7).HeaderText = "Entrada"
        DataGridHPECL.Columns(7).Width = 50
        DataGridHPECL.Columns(8).HeaderText = "Salida"
        DataGridHPECL.Columns(8).Width = 50
        DataGridHPECL.Columns(9).HeaderText = "Horas"
        DataGridHPECL.Columns(9).Width = 50
        DataGridHPECL.Columns(10).HeaderText = "PAX"
        DataGridHPECL.Columns(10).Width = 35
        DataGridHPECL.Columns(11).HeaderText = "Fecha Solicitud"
        DataGridHPECL.Columns(11).Width = 105
        DataGridHPECL.Columns(12).HeaderText = "Observaciones"
        DataGridHPECL.Columns(12).Width = 150
        DataGridHPECL.Columns(13).Visible = False
        DataGridHPECL.Columns(14).HeaderText = "Proyecto"
        DataGridHPECL.Columns(14).Width = 90
        DataGridHPECL.Columns(15).HeaderText = "Ubicación"
        DataGridHPECL.Columns(15).Width = 150
        DataGridHPECL.Columns(16).HeaderText = "Grupo"
        DataGridHPECL.Columns(16).Width = 150
        DataGridHPECL.Columns(17).Visible = False
        DataGridHPECL.Columns(18).Visible = False
        DataGridHPECL.Columns(19).Visible = False
        DataGridHPECL.Columns(20).Visible = False
        DataGridHPECL.Columns(21).Visible = False
        DataGridHPECL.Columns(22).Visible = False
        DataGridHPECL.Columns(23).Visible = False
        DataGridHPECL.Columns(24).Visible = False


        DataGridHPECL.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridHPECL.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridHPECL.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridHPECL.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridHPECL.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridHPECL.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Orange header on each of the 25 columns.
        For f = 0 To 24 Step 1
            DataGridHPECL.Columns(f).HeaderCell().Style.BackColor = Color.Orange
        Next

        DataGridHPECL.ClearSelection()

        ' Status text and colours per row, taken from pcvalidado and the first PCCOMPLETADA
        ' column: S/N gets an orange tint, S/S a teal tint, and N/N text only. A null pcvalidado
        ' or any other combination leaves the status empty. Column lookup by name ignores case, so
        ' Estado finds the estado column.
        For Each fila As DataGridViewRow In DataGridHPECL.Rows
            If fila.Cells("pcvalidado").Value IsNot DBNull.Value Then
                If fila.Cells("pcvalidado").Value = "S" And fila.Cells("PCCOMPLETADA").Value = "N" Then
                    fila.Cells("PCSUBCLIENTE").Style.BackColor = Color.FromArgb(251, 185, 53)
                    fila.Cells("PCLIENTE").Style.BackColor = Color.FromArgb(251, 185, 53)
                    fila.Cells("PCCATEGORIA").Style.BackColor = Color.FromArgb(251, 185, 53)
                    fila.Cells("Estado").Value = "Solicitada a Privavia"
                End If
            End If
            If fila.Cells("pcvalidado").Value IsNot DBNull.Value Then
                If fila.Cells("pcvalidado").Value = "S" And fila.Cells("PCCOMPLETADA").Value = "S" Then
                    fila.Cells("PCSUBCLIENTE").Style.BackColor = Color.FromArgb(0, 178, 185)
                    fila.Cells("PCLIENTE").Style.BackColor = Color.FromArgb(0, 178, 185)
                    fila.Cells("PCCATEGORIA").Style.BackColor = Color.FromArgb(0, 178, 185)
                    fila.Cells("Estado").Value = "Confirmada por Privavia"
                End If
            End If
            If fila.Cells("pcvalidado").Value IsNot DBNull.Value Then
                If fila.Cells("pcvalidado").Value = "N" And fila.Cells("PCCOMPLETADA").Value = "N" Then
                    fila.Cells("Estado").Value = "Previsión"
                End If
            End If
        Next


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Ticking a box unticks the other three. Unticking raises their handlers, which do nothing
    ''' because their box is now clear, so the handlers do not loop.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2HPECL.CheckedChanged
        If Me.CheckBox2HPECL.Checked = True Then
            CheckBox1HPECL.Checked = False
            CheckBox3HPECL.Checked = False
            CheckBox4HPECL.Checked = False
        End If
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1HPECL.CheckedChanged
        If Me.CheckBox1HPECL.Checked = True Then
            CheckBox2HPECL.Checked = False
            CheckBox3HPECL.Checked = False
            CheckBox4HPECL.Checked = False
        End If
    End Sub
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3HPECL.CheckedChanged
        If Me.CheckBox3HPECL.Checked = True Then
            CheckBox1HPECL.Checked = False
            CheckBox2HPECL.Checked = False
            CheckBox4HPECL.Checked = False
        End If
    End Sub
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4HPECL.CheckedChanged
        If Me.CheckBox4HPECL.Checked = True Then
            CheckBox1HPECL.Checked = False
            CheckBox3HPECL.Checked = False
            CheckBox2HPECL.Checked = False
        End If
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2HPECL.SelectedIndexChanged
        Try
            ' Skips events raised while the combo is being bound, when SelectedValue is still the
            ' DataRowView, and skips an empty text. Any other error in this handler is dropped and
            ' the cursor is reset.
            If TypeOf ComboBox2HPECL.SelectedValue Is DataRowView Then
                Exit Sub
            Else
                If ComboBox2HPECL.Text = "" Then
                    Exit Sub
                End If

                CLI2 = ComboBox2HPECL.SelectedValue

                ' Reloads the categories for the new department with the load's query. The search
                ' fragments are not rebuilt, because the department reaches the search only
                ' through @subcliente.
                Dim Comando3 As New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cencli) AND (fcentr.ftcliente = @cliente) AND 
                                    (fcentr.ftempresa = @empresa) AND catego.cacodigo <> '0' and 
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
                Comando3.Parameters.AddWithValue("@cencli", ValorParametro(ComboBox2HPECL.SelectedValue))
                Comando3.Parameters.AddWithValue("@cliente", ValorParametro(ComboBox1HPECL.SelectedValue))
                Comando3.Parameters.AddWithValue("@empresa", ValorParametro(valorEmpresa))
                Comando3.Parameters.AddWithValue("@centro", ValorParametro(valorCentro))
                Dim da3 As New SqlDataAdapter(Comando3)
                Dim dt3 As New DataTable
                Try
                    da3.Fill(dt3)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ComboBox3HPECL
                    .DataSource = dt3
                    .DisplayMember = "canombre"
                    .ValueMember = "cacodigo"
                    .Select()
                End With
                CAT = ComboBox3HPECL.SelectedValue
                CATE = ComboBox3HPECL.Text
                CLI2 = ComboBox2HPECL.SelectedValue
                CLIE2 = ComboBox2HPECL.Text
            End If
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the zero-padded request number of the selected row into the label. With several rows
    ''' selected, the last one visited wins.
    ''' </summary>
    Private Sub DataGridVP_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridHPECL.RowHeaderMouseClick
        For Each fila As DataGridViewRow In DataGridHPECL.SelectedRows
            If fila.Selected = True Then
                Label8HPECL.Text = fila.Cells("IDPETCLI").Value
            End If
        Next
    End Sub

    ''' <summary>
    ''' Repeats the search's status painting after a header click, which sorts the grid, so the
    ''' marks are set on the rows in their new order. Both loops must stay identical.
    ''' </summary>
    Private Sub DataGridVP_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridHPECL.ColumnHeaderMouseClick
        For Each fila As DataGridViewRow In DataGridHPECL.Rows
            If fila.Cells("pcvalidado").Value IsNot DBNull.Value Then
                If fila.Cells("pcvalidado").Value = "S" And fila.Cells("PCCOMPLETADA").Value = "N" Then
                    fila.Cells("PCSUBCLIENTE").Style.BackColor = Color.FromArgb(251, 185, 53)
                    fila.Cells("PCLIENTE").Style.BackColor = Color.FromArgb(251, 185, 53)
                    fila.Cells("PCCATEGORIA").Style.BackColor = Color.FromArgb(251, 185, 53)
                    fila.Cells("Estado").Value = "Solicitada a Privavia"
                End If
            End If
            If fila.Cells("pcvalidado").Value IsNot DBNull.Value Then
                If fila.Cells("pcvalidado").Value = "S" And fila.Cells("PCCOMPLETADA").Value = "S" Then
                    fila.Cells("PCSUBCLIENTE").Style.BackColor = Color.FromArgb(0, 178, 185)
                    fila.Cells("PCLIENTE").Style.BackColor = Color.FromArgb(0, 178, 185)
                    fila.Cells("PCCATEGORIA").Style.BackColor = Color.FromArgb(0, 178, 185)
                    fila.Cells("Estado").Value = "Confirmada por Privavia"
                End If
            End If
            If fila.Cells("pcvalidado").Value IsNot DBNull.Value Then
                If fila.Cells("pcvalidado").Value = "N" And fila.Cells("PCCOMPLETADA").Value = "N" Then
                    fila.Cells("Estado").Value = "Previsión"
                End If
            End If
        Next

    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        ' Opens the address with the system's default handler.
        Process.Start("https://www.empresa.example")
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3HPECL.SelectedIndexChanged
        Try
            ' Keeps CAT and CATE in step with the chosen category, with the same binding guard as
            ' the other combos. Errors are dropped.
            If TypeOf ComboBox3HPECL.SelectedValue Is DataRowView Then
                Exit Sub
            Else
                If ComboBox3HPECL.Text = "" Then
                    Exit Sub
                End If
                CAT = ComboBox3HPECL.SelectedValue
                CATE = ComboBox3HPECL.Text
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter moves focus through client, department, category, start, end, location, group, project
    ''' and finally the search image. Setting Handled stops the key from reaching the control.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = ComboBox2HPECL
        End If
    End Sub
    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = ComboBox3HPECL
        End If
    End Sub
    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker1HPECL
        End If
    End Sub
    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2HPECL
        End If
    End Sub
    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = TextBox1HPECL
        End If
    End Sub
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = TextBox3HPECL
        End If
    End Sub
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3HPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = TextBoxproyHPECL
        End If
    End Sub

    Private Sub TextBoxproy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxproyHPECL.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = PictureBox2HPECL
        End If
    End Sub


    ''' <summary>
    ''' Reloads the departments for the new client and rebuilds the search fragments. Company and
    ''' centre are looked up for this client among the employee's assignments.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1HPECL.SelectedIndexChanged
        Try
            ' Same guard against binding-time events and empty text as the other combos.
            If TypeOf ComboBox1HPECL.SelectedValue Is DataRowView Then
                Exit Sub
            Else
                If ComboBox1HPECL.Text = "" Then

                    Exit Sub
                End If

                Cli = ComboBox1HPECL.SelectedValue
                CliE = ComboBox1HPECL.Text
                ' Company and centre of this client among the employee's assignments. With several
                ' rows, the last one read is kept.
                Dim CmdEmpCen As New SqlCommand("select distinct EMPRESA, centro from DETALLEEMPLEADOS where idempleado = @idempleado and IDCLIENTE = @cli", ConexionPrivavia)
                CmdEmpCen.Parameters.AddWithValue("@idempleado", ValorParametro(IDEmpleado))
                CmdEmpCen.Parameters.AddWithValue("@cli", ValorParametro(Cli))
                Dim daEmpCen As New SqlDataAdapter(CmdEmpCen)
                Dim dtEmpCen As New DataTable
                Try
                    daEmpCen.Fill(dtEmpCen)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                For i As Integer = 0 To dtEmpCen.Rows.Count - 1 Step 1
                    valorEmpresa = Convert.ToString(dtEmpCen.Rows(i).Item("EMPRESA"))
                    valorCentro = Convert.ToString(dtEmpCen.Rows(i).Item("centro"))
                Next
                cadenitaAVP2 = ""

                ' Unlike the load, the department list here uses a single client/company/centre
                ' group given as parameters.
                cadenitaAVP2 = " ( clientes.clcodigo = @cli
                            and clempresa = @empresa and cclcentro = @centro)"


                Dim Comando2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaAVP2 & ")  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cclnombre", ConexionSYDANIA)
                Comando2.Parameters.AddWithValue("@cli", ValorParametro(Cli))
                Comando2.Parameters.AddWithValue("@empresa", ValorParametro(valorEmpresa))
                Comando2.Parameters.AddWithValue("@centro", ValorParametro(valorCentro))

                Dim da2 As New SqlDataAdapter(Comando2)
                Dim dt2 As New DataTable
                Try
                    da2.Fill(dt2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Fragments are rebuilt from scratch. Company and centre now come from
                ' valorEmpresa and valorCentro for every department instead of from each row.
                cadenacliysub = ""
                cadenacliysub2 = ""

                With ComboBox2HPECL
                    .DataSource = dt2
                    .DisplayMember = "CCLNOMBRE"
                    .ValueMember = "cclCENTROCLIENTE"
                    .Select()
                End With


                CLI2 = ComboBox2HPECL.SelectedValue
                CLIE2 = ComboBox2HPECL.Text
                For i As Integer = 0 To dt2.Rows.Count - 1 Step 1
                    Dim CentCli8 = Convert.ToString(dt2.Rows(i).Item("cclcentrocliente"))
                    Dim Cliente8 = Cli
                    Dim Empre8 = valorEmpresa
                    Dim Cent8 = valorCentro
                    If cadenacliysub = "" Then
                        cadenacliysub = " PCIDSUBCLIENTE = '" + CentCli8 + "'"
                        cadenacliysub2 = " and PCIDCLIENTE = '" + Cliente8 + "' and PCEMPRESA = '" + Empre8 + "' and PCCENTRO = '" + Cent8 + "'"
                    Else
                        cadenacliysub = cadenacliysub & " OR PCIDSUBCLIENTE = '" & CentCli8 & "'"


                    End If


                Next
                ' Same wrap rule as the load: parentheses only around a non-empty list, otherwise
                ' the parameterised client/company/centre condition.
                If cadenacliysub <> "" Then
                    cadenacliysub = " AND (" & cadenacliysub & ")"
                Else
                    cadenacliysub2 = " and PCIDCLIENTE = @pcidcliente and PCEMPRESA = @pcempresa and PCCENTRO = @pccentro"
                End If
            End If
        Catch ex As Exception
            ' Errors are swallowed here, and execution goes on to clear the grid.
            Dim va1 = 1
            va1 = 0
        End Try

        ' Removes the previous client's results so the grid never shows requests that no longer
        ' match the combos. After a search, this is the dt4R table.
        dtLimpia = DataGridHPECL.DataSource
        If Not (dtLimpia Is Nothing) Then
            dtLimpia.Rows.Clear()
        End If
        Me.Cursor = Cursors.Default


    End Sub


End Class
