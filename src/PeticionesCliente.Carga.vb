' Builds the customer-request screen. It starts from the employee's clients, then lists the
' centres of the chosen client and the categories of the chosen centre, and fills two grids of
' open requests: validated and not yet validated. Load chains these queries through shared fields.
' Cli, valorEmpresa and valorCentro are set first, then the filter strings cadenacliysub and
' cadenacliysub2 and the list valoresCentros. ParametrosFiltro must run after that, on each
' request query, so the placeholders pasted into the SQL get values. The date handler keeps the
' end date from falling before the start date.
Imports System.Data.SqlClient
Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    Private Sub PeticionesCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each early Exit Sub below first puts the cursor back to Default; without that the form
        ' would stay showing the wait cursor after a failed step.
        Me.Cursor = Cursors.WaitCursor
        ' Lists each client of the employee once, by code and name. The joins keep only clients
        ' with a matching centre assignment. The database name is "no3" followed by ModoSG, so
        ' ModoSG picks which database the client and centre tables come from.
        Dim squery As New SqlCommand("select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado", ConexionPrivavia)
        ' Appending "" sends an empty string when IDEMPLEADO is Nothing, so the parameter always
        ' carries a string value.
        squery.Parameters.AddWithValue("@idempleado", IDEMPLEADO & "")
        Dim dp As New System.Data.SqlClient.SqlDataAdapter(sQuery)
        Dim dS As New DataTable
        Try
            dp.Fill(dS)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no clients, Load stops before any combo or grid is bound, so the form stays empty.
        If dS.Rows.Count = 0 Then
            MsgBox("No tienes clientes asociados, habla con el servicio tecnico para que los asignen", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Uses the same joins as the first query but keeps subclient, company and centre, so one
        ' client can give several rows. For example, a client assigned under two centres gives two
        ' rows here and one row in dS.
        Dim sQuery10 As New SqlCommand("select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado", ConexionPrivavia)
        sQuery10.Parameters.AddWithValue("@idempleado", IDEMPLEADO & "")
        Dim dpC As New System.Data.SqlClient.SqlDataAdapter(sQuery10)
        Dim dSc As New DataTable
        Try
            dpC.Fill(dSc)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim id = ComboBox1NPC
        ' Binding a non-empty table selects its first row, so Cli and CliE, read right after, hold
        ' the first client's code and name.
        id.DataSource = dS
        id.DisplayMember = "CLNOMBRE"
        id.ValueMember = "clcodigo"
        id.Select()
        id = Nothing
        ' Cli is the client the loop below matches on, and it is what ParametrosFiltro sends as
        ' @pcidcliente.
        Cli = ComboBox1NPC.SelectedValue
        CliE = ComboBox1NPC.Text
        Dim dtCli As Integer = dSc.Rows.Count - 1
        Dim rowcli As Integer
        For rowcli = 0 To dtCli
            ' Both sides are converted to text, so the client code is compared as a string.
            If Cli = Convert.ToString(dSc.Rows(rowcli)("clcodigo")) Then
                ' The check needs cadenitaA to be empty on entry: the first match opens the filter
                ' without "or", and each later match adds " or (...)". Two matching rows give "(A)
                ' or (B)".
                If cadenitaA = "" Then
                    cadenitaA = " (cclCENTROCLIENTE = '" & Convert.ToString(dSc.Rows(rowcli)("cclcentrocliente")) & "' and clientes.clcodigo = '" & Convert.ToString(dSc.Rows(rowcli)("clcodigo")) & "'
                            and clempresa = '" & Convert.ToString(dSc.Rows(rowcli)("empresa")) & "' and cclcentro = '" & Convert.ToString(dSc.Rows(rowcli)("centro")) & "')"
                Else
                    cadenitaA = cadenitaA & " or (cclCENTROCLIENTE = '" & Convert.ToString(dSc.Rows(rowcli)("cclcentrocliente")) & "' and clientes.clcodigo = '" & Convert.ToString(dSc.Rows(rowcli)("clcodigo")) & "'
                            and clempresa = '" & Convert.ToString(dSc.Rows(rowcli)("empresa")) & "' and cclcentro = '" & Convert.ToString(dSc.Rows(rowcli)("centro")) & "')"
                End If
                ' When the client has several rows, the last matching row sets the company and
                ' centre, which the selected centre replaces before the category query.
                valorEmpresa = Convert.ToString(dSc.Rows(rowcli)("empresa"))
                valorCentro = Convert.ToString(dSc.Rows(rowcli)("centro"))
            End If
        Next
        ' cadenitaA has at least one row for the selected client, since the employee has clients.
        Dim sQuery14 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,clempresa,clcentro,clcodigo FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaA & ")  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' Reads from ConexionSYDANIA the centres of the client's subclient combinations. It drops
        ' blocked centres (cclbloqueado not 'N' and not null) and centres whose names are in the
        ' listed placeholder values or contain NO VALE or NOOO.
        Dim dpA As New System.Data.SqlClient.SqlDataAdapter(sQuery14)
        Dim dSA As New DataTable
        Try
            dpA.Fill(dSA)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Emptying the strings here lets the next Load start from nothing. The = "" tests above
        ' and below depend on that; otherwise a new run would append to the previous filter.
        cadenitaA = ""
        cadenacliysub = ""
        cadenacliysub2 = ""
        ' Clearing the list restarts the @cc numbering at 0, so the placeholder names match the
        ' list indexes that ParametrosFiltro turns into parameter names.
        valoresCentros.Clear()
        Dim dt5 As Integer = dSA.Rows.Count - 1
        Dim Rowcenit As Integer
        Dim sql1, sql3, sql4 As String
        For Rowcenit = 0 To dt5
            sql1 = Convert.ToString(dSA.Rows(Rowcenit)("cclcentrocliente"))
            sql3 = Convert.ToString(dSA.Rows(Rowcenit)("clempresa"))
            sql4 = Convert.ToString(dSA.Rows(Rowcenit)("clcentro"))
            ' Each centre row adds its own subclient, company and centre alternative: the first row's
            ' values are @cc0, @cc1 and @cc2, the next row's @cc3 to @cc5 (ParametrosFiltro).
            Dim n As Integer = valoresCentros.Count
            ' n is read before AddRange, so each triple's placeholder numbers equal its list
            ' positions. Row 0 gives n=0 and row 1 gives n=3.
            valoresCentros.AddRange({sql1, sql3, sql4})
            If cadenacliysub = "" Then
                cadenacliysub = " (PCIDSUBCLIENTE = @cc" & n & " and PCEMPRESA = @cc" & (n + 1) & " and PCCENTRO = @cc" & (n + 2) & ")"
                ' The client is the same for every centre row.
                cadenacliysub2 = " and PCIDCLIENTE = @pcidcliente"
            Else
                cadenacliysub = cadenacliysub & " OR (PCIDSUBCLIENTE = @cc" & n & " and PCEMPRESA = @cc" & (n + 1) & " and PCCENTRO = @cc" & (n + 2) & ")"
            End If
        Next
        ' The parentheses keep the OR chain from escaping the AND conditions, giving for example "
        ' AND ( (PCIDSUBCLIENTE = @cc0 and ...) OR (PCIDSUBCLIENTE = @cc3 and ...))". With no centre
        ' rows only the client, company and centre filter applies.
        If Not cadenacliysub = "" Then
            cadenacliysub = " AND (" & cadenacliysub & ")"
        Else
            ' With no centre rows, the filter uses @pcempresa and @pccentro. These then hold the
            ' values from the client loop above (its last matching row), because the combo check
            ' below leaves them unchanged when there is no centre.
            cadenacliysub2 = " and PCIDCLIENTE = @pcidcliente and PCEMPRESA = @pcempresa and PCCENTRO = @pccentro"
        End If
        Dim id2 = ComboBox2NPC
        ' The combo is bound to dSA in its own row order, so its SelectedIndex is also the dSA row
        ' index used below.
        id2.DataSource = dSA
        id2.DisplayMember = "CCLNOMBRE"
        id2.ValueMember = "cclCENTROCLIENTE"
        id2.Select()
        id2 = Nothing
        ' CLI2 and CLIE2 are the code and name of the first centre, or Nothing and "" when there
        ' is none.
        CLI2 = ComboBox2NPC.SelectedValue
        CLIE2 = ComboBox2NPC.Text
        ' An empty centre list gives SelectedIndex -1, and reading that row would fail. This check
        ' keeps the company and centre from the client loop instead.
        If ComboBox2NPC.SelectedIndex >= 0 Then
            valorEmpresa = Convert.ToString(dSA.Rows(ComboBox2NPC.SelectedIndex)("clempresa"))
            valorCentro = Convert.ToString(dSA.Rows(ComboBox2NPC.SelectedIndex)("clcentro"))
        End If
        ' Lists the categories linked in fcentr to the selected centre, client, company and
        ' centre, leaving out category code '0'.
        Dim sQuery3 As New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @ftcencli) AND (fcentr.ftcliente = @ftcliente) AND 
                                    (fcentr.ftempresa = @ftempresa) AND catego.cacodigo <> '0' and 
                                    (fcentr.ftcentro = @ftcentro)", ConexionSYDANIA)
        ' Appending "" turns a missing selection into an empty string, so the query still runs and
        ' simply matches no categories.
        sQuery3.Parameters.AddWithValue("@ftcencli", ComboBox2NPC.SelectedValue & "")
        sQuery3.Parameters.AddWithValue("@ftcliente", ComboBox1NPC.SelectedValue & "")
        sQuery3.Parameters.AddWithValue("@ftempresa", valorEmpresa & "")
        sQuery3.Parameters.AddWithValue("@ftcentro", valorCentro & "")
        Dim dpC3 As New System.Data.SqlClient.SqlDataAdapter(sQuery3)
        Dim dSc3 As New DataTable
        Try
            dpC3.Fill(dSc3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim id3 = ComboBox3NPC
        id3.DataSource = dSc3
        id3.DisplayMember = "canombre"
        id3.ValueMember = "cacodigo"
        id3.Select()
        id3 = Nothing
        ' CAT and CATE take the first category's code and name, or nothing when the centre has
        ' none.
        CAT = ComboBox3NPC.SelectedValue
        CATE = ComboBox3NPC.Text
        Try
            ' Takes the date and time from the database server rather than the local machine. TOP
            ' 1 over Restauracion only serves to return a single row.
            Dim sQueryfecha As New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM Restauracion ", ConexionPrivavia)
            Dim dtFECHA As New DataTable
            Dim dpFECHA As New System.Data.SqlClient.SqlDataAdapter(sQueryfecha)
            Try
                dpFECHA.Fill(dtFECHA)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Stored as text in the current culture's date format. The date handler later reads
            ' this text by character positions.
            FECHASERVER = Convert.ToString(dtFECHA.Rows(0)("FECHASERVER"))
            ' Validated ('S') and not completed requests, newest start date first. IDPETCLI is
            ' left-padded with zeros to eight characters, so 123 becomes "00000123". The client
            ' and centre filter strings built above are pasted in, and their placeholders get
            ' values in the next step.
            Dim sQuery8 As New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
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
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where  pcvalidado = 'S' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & " ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
            ' A SqlParameter belongs to one command only. ParametrosFiltro creates new parameter
            ' objects on each call, so each request query gets its own call.
            ParametrosFiltro(sQuery8)
            Dim dp7 As New System.Data.SqlClient.SqlDataAdapter(sQuery8)
            Try
                ' Fills the field dt4R rather than a local table, so the validated list stays
                ' reachable outside Load.
                dp7.Fill(dt4R)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The label shows how many validated open requests were found.
            Label3NPC.Text = dt4R.Rows.Count
            DataGridsolicitados.DataSource = dt4R
            ' Grid columns are set by position, so their meaning follows the SELECT order. Columns
            ' 0 to 15 run from number to group; 16 to 22 are the ids, company, centre and category
            ' type. Reordering or adding SELECT columns shifts every index here.
            DataGridsolicitados.Columns(0).HeaderText = "Nº"
            DataGridsolicitados.Columns(0).Width = 60
            DataGridsolicitados.Columns(1).HeaderText = "Centro"
            DataGridsolicitados.Columns(1).Width = 180
            DataGridsolicitados.Columns(2).HeaderText = "Departamento"
            DataGridsolicitados.Columns(2).Width = 180
            DataGridsolicitados.Columns(3).HeaderText = "Categoria"
            DataGridsolicitados.Columns(3).Width = 160
            DataGridsolicitados.Columns(4).HeaderText = "Inicio"
            DataGridsolicitados.Columns(4).Width = 80
            DataGridsolicitados.Columns(5).HeaderText = "Fin"
            DataGridsolicitados.Columns(5).Width = 80
            DataGridsolicitados.Columns(6).HeaderText = "Entrada"
            DataGridsolicitados.Columns(6).Width = 50
            DataGridsolicitados.Columns(7).HeaderText = "Salida"
            DataGridsolicitados.Columns(7).Width = 50
            DataGridsolicitados.Columns(8).HeaderText = "Horas"
            DataGridsolicitados.Columns(8).Width = 50
            DataGridsolicitados.Columns(9).HeaderText = "Cant"
            DataGridsolicitados.Columns(9).Width = 35
            DataGridsolicitados.Columns(10).HeaderText = "Fecha Pet."
            DataGridsolicitados.Columns(10).Width = 100
            DataGridsolicitados.Columns(11).HeaderText = "Observaciones"
            DataGridsolicitados.Columns(11).Width = 150
            ' Column 12 is PCCOMPLETADA and column 13 is PCPROYECTO; both are hidden.
            DataGridsolicitados.Columns(12).Visible = False
            DataGridsolicitados.Columns(13).Visible = False
            DataGridsolicitados.Columns(14).HeaderText = "Ubicación"
            DataGridsolicitados.Columns(14).Width = 150
            DataGridsolicitados.Columns(15).HeaderText = "Grupo"
            DataGridsolicitados.Columns(15).Width = 150
            DataGridsolicitados.Columns(16).Visible = False
            DataGridsolicitados.Columns(17).Visible = False
            DataGridsolicitados.Columns(18).Visible = False
            DataGridsolicitados.Columns(19).Visible = False
            DataGridsolicitados.Columns(20).Visible = False
            DataGridsolicitados.Columns(21).Visible = False
            DataGridsolicitados.Columns(22).Visible = False


            ' The colour loop covers columns 0 to 21; column 22 is hidden anyway.
            For i = 0 To 21
                DataGridsolicitados.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next


            ' Runs the same column list and filter with pcvalidado = 'N', which gives the requests
            ' still awaiting validation. The grid set-up below therefore uses the same indexes.
            Dim sQueryPC As New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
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
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where   pcvalidado = 'N' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & "  ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
            ' Gives this command its own copies of the same filter values.
            ParametrosFiltro(sQueryPC)
            Dim dpPC As New System.Data.SqlClient.SqlDataAdapter(sQueryPC)
            Dim dSPC As New DataTable
            Try
                dpPC.Fill(dSPC)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim cuentacount As Integer
            cuentacount = dSPC.Rows.Count
            ' Uses the same layout as the validated grid, because both queries return the same
            ' columns in the same order.
            DataGridViewPC.DataSource = dSPC
            DataGridViewPC.Columns(0).HeaderText = "Nº"
            DataGridViewPC.Columns(0).Width = 60
            DataGridViewPC.Columns(1).HeaderText = "Centro"
            DataGridViewPC.Columns(1).Width = 180
            DataGridViewPC.Columns(2).HeaderText = "Departamento"
            DataGridViewPC.Columns(2).Width = 180
            DataGridViewPC.Columns(3).HeaderText = "Categoria"
            DataGridViewPC.Columns(3).Width = 160
            DataGridViewPC.Columns(4).HeaderText = "Inicio"
            DataGridViewPC.Columns(4).Width = 80
            DataGridViewPC.Columns(5).HeaderText = "Fin"
            DataGridViewPC.Columns(5).Width = 80
            DataGridViewPC.Columns(6).HeaderText = "Entrada"
            DataGridViewPC.Columns(6).Width = 50
            DataGridViewPC.Columns(7).HeaderText = "Salida"
            DataGridViewPC.Columns(7).Width = 50
            DataGridViewPC.Columns(8).HeaderText = "Horas"
            DataGridViewPC.Columns(8).Width = 50
            DataGridViewPC.Columns(9).HeaderText = "Cant"
            DataGridViewPC.Columns(9).Width = 35
            DataGridViewPC.Columns(10).HeaderText = "Fecha Pet."
            DataGridViewPC.Columns(10).Width = 100
            DataGridViewPC.Columns(11).HeaderText = "Observaciones"
            DataGridViewPC.Columns(11).Width = 150
            DataGridViewPC.Columns(12).Visible = False
            DataGridViewPC.Columns(13).Visible = False
            DataGridViewPC.Columns(14).HeaderText = "Ubicación"
            DataGridViewPC.Columns(14).Width = 150
            DataGridViewPC.Columns(15).HeaderText = "Grupo"
            DataGridViewPC.Columns(15).Width = 150
            DataGridViewPC.Columns(16).Visible = False
            DataGridViewPC.Columns(17).Visible = False
            DataGridViewPC.Columns(18).Visible = False
            DataGridViewPC.Columns(19).Visible = False
            DataGridViewPC.Columns(20).Visible = False
            DataGridViewPC.Columns(21).Visible = False
            DataGridViewPC.Columns(22).Visible = False

            For i = 0 To 21
                DataGridViewPC.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Throw ex
        End Try
        ' Clearing the selection leaves both grids without a highlighted row after binding.
        DataGridsolicitados.ClearSelection()
        DataGridViewPC.ClearSelection()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1NPC.ValueChanged
        ' Mid on a Date first turns it into text in the current culture. These positions expect
        ' dd/MM/yyyy: "05/03/2024" gives day 05, month 03 and year 2024.
        Dim sDiaconsulta As String = Mid(DateTimePicker1NPC.Value, 1, 2)
        Dim sHastaconsulta As String = Mid(DateTimePicker2NPC.Value, 1, 2)
        Dim sMesconsulta As String = Mid(DateTimePicker1NPC.Value, 4, 2)
        Dim sMesHastaconsulta As String = Mid(DateTimePicker2NPC.Value, 4, 2)
        Dim sAnoconsulta As String = Mid(DateTimePicker1NPC.Value, 7, 4)
        Dim sHastAnoconsulta As String = Mid(DateTimePicker2NPC.Value, 7, 4)
        Dim IDFECHAPET As Integer
        IDFECHAPET = sDiaconsulta & sMesconsulta & sAnoconsulta
        ' USUARIOTXT holds the start date as dd/MM/yyyy.
        USUARIOTXT = ""
        USUARIOTXT = (sDiaconsulta & "/" & sMesconsulta & "/" & sAnoconsulta)
        ' In yyyyMMdd form, comparing the text also compares the dates. For example, "20240305" (5
        ' March) is less than "20240401" (1 April).
        FechaSalida2 = sAnoconsulta & sMesconsulta & sDiaconsulta
        FechaSalida3 = sHastAnoconsulta & sMesHastaconsulta & sHastaconsulta
        ' When the start date is after the end date, the end picker moves to the start date. After
        ' this branch FechaSalida2 holds dd/MM/yyyy text, not yyyyMMdd.
        If FechaSalida2 > FechaSalida3 Then
            FechaSalida2 = sDiaconsulta & "/" & sMesconsulta & "/" & sAnoconsulta
            DateTimePicker2NPC.Value = FechaSalida2
        End If
        sDiaconsulta = Mid(FECHASERVER, 1, 2)
        sMesconsulta = Mid(FECHASERVER, 4, 2)
        sAnoconsulta = Mid(FECHASERVER, 7, 4)
        Dim IDFECHASERVER As Integer
        IDFECHASERVER = sDiaconsulta & sMesconsulta & sAnoconsulta
    End Sub

    ''' <summary>
    ''' The values of the centre alternatives Load writes into cadenacliysub, three a centre:
    ''' subclient, company and centre. ComboBox1NPC's handler writes its filter without them and
    ''' empties the list.
    ''' </summary>
    Dim valoresCentros As New List(Of String)

    ''' <summary>
    ''' Gives a request query that pastes cadenacliysub and cadenacliysub2 the values of their
    ''' names: the client, company and centre, and the @ccN of each centre alternative.
    ''' </summary>
    Private Sub ParametrosFiltro(comando As SqlCommand)
        ' These three are added on every call. Only the no-centre form of cadenacliysub2 uses
        ' @pcempresa and @pccentro; @pcidcliente appears in both forms.
        comando.Parameters.AddWithValue("@pcidcliente", Cli & "")
        comando.Parameters.AddWithValue("@pcempresa", valorEmpresa & "")
        comando.Parameters.AddWithValue("@pccentro", valorCentro & "")
        ' The names @cc0, @cc1 and so on come from the list index. Load wrote the same numbers
        ' into cadenacliysub, so each placeholder gets the value stored at its position.
        For i = 0 To valoresCentros.Count - 1
            comando.Parameters.AddWithValue("@cc" & i, valoresCentros(i))
        Next
    End Sub
End Class
