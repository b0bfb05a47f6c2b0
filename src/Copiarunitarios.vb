' Copies unit-rate rows of the ucentr table (unit codes 600 to 950) from a source client and
' sub-client to a target client and sub-client, and recalculates weight, ratio and hours in the
' pisos table from the open rates. Each side keeps its key in four form fields: Pemp, Pcen, Pcli
' and PSubC for the source, and PempE, PcenE, PcliE and PSubCe for the target. These are set in
' order by the company and city combos, by the client search (by name or by code) and by the
' sub-client combo. Each search button loads that side's open rows into its own grid and
' DataTable, where rows can be ticked and filtered by name. The copy deletes the target's open
' rows and inserts the ticked source rows in one transaction; the pisos update previews its
' changes in frmPisosPreview and writes only after that dialog returns OK.
Imports System.Data.SqlClient
Public Class Copiarunitarios
    ''' <summary>
    ''' Holds whatever table a grid was bound to before a reload, so its rows can be cleared before
    ''' the grid gets a new DataTable.
    ''' </summary>
    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' Checkbox column named "Sel" for the source grid; the same instance is re-inserted at index 0
    ''' after each reload clears the grid's columns.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Checkbox column named "Sel2" for the target grid, reused on each reload like celda.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Source company code. Like the other key fields it has no declared type, so it holds an
    ''' Integer at first and a String after a combo sets it, and it is both concatenated into SQL
    ''' text and passed through Convert.ToString as a parameter.
    ''' </summary>
    Dim Pemp = 1
    Dim Pcen = 1
    Dim Pcli = 0
    ''' <summary>
    ''' Source sub-client code; 1 is also the value it falls back to when the sub-client combo has
    ''' no selection.
    ''' </summary>
    Dim PSubC = 1
    Dim PCat = 0
    ''' <summary>
    ''' The four fields from here on are the target-side counterparts of Pemp, Pcen, Pcli and PSubC,
    ''' used by the target search, the delete and insert of the copy, and the default pisos filter.
    ''' </summary>
    Dim PempE = 1
    Dim PcenE = 1
    Dim PcliE = 0
    Dim PSubCe As Object = 1

    ''' <summary>
    ''' Shared connections are never opened here: the data adapters open and close them around each
    ''' Fill, and the pisos routine opens and closes ConexionPrivavia by hand around each command.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim dtCategorias As DataTable
    ''' <summary>
    ''' Rows last loaded for the source grid; the copy reads the ticked ones, and TextBoxBUnit
    ''' filters them through DefaultView.
    ''' </summary>
    Private dtUnitariosBase As DataTable
    ''' <summary>
    ''' Rows last loaded for the target grid, filtered by TextBox3.
    ''' </summary>
    Private dtUnitariosUnit As DataTable
    ''' <summary>
    ''' Names the checkbox columns and applies the starting text of both company combos, so the key
    ''' fields and city lists match what the form shows before any selection event fires.
    ''' </summary>
    Private Sub PropagarUcentro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30

        celda2.Name = "Sel2"
        celda2.HeaderText = "Sel"
        celda2.Width = 30
        Cursor = Cursors.WaitCursor


        Cursor = Cursors.Default


        ' Same mapping as ComboBox6_SelectedIndexChanged: each company option fixes Pemp and
        ' either hides the city combo with centre "1" or fills it with that company's cities and a
        ' default.
        Select Case ComboBoxPEmp.Text
            Case "OUTSOURCING"
                Pemp = "3"
                LabelDel.Visible = False
                ComboBoxPcent.Visible = False
                Pcen = "1"
                ComboBoxPcent.Text = "Madrid"
            Case "ALDETALLE"
                Pemp = "5"
                LabelDel.Visible = True
                ComboBoxPcent.Visible = True
                ComboBoxPcent.Items.Clear()
                ComboBoxPcent.Items.Add("Madrid")
                ComboBoxPcent.Items.Add("Malaga")
                ComboBoxPcent.Items.Add("Sevilla")
                ComboBoxPcent.Items.Add("Valencia")
                ComboBoxPcent.Text = "Madrid"
                Pcen = 1

            Case "GALVONOR"
                Pemp = "6"
                LabelDel.Visible = False
                ComboBoxPcent.Visible = False
                Pcen = "1"
                ComboBoxPcent.Text = "Madrid"
            Case "HORECA"
                Pemp = "9"
                LabelDel.Visible = True
                ComboBoxPcent.Visible = True
                Pcen = "8"
                ComboBoxPcent.Items.Clear()
                ComboBoxPcent.Items.Add("Barcelona")
                ComboBoxPcent.Items.Add("Bilbao")
                ComboBoxPcent.Text = "Barcelona"
        End Select

        ' Only the "ETT" option is handled for the target: PempE becomes "1" and ComboBox3 gets
        ' the full city list, starting at Madrid with PcenE 1.
        Select Case ComboBox2.Text
            Case "ETT"
                PempE = "1"
                LabelDel.Visible = True
                ComboBox3.Visible = True
                ComboBox3.Items.Clear()
                ComboBox3.Items.Add("Madrid")
                ComboBox3.Items.Add("Malaga")
                ComboBox3.Items.Add("Sevilla")
                ComboBox3.Items.Add("Bilbao")
                ComboBox3.Items.Add("Barcelona")
                ComboBox3.Items.Add("Valencia")
                ComboBox3.Items.Add("Guadalajara")
                ComboBox3.Text = "Madrid"
                PcenE = 1
        End Select

    End Sub

    ''' <summary>
    ''' Source search button: needs a client code in TextBox11VERF, refreshes Pcen from the visible
    ''' city, then reloads the source grid.
    ''' </summary>
    Private Sub PictureBox2CCF_Click(sender As Object, e As EventArgs) Handles PictureBox2CCF.Click

        'BOTON BUSCAR PARA EL DATAGRID
        If TextBox11VERF.Text = "" Then
            MsgBox("Falta poner el cliente", vbInformation)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Text that matches no case leaves Pcen as it was.
        Select Case ComboBoxPcent.Text
            Case "Madrid"
                Pcen = "1"
            Case "Guadalajara"
                Pcen = "19"
            Case "Malaga"
                Pcen = "2"
            Case "Sevilla"
                Pcen = "3"
            Case "Barcelona"
                Pcen = "8"
            Case "Bilbao"
                Pcen = "48"
            Case "Valencia"
                Pcen = "46"
        End Select

        RellenaDatagrid()

    End Sub
    ''' <summary>
    ''' Loads the open rate rows of the source key (Pemp, Pcen, Pcli, PSubC) into dtUnitariosBase
    ''' and rebinds DataGridViewBase, with the "Sel" checkbox column first. Rows are those with no
    ''' end date (utffinal null), sorted by category then unit code.
    ''' </summary>
    Private Function RellenaDatagrid()

        Cursor = Cursors.WaitCursor

        ' Repeats the city-to-code mapping so the query uses the visible city even if no
        ' SelectedIndexChanged event fired.
        Select Case ComboBoxPcent.Text
            Case "Madrid"
                Pcen = "1"
            Case "Guadalajara"
                Pcen = "19"
            Case "Malaga"
                Pcen = "2"
            Case "Sevilla"
                Pcen = "3"
            Case "Barcelona"
                Pcen = "8"
            Case "Bilbao"
                Pcen = "48"
            Case "Valencia"
                Pcen = "46"
        End Select

        ' Opened before the Try, so a failed Open leaves the handler without reaching the Finally
        ' and with the wait cursor still showing.
        Dim ConexionPrivaviaDatosCentro As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            ConexionPrivaviaDatosCentro.Open()
        Try
            ' The key values are joined into the SQL text as they stand. The range test is on
            ' vucodigo from the joined valuni table, so rows with no valuni match have a null code
            ' and are dropped despite the LEFT JOIN. The column aliases Cat, Tip, unitario,
            ' Nombre, Fin, val and fac are the names read later by the copy and the name filter.
            Dim CentrodatosPrivavia As Object = "SELECT [utcategoria] as Cat,[uttiposal] as Tip,[utunitario] as unitario,vunombre as Nombre,[utfinicio],[utffinal] as Fin,[utvalor] as val
        ,[utconcfact] as fac,[utporinc],[utpropio],[utporindemn],[utimpcpd],[utimplab]
        FROM [no3001].[dbo].[ucentr]
        LEFT JOIN NO3001.DBO.valuni ON utunitario = vucodigo
        where utempresa = " & Pemp & " and utcentro = " & Pcen & " and utcliente = " & Pcli & " and utffinal is null and utcencli = " & PSubC & "
         and (vucodigo >= 600 and vucodigo <= 950)
        order by utcategoria,utunitario"
            Dim STTareasPrivavia As New SqlCommand(CentrodatosPrivavia, ConexionPrivaviaDatosCentro)
            Dim SDTareasPrivavia As New SqlDataAdapter(STTareasPrivavia)
            ' A fresh DataTable each time, so any filter set on the old table's DefaultView does
            ' not carry over.
            dtUnitariosBase = New DataTable

        ' Emptying the table that is still bound clears the grid before the new table is attached.
        dtLimpia2 = DataGridViewBase.DataSource
        If Not dtLimpia2 Is Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        SDTareasPrivavia.Fill(dtUnitariosBase)
        DataGridViewBase.Columns.Clear()
        DataGridViewBase.DataSource = dtUnitariosBase
        DataGridViewBase.Columns.Insert(0, celda)
        ' Count taken from the DataTable, so it is the number of rows returned by the query.
        LabelBase.Text = dtUnitariosBase.Rows.Count()

        Finally
        ConexionPrivaviaDatosCentro.Close()
        End Try
        Cursor = Cursors.Default
    End Function
    ''' <summary>
    ''' Target twin of RellenaDatagrid: the same query keyed on PempE, PcenE, PcliE and PSubCe,
    ''' loaded into dtUnitariosUnit and bound to DataGridViewunit with the "Sel2" column.
    ''' </summary>
    Private Function RellenaDatagridETT()

        Cursor = Cursors.WaitCursor

        Select Case ComboBox3.Text
            Case "Madrid"
                PcenE = "1"
            Case "Guadalajara"
                PcenE = "19"
            Case "Malaga"
                PcenE = "2"
            Case "Sevilla"
                PcenE = "3"
            Case "Barcelona"
                PcenE = "8"
            Case "Bilbao"
                PcenE = "48"
            Case "Valencia"
                PcenE = "46"
        End Select

        Dim ConexionPrivaviaDatosCentro As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivaviaDatosCentro.Open()
        Try
        Dim CentrodatosPrivavia As Object = "SELECT [utcategoria] as Cat,[uttiposal] as Tip,[utunitario] as unitario,vunombre as Nombre,[utfinicio],[utffinal] as Fin,[utvalor] as val
        ,[utconcfact] as fac,[utporinc],[utpropio],[utporindemn],[utimpcpd],[utimplab]
        FROM [no3001].[dbo].[ucentr]
        LEFT JOIN NO3001.DBO.valuni ON utunitario = vucodigo
        where utempresa = " & PempE & " and utcentro = " & PcenE & " and utcliente = " & PcliE & " and utffinal is null and utcencli = " & PSubCe & "
         and (vucodigo >= 600 and vucodigo <= 950)
        order by utcategoria,utunitario"
        Dim STTareasPrivavia As New SqlCommand(CentrodatosPrivavia, ConexionPrivaviaDatosCentro)
        Dim SDTareasPrivavia As New SqlDataAdapter(STTareasPrivavia)
        dtUnitariosUnit = New DataTable

        dtLimpia2 = DataGridViewunit.DataSource
        If Not dtLimpia2 Is Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        SDTareasPrivavia.Fill(dtUnitariosUnit)
        DataGridViewunit.Columns.Clear()
        DataGridViewunit.DataSource = dtUnitariosUnit
        DataGridViewunit.Columns.Insert(0, celda2)
        ' Counted from the grid rather than the table, so it also counts a new-row placeholder
        ' when the grid shows one.
        LabelETT.Text = DataGridViewunit.Rows.Count()

        Finally
        ConexionPrivaviaDatosCentro.Close()
        End Try
        Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Inverts every tick in the source grid rather than setting them all. For example, with 5 rows
    ''' of which 2 are ticked, 3 end up ticked and LabelAsig2 shows 3.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        Dim seleccionados As Integer = 0

        For Each row As DataGridViewRow In DataGridViewBase.Rows
            If row.IsNewRow Then Continue For

            ' Cells never clicked hold Nothing, and a column re-inserted after a reload starts
            ' with Nothing in every row, so an empty or unparsable cell counts as unticked before
            ' it is inverted.
            Dim cellValue = row.Cells("Sel").Value
            Dim isChecked As Boolean = False

            If cellValue IsNot Nothing AndAlso Not cellValue Is DBNull.Value Then
                Boolean.TryParse(Convert.ToString(cellValue), isChecked)
            End If

            ' Invertimos el estado (marcar si estaba desmarcado y viceversa)
            isChecked = Not isChecked
            row.Cells("Sel").Value = isChecked

            ' Sumamos si ahora está marcado
            If isChecked Then seleccionados += 1
        Next

        LabelAsig2.Text = seleccionados.ToString()
        DataGridViewBase.Refresh()
    End Sub

    ''' <summary>
    ''' Counts source rows whose "Sel" value parses as True and shows the count in LabelAsig2;
    ''' Nothing, DBNull and unparsable values count as unticked.
    ''' </summary>
    Private Sub RecalculateCuantosSelecU()

        Dim seleccionados As Integer = 0

        For Each row As DataGridViewRow In DataGridViewBase.Rows
            If row.IsNewRow Then Continue For

            Dim cellValue As Object = row.Cells("Sel").Value

            If cellValue Is Nothing OrElse cellValue Is DBNull.Value Then
                Continue For
            End If

            Dim inp As Boolean = False

            If Boolean.TryParse(Convert.ToString(cellValue), inp) Then
                If inp Then seleccionados += 1
            End If
        Next

        LabelAsig2.Text = seleccionados.ToString()

    End Sub

    ''' <summary>
    ''' Company choice for the source: sets Pemp and, for companies with several cities, repopulates
    ''' ComboBoxPcent and resets Pcen to that list's first city. Changing company does not clear the
    ''' chosen client or sub-client.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPEmp.SelectedIndexChanged
        Select Case ComboBoxPEmp.Text
            Case "OUTSOURCING"
                Pemp = "3"
                LabelDel.Visible = False
                ComboBoxPcent.Visible = False
                Pcen = "1"
                ComboBoxPcent.Text = "Madrid"
            Case "ALDETALLE"
                Pemp = "5"
                LabelDel.Visible = True
                ComboBoxPcent.Visible = True
                ComboBoxPcent.Items.Clear()
                ComboBoxPcent.Items.Add("Madrid")
                ComboBoxPcent.Items.Add("Malaga")
                ComboBoxPcent.Items.Add("Sevilla")
                ComboBoxPcent.Items.Add("Valencia")
                ComboBoxPcent.Text = "Madrid"
                ' Assigns the Integer 1 where the other cases assign the String "1"; both
                ' concatenate into the SQL text the same way.
                Pcen = 1

            Case "GALVONOR"
                Pemp = "6"
                LabelDel.Visible = False
                ComboBoxPcent.Visible = False
                ComboBoxPcent.Text = "Madrid"
                Pcen = "1"
            Case "HORECA"
                Pemp = "9"
                LabelDel.Visible = True
                ComboBoxPcent.Visible = True
                Pcen = "8"
                ComboBoxPcent.Items.Clear()
                ComboBoxPcent.Items.Add("Barcelona")
                ComboBoxPcent.Items.Add("Bilbao")
                ComboBoxPcent.Text = "Barcelona"
        End Select
    End Sub
    ''' <summary>
    ''' Keeps Pcen in step with the source city combo; a city missing from the cases leaves Pcen
    ''' unchanged.
    ''' </summary>
    Private Sub ComboBoxPcent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPcent.SelectedIndexChanged
        Select Case ComboBoxPcent.Text
            Case "Madrid"
                Pcen = "1"
            Case "Guadalajara"
                Pcen = "19"
            Case "Malaga"
                Pcen = "2"
            Case "Sevilla"
                Pcen = "3"
            Case "Barcelona"
                Pcen = "8"
            Case "Bilbao"
                Pcen = "48"
            Case "Valencia"
                Pcen = "46"
        End Select
    End Sub
    ''' <summary>
    ''' Keeps PcenE in step with the target city combo, using the same city-to-code table as the
    ''' source side.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Select Case ComboBox3.Text
            Case "Madrid"
                PcenE = "1"
            Case "Guadalajara"
                PcenE = "19"
            Case "Malaga"
                PcenE = "2"
            Case "Sevilla"
                PcenE = "3"
            Case "Barcelona"
                PcenE = "8"
            Case "Bilbao"
                PcenE = "48"
            Case "Valencia"
                PcenE = "46"
        End Select
    End Sub
    ''' <summary>
    ''' Typing-ahead search for source clients: from the third character on, each change queries
    ''' unblocked clients of the current Pemp and Pcen whose name contains the text, and binds the
    ''' result to ListBox3VERF.
    ''' </summary>
    Private Sub TextBox8VERF_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VERF.TextChanged
        'textbox con boton busqueda de clientes
        If Len(TextBox8VERF.Text) > 2 Then

            Cursor = Cursors.Default
            ListBox3VERF.Visible = True

            ' Keeps the form above other windows once the suggestion list appears; nothing in this
            ' class sets TopMost back to False.
            Me.TopMost = True


            ' The typed name goes in as the @nombre parameter, while company and centre are joined
            ' into the text as quoted strings.
            Dim STCbuscacli As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES
                                    WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & Pemp & "' AND CLCENTRO = '" & Pcen & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            STCbuscacli.Parameters.AddWithValue("@nombre", TextBox8VERF.Text)
            Dim dtCbuscacli As New DataTable
            Dim SDCbuscacli As New SqlDataAdapter(STCbuscacli)
            Try
                SDCbuscacli.Fill(dtCbuscacli)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' CLCODIGO is the list's value, which ListBox3VERF_Click reads back as the chosen
            ' client code.
            With ListBox3VERF
                .DataSource = dtCbuscacli
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
        End If
    End Sub
    ''' <summary>
    ''' Target twin of the name search: keyed on PempE and PcenE and bound to ListBox1.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        'textbox con boton busqueda de clientes ETT
        If Len(TextBox1.Text) > 2 Then

            Cursor = Cursors.Default
            ListBox1.Visible = True

            Me.TopMost = True


            Dim STCbuscacli As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES
                                    WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & PempE & "' AND CLCENTRO = '" & PcenE & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            STCbuscacli.Parameters.AddWithValue("@nombre", TextBox1.Text)
            Dim dtCbuscacli As New DataTable
            Dim SDCbuscacli As New SqlDataAdapter(STCbuscacli)
            Try
                SDCbuscacli.Fill(dtCbuscacli)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente ETT", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            With ListBox1
                .DataSource = dtCbuscacli
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Picking a client from the source suggestions: confirms it exists under Pemp and Pcen with at
    ''' least one sub-client row, writes its name and code into the text boxes, then loads its
    ''' sub-clients into ComboBox3VPETT.
    ''' </summary>
    Private Sub ListBox3VERF_Click(sender As Object, e As EventArgs) Handles ListBox3VERF.Click
        'eleccion del listbox del cliente
        Pcli = ListBox3VERF.SelectedValue

        ' The INNER JOIN on cencli means a client with no sub-client rows returns nothing, and the
        ' handler then stops without changing the text boxes.
        Dim STCbuscacli3 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = '" & Pcli & "' and CLEMPRESA = '" & Pemp & "' AND CLCENTRO = '" & Pcen & "'", ConexionPrivavia)
        Dim SDCbuscacli3 As New SqlDataAdapter(STCbuscacli3)
        Dim dtcbuscacli3 As New DataTable
        Try
            SDCbuscacli3.Fill(dtcbuscacli3)
        Catch ex As Exception
            MsgBox("Error al buscar el cliente", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        If dtcbuscacli3.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Writing the name into TextBox8VERF fires its TextChanged search again; the list is
        ' hidden on the next line.
        TextBox8VERF.Text = Convert.ToString(dtcbuscacli3.Rows(0)("CLNOMBRE"))
        TextBox11VERF.Text = Convert.ToString(dtcbuscacli3.Rows(0)("CLCODIGO"))

        ListBox3VERF.Visible = False

        ' Overwrites Pcli with the code read back from the database, so it is a String from here
        ' on.
        Pcli = Convert.ToString(dtcbuscacli3.Rows(0)("CLCODIGO"))

        If dtcbuscacli3.Rows.Count > 0 Then
            'subclientes de ese cliente
            Dim STsubcli3 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = '" & Pcli & "') AND ( CLEMPRESA = '" & Pemp & "' AND CLCENTRO = '" & Pcen & "' ) AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre", ConexionSYDANIA)
            ' The sub-client query leaves out blocked sub-clients and a fixed list of placeholder
            ' names, and sorts by name.
            Dim SDsubcli3 As New SqlDataAdapter(STsubcli3)
            Dim dtsubcli3 As New DataTable
            Try
                SDsubcli3.Fill(dtsubcli3)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Clearing DataSource before Items.Clear is needed, since Items cannot be cleared
            ' while the list is bound.
            ComboBox3VPETT.DataSource = Nothing
            ComboBox3VPETT.Items.Clear()

            ' Binding the table selects its first row and fires
            ' ComboBox3VPETT_SelectedIndexChanged, which sets PSubC; an empty table leaves the
            ' combo with no selection.
            With ComboBox3VPETT
                .DataSource = dtsubcli3
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Text = ""
            End With

            ' Setting Text to the first name selects that item again, keeping PSubC on the first
            ' sub-client.
            If dtsubcli3.Rows.Count > 0 Then
                ComboBox3VPETT.Text = Convert.ToString(dtsubcli3.Rows(0)("CCLNOMBRE"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Target twin of ListBox3VERF_Click: sets PcliE, fills TextBox1 and TextBox2 and loads the
    ''' sub-clients into ComboBox1, whose selection sets PSubCe.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        'eleccion del listbox del cliente
        PcliE = ListBox1.SelectedValue

        Dim STCbuscacli3 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = '" & PcliE & "' and CLEMPRESA = '" & PempE & "' AND CLCENTRO = '" & PcenE & "'", ConexionPrivavia)
        Dim SDCbuscacli3 As New SqlDataAdapter(STCbuscacli3)
        Dim dtcbuscacli3 As New DataTable
        Try
            SDCbuscacli3.Fill(dtcbuscacli3)
        Catch ex As Exception
            MsgBox("Error al buscar el cliente", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        If dtcbuscacli3.Rows.Count = 0 Then
            Exit Sub
        End If
        TextBox1.Text = Convert.ToString(dtcbuscacli3.Rows(0)("CLNOMBRE"))
        TextBox2.Text = Convert.ToString(dtcbuscacli3.Rows(0)("CLCODIGO"))

        ListBox1.Visible = False

        PcliE = Convert.ToString(dtcbuscacli3.Rows(0)("CLCODIGO"))

        If dtcbuscacli3.Rows.Count > 0 Then
            'subclientes de ese cliente
            Dim STsubcli3 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = '" & PcliE & "') AND ( CLEMPRESA = '" & PempE & "' AND CLCENTRO = '" & PcenE & "' ) AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre", ConexionSYDANIA)
            Dim SDsubcli3 As New SqlDataAdapter(STsubcli3)
            Dim dtsubcli3 As New DataTable
            Try
                SDsubcli3.Fill(dtsubcli3)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ComboBox1.DataSource = Nothing
            ComboBox1.Items.Clear()

            With ComboBox1
                .DataSource = dtsubcli3
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Text = ""
            End With

            If dtsubcli3.Rows.Count > 0 Then
                ComboBox1.Text = Convert.ToString(dtsubcli3.Rows(0)("CCLNOMBRE"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter in the code box looks up the source client by exact code among unblocked clients of
    ''' Pemp and Pcen, and then loads its sub-clients just as a click on the suggestion list does.
    ''' </summary>
    Private Sub TextBox11VERF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VERF.KeyPress
        If e.KeyChar = Chr(13) Then  'con enter nos hace lo mismo que buscador
            Cursor = Cursors.WaitCursor
            ' An empty code keeps focus in the box and runs no query.
            If TextBox11VERF.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox11VERF
            Else

                Try
                    'buscador de clientes con el textbox11
                    Dim STCbuscacli2 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES 
                        WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & Pemp & "' AND CLCENTRO = '" & Pcen & "' 
                        AND CLCODIGO = @codigo ", ConexionSYDANIA)
                    STCbuscacli2.Parameters.AddWithValue("@codigo", TextBox11VERF.Text)
                    Dim dtCbuscacli2 As New DataTable
                    Dim SDCbuscacli2 As New SqlDataAdapter(STCbuscacli2)
                    Try
                        SDCbuscacli2.Fill(dtCbuscacli2)
                    Catch ex As Exception
                        MsgBox("No se ha podido encontrar el cliente", vbCritical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' When no client matches, Rows(0) throws, and the outer Catch reports the
                    ' client as blocked or missing.
                    TextBox8VERF.Text = Convert.ToString(dtCbuscacli2.Rows(0)("CLNOMBRE"))

                    Pcli = Convert.ToString(dtCbuscacli2.Rows(0)("CLCODIGO"))

                    ' Always true here, since an empty result has already thrown on the line
                    ' above.
                    If dtCbuscacli2.Rows.Count > 0 Then
                        'subclientes de ese cliente
                        Dim STsubcli2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = '" & Pcli & "') AND ( CLEMPRESA = '" & Pemp & "' AND CLCENTRO = '" & Pcen & "' ) AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre", ConexionSYDANIA)
                        Dim SDsubcli2 As New SqlDataAdapter(STsubcli2)
                        Dim dtsubcli2 As New DataTable
                        Try
                            SDsubcli2.Fill(dtsubcli2)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' Rebinding fires ComboBox3VPETT_SelectedIndexChanged, which sets PSubC
                        ' from the first sub-client, or to 1 when there are none.
                        ComboBox3VPETT.DataSource = Nothing
                        ComboBox3VPETT.Items.Clear()

                        With ComboBox3VPETT
                            .DataSource = dtsubcli2
                            .DisplayMember = "CCLNOMBRE"
                            .ValueMember = "cclCENTROCLIENTE"
                            .Text = ""
                        End With

                        If dtsubcli2.Rows.Count > 0 Then
                            ComboBox3VPETT.Text = Convert.ToString(dtsubcli2.Rows(0)("CCLNOMBRE"))
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try


                Cursor = Cursors.Default
                e.Handled = True
                Me.ActiveControl = TextBox8VERF
            End If
        End If
        ' Runs for every key pressed in the box, not only Enter, so any typing hides the
        ' suggestion list.
        ListBox3VERF.Visible = False
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Target twin of TextBox11VERF_KeyPress: Enter looks up the code in TextBox2 under PempE and
    ''' PcenE, fills TextBox1 and ComboBox1 and sets PcliE; any key hides ListBox1.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then  'con enter nos hace lo mismo que buscador
            Cursor = Cursors.WaitCursor
            If TextBox2.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox2
            Else

                Try
                    'buscador de clientes con el textbox2
                    Dim STCbuscacli2 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES 
                        WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & PempE & "' AND CLCENTRO = '" & PcenE & "' 
                        AND CLCODIGO = @codigo ", ConexionSYDANIA)
                    STCbuscacli2.Parameters.AddWithValue("@codigo", TextBox2.Text)
                    Dim dtCbuscacli2 As New DataTable
                    Dim SDCbuscacli2 As New SqlDataAdapter(STCbuscacli2)
                    Try
                        SDCbuscacli2.Fill(dtCbuscacli2)
                    Catch ex As Exception
                        MsgBox("No se ha podido encontrar el cliente", vbCritical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    TextBox1.Text = Convert.ToString(dtCbuscacli2.Rows(0)("CLNOMBRE"))

                    PcliE = Convert.ToString(dtCbuscacli2.Rows(0)("CLCODIGO"))

                    If dtCbuscacli2.Rows.Count > 0 Then
                        'subclientes de ese cliente
                        Dim STsubcli2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = '" & PcliE & "') AND ( CLEMPRESA = '" & PempE & "' AND CLCENTRO = '" & PcenE & "' ) AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre", ConexionSYDANIA)
                        Dim SDsubcli2 As New SqlDataAdapter(STsubcli2)
                        Dim dtsubcli2 As New DataTable
                        Try
                            SDsubcli2.Fill(dtsubcli2)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ComboBox1.DataSource = Nothing
                        ComboBox1.Items.Clear()

                        With ComboBox1
                            .DataSource = dtsubcli2
                            .DisplayMember = "CCLNOMBRE"
                            .ValueMember = "cclCENTROCLIENTE"
                            .Text = ""
                        End With

                        If dtsubcli2.Rows.Count > 0 Then
                            ComboBox1.Text = Convert.ToString(dtsubcli2.Rows(0)("CCLNOMBRE"))
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try


                Cursor = Cursors.Default
                e.Handled = True
                Me.ActiveControl = TextBox1
            End If
        End If
        ListBox1.Visible = False
        Cursor = Cursors.Default
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)

        Cursor = Cursors.WaitCursor

        For Each row As DataGridViewRow In DataGridViewBase.Rows

            Dim vvv As Decimal = row.Cells("utvalor").Value 'base
            Dim ppi As Decimal = row.Cells("utporinc").Value 'base
            Dim ddd As Decimal = row.Cells("utporindemn").Value 'base

            Dim query2 = "update [privavia].[dbo].[UCENTROBASE2] set [utfinicio] = @finicio
      ,[utvalor] = @Valor
        ,[uttiposal] = @tiposal
      ,[utconcfact] = @fac
      ,[utporinc] = @Tipo
      ,[utimpcpd] = @impcpd
      ,[utimplab] = @implab
      ,[utpropio] = @propio
      ,[utporindemn] = @dem
      where [utunitario] = @unitario"
            Dim STT5 As New SqlCommand(query2, ConexionSYDANIA)
            Dim SDT5 As New SqlDataAdapter(STT5)
            Dim dtr5 As New DataTable
            Try
                STT5.Parameters.AddWithValue("@finicio", Convert.ToString(row.Cells("utfinicio").Value))
                STT5.Parameters.AddWithValue("@tiposal", Convert.ToString(row.Cells("uttiposal").Value))
                STT5.Parameters.AddWithValue("@fac", Convert.ToString(row.Cells("utconcfact").Value))
                STT5.Parameters.AddWithValue("@impcpd", Convert.ToString(row.Cells("utimpcpd").Value))
                STT5.Parameters.AddWithValue("@implab", Convert.ToString(row.Cells("utimplab").Value))
                STT5.Parameters.AddWithValue("@propio", Convert.ToString(row.Cells("utpropio").Value))
                STT5.Parameters.AddWithValue("@unitario", Convert.ToString(row.Cells("utunitario").Value))
                STT5.Parameters.AddWithValue("@Valor", vvv)
                STT5.Parameters.AddWithValue("@Tipo", ppi)
                STT5.Parameters.AddWithValue("@dem", ddd)
                SDT5.Fill(dtr5)
            Catch ex As Exception
                MsgBox("No se ha podido actualizar la base", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
        Next row

        Cursor = Cursors.Default
        MsgBox("Base actualizada con exito", vbInformation)
    End Sub
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs)

        Cursor = Cursors.WaitCursor

        For Each row As DataGridViewRow In DataGridViewunit.Rows

            Dim selec As Boolean = CType(row.Cells("Sel2").Value, Boolean)

            If selec = True Then
                Dim vvv As Decimal = row.Cells("val").Value 'base
                Dim ppi As Decimal = row.Cells("utporinc").Value 'base
                Dim ddd As Decimal = row.Cells("utporindemn").Value 'base

                Dim fin As String = ""
                If Not row.Cells("Fin").Value Is DBNull.Value Then
                    If CDate(Mid(row.Cells("Fin").Value, 1, 10)) < CDate(Mid(row.Cells("utfinicio").Value, 1, 10)) Then
                        MsgBox("Fecha fin no valida", vbCritical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    fin = ",[utffinal] = @ffinal"
                End If

                Dim query2 As New SqlCommand("update [no3001].[dbo].[ucentr] set [utfinicio] = @finicio
      " & fin & "
      ,[uttiposal] = @tiposal
      ,[utvalor] = @Valor
      ,[utconcfact] = @fac
      ,[utporinc] = @Tipo
      ,[utimpcpd] = @impcpd
      ,[utimplab] = @implab
      ,[utpropio] = @propio
      ,[utporindemn] = @dem
      where [utempresa] = @empresa and [utcentro] = @centro and [utcliente] = @cliente and [utcencli] = @cencli and [utcategoria] = @categoria
      and [utunitario] = @unitario and utffinal is null", ConexionSYDANIA)

                Dim adtr As New SqlDataAdapter(query2)
                Dim dtr5 As New DataTable
                Try
                    If fin <> "" Then
                        query2.Parameters.AddWithValue("@ffinal", Convert.ToString(row.Cells("Fin").Value))
                    End If
                    query2.Parameters.AddWithValue("@finicio", Convert.ToString(row.Cells("utfinicio").Value))
                    query2.Parameters.AddWithValue("@tiposal", Convert.ToString(row.Cells("tip").Value))
                    query2.Parameters.AddWithValue("@fac", Convert.ToString(row.Cells("fac").Value))
                    query2.Parameters.AddWithValue("@impcpd", Convert.ToString(row.Cells("utimpcpd").Value))
                    query2.Parameters.AddWithValue("@implab", Convert.ToString(row.Cells("utimplab").Value))
                    query2.Parameters.AddWithValue("@propio", Convert.ToString(row.Cells("utpropio").Value))
                    query2.Parameters.AddWithValue("@empresa", Convert.ToString(Pemp))
                    query2.Parameters.AddWithValue("@centro", Convert.ToString(Pcen))
                    query2.Parameters.AddWithValue("@cliente", Convert.ToString(Pcli))
                    query2.Parameters.AddWithValue("@cencli", Convert.ToString(PSubC))
                    query2.Parameters.AddWithValue("@categoria", Convert.ToString(row.Cells("cat").Value))
                    query2.Parameters.AddWithValue("@unitario", Convert.ToString(row.Cells("unitario").Value))
                    query2.Parameters.AddWithValue("@Valor", vvv)
                    query2.Parameters.AddWithValue("@Tipo", ppi)
                    query2.Parameters.AddWithValue("@dem", ddd)
                    adtr.Fill(dtr5)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el cliente", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If


        Next
        Cursor = Cursors.Default
        MsgBox("Ucentro del cliente actualizado con exito", vbInformation)
    End Sub
    ''' <summary>
    ''' Copy action: replaces the target client's open rates for units 600 to 950 with the ticked
    ''' source grid rows, inside one transaction on a dedicated connection. Both client name boxes
    ''' must be filled and the confirmation answered Yes.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click

        ' Only the name boxes are checked; the key fields in use are whatever was last set,
        ' including the initial values if no search ran on a side.
        If TextBox8VERF.Text.Trim = "" Then
            MsgBox("No hay cliente de Outsourcing", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        If TextBox1.Text.Trim = "" Then
            MsgBox("No hay cliente de ETT", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' The confirmation names both clients and sub-clients and warns that all of the target's
        ' rates are deleted first.
        Dim vr As String = "¿Seguro que quieres copiar los unitarios de " & TextBox8VERF.Text.Trim & " y " & ComboBox3VPETT.Text.Trim & vbLf & " al cliente de ETT " & TextBox1.Text.Trim & " y " & ComboBox1.Text.Trim & "?" & vbLf & vbLf & "Esta operación implica borrar todos los unitarios del cliente de ETT y poner los de Outsourcing"
        Dim respuesta As MsgBoxResult = MsgBox(vr, MsgBoxStyle.YesNo)
        If respuesta = MsgBoxResult.No Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        'BORRAMOS LOS UNITARIOS DEL CLIENTE
        Dim vv5 As String = "delete FROM [no3001].[dbo].[ucentr] " &
                " where [utempresa] = @empresa and [utcentro] = @centro and [utcliente] = @cliente and [utcencli] = @cencli 
                 and (utffinal is null) and (utunitario >= 600 and utunitario <= 950) "
        ' The Using ensures the connection is closed on every exit. An exception from the delete
        ' or the lookup, which have no Catch, leaves the block with the transaction uncommitted,
        ' so its work is rolled back when the connection closes.
        Using ConexionCopia As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
        ConexionCopia.Open()
        Dim trCopia As SqlTransaction = ConexionCopia.BeginTransaction()
        ' The delete runs through a data adapter Fill, which executes the statement and returns no
        ' rows; only open rows (utffinal null) of the target key in the unit range are removed.
        Dim STT5 As New SqlCommand(vv5, ConexionCopia, trCopia)
        STT5.Parameters.AddWithValue("@empresa", Convert.ToString(PempE))
        STT5.Parameters.AddWithValue("@centro", Convert.ToString(PcenE))
        STT5.Parameters.AddWithValue("@cliente", Convert.ToString(PcliE))
        STT5.Parameters.AddWithValue("@cencli", Convert.ToString(PSubCe))
        Dim SDT5 As New SqlDataAdapter(STT5)
        Dim dtr5 As New DataTable
        SDT5.Fill(dtr5)
        'BORRADO CON EXITO

        'AHORA TENEMOS QUE HACER UN INSERT EN ucentro del cliente usando los codigos y las fechas
        'ahora que ya estan borrados los unitarios los ponemos para ese cliente
        'en el datagridview base estan los unitarios que hemos de poner al cliente de ett que hemos borrado
        For Each row As DataGridViewRow In DataGridViewBase.Rows

            ' A cell never ticked holds Nothing, which CType turns into False, so only rows
            ' explicitly ticked are copied.
            Dim selec As Boolean = CType(row.Cells("Sel").Value, Boolean)

            If selec = True Then
                ' Assigning the cell values straight to Decimal makes a DBNull value throw before
                ' the insert's Try, which ends the copy through the Using as an uncommitted
                ' transaction.
                Dim vvv As Decimal = row.Cells("val").Value 'base
                Dim ppi As Decimal = row.Cells("utporinc").Value 'base
                Dim ddd As Decimal = row.Cells("utporindemn").Value 'base

                ' Returns one row only if the target already has closed rows (non-null utffinal)
                ' for the same unit and category, holding the latest end date. Those rows survive
                ' the delete above, since it removes only open rows.
                Dim v1 As String = "SELECT  utempresa, utcentro, utcliente, utcencli, utcategoria, utunitario, MAX(utffinal) AS FechaMaxima_utffinal
                FROM dbo.ucentr
                where utempresa = @empresa and utcentro = @centro and utcliente = @cliente and utcencli = @cencli and utunitario = @unitario
                and utcategoria  = @categoria
                GROUP BY utempresa, utcentro, utcliente, utcencli, utcategoria, utunitario
                HAVING MAX(utffinal) IS NOT NULL;"


                Dim STT6 As New SqlCommand(v1, ConexionCopia, trCopia)
                STT6.Parameters.AddWithValue("@empresa", Convert.ToString(PempE))
                STT6.Parameters.AddWithValue("@centro", Convert.ToString(PcenE))
                STT6.Parameters.AddWithValue("@cliente", Convert.ToString(PcliE))
                STT6.Parameters.AddWithValue("@cencli", Convert.ToString(PSubCe))
                STT6.Parameters.AddWithValue("@unitario", Convert.ToString(row.Cells("unitario").Value))
                STT6.Parameters.AddWithValue("@categoria", Convert.ToString(row.Cells("Cat").Value))
                Dim SDT6 As New SqlDataAdapter(STT6)
                Dim dtr6 As New DataTable
                ' Runs inside the same transaction, so it sees the table as it stands after the
                ' delete.
                SDT6.Fill(dtr6)
                'demuestra si existe algun unitario de ese cliente que esta siendo usado y se ha de seguir usando
                'si existe y el inicio que se ha de poner al nuevo es menor que el que esta siendo usado, se usa el que esta siendo usado para el nuevo
                'pongo primero el que me llevan y si veo que el otro está caducado pongo esa fecha siguiente

                Dim prox As Date = CDate(Mid(row.Cells("utfinicio").Value, 1, 10))
                ' The start date defaults to the source row's start, read from the first ten
                ' characters of its text. When the target has a closed row, the new row starts the
                ' day after the latest end instead; for example, a latest end on the 31st of a
                ' month gives a start on the 1st of the next month, whatever the source start is.
                If dtr6.Rows.Count > 0 Then
                    prox = CDate(Convert.ToString(dtr6.Rows(0)("FechaMaxima_utffinal")))
                    prox = prox.AddDays(1)
                End If

                ' The new row is inserted open, with no utffinal, and with every other value taken
                ' from the ticked source row.
                Dim query2 = "insert into [no3001].[dbo].[ucentr] ([utempresa],[utcentro],[utcliente],[utcencli],[utcategoria],[uttiposal],[utunitario],[utfinicio]
                        ,[utvalor],[utconcfact],[utporinc],[utimpcpd],[utimplab],[utpropio],[utporindemn])
                        values (@empresa,@centro,@cliente,@cencli,@categoria,@tiposal,
                        @unitario
                        ,@finicio,@Valor,@fac,@tipo,@impcpd
                        ,@implab,@propio,@dem)"
                Dim STT7 As New SqlCommand(query2, ConexionCopia, trCopia)
                Dim SDT7 As New SqlDataAdapter(STT7)
                Dim dtr7 As New DataTable
                Try
                    STT7.Parameters.AddWithValue("@empresa", Convert.ToString(PempE))
                    STT7.Parameters.AddWithValue("@centro", Convert.ToString(PcenE))
                    STT7.Parameters.AddWithValue("@cliente", Convert.ToString(PcliE))
                    STT7.Parameters.AddWithValue("@cencli", Convert.ToString(PSubCe))
                    STT7.Parameters.AddWithValue("@categoria", Convert.ToString(row.Cells("Cat").Value))
                    STT7.Parameters.AddWithValue("@tiposal", Convert.ToString(row.Cells("Tip").Value))
                    STT7.Parameters.AddWithValue("@unitario", Convert.ToString(row.Cells("unitario").Value))
                    ' Passed as a Date with no time part, unlike the other values, which are sent
                    ' as text.
                    STT7.Parameters.AddWithValue("@finicio", prox.Date)
                    STT7.Parameters.AddWithValue("@fac", Convert.ToString(row.Cells("fac").Value))
                    STT7.Parameters.AddWithValue("@impcpd", Convert.ToString(row.Cells("utimpcpd").Value))
                    STT7.Parameters.AddWithValue("@implab", Convert.ToString(row.Cells("utimplab").Value))
                    STT7.Parameters.AddWithValue("@propio", Convert.ToString(row.Cells("utpropio").Value))
                    STT7.Parameters.AddWithValue("@Valor", vvv)
                    STT7.Parameters.AddWithValue("@Tipo", ppi)
                    STT7.Parameters.AddWithValue("@dem", ddd)
                    SDT7.Fill(dtr7)
                Catch ex As Exception
                    ' An insert failure rolls back the delete and every earlier insert, so the
                    ' target keeps its previous rates; the message names the category and unit
                    ' that failed.
                    trCopia.Rollback()
                    MsgBox("No se ha podido insertar, codigo: " & row.Cells("Cat").Value & " - " & row.Cells("unitario").Value & "" & vbLf & ex.Message, vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next
        ' Commit is reached only when every ticked row was inserted.
        trCopia.Commit()
        End Using

        ' Reloads the target grid so it shows the new rows; clearing both filter boxes then
        ' removes the name filter on the base table and on the new target table.
        RellenaDatagridETT()
        TextBoxBUnit.Text = ""
        TextBox3.Text = ""
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Pushes the checkbox edit into the cell before recounting, so a click counts at once rather
    ''' than only when the cell loses focus.
    ''' </summary>
    Private Sub DataGridViewBase_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewBase.CellContentClick
        If e.ColumnIndex = DataGridViewBase.Columns("Sel").Index Then
            DataGridViewBase.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
        ' Runs for a click on any cell, not only the checkbox column.
        RecalculateCuantosSelecU()
    End Sub

    ''' <summary>
    ''' Filters the source grid by unit name through the bound table's DefaultView, which the grid
    ''' displays. Until a search has created dtUnitariosBase, each keystroke only shows a notice.
    ''' </summary>
    Private Sub TextBoxBUnit_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBUnit.TextChanged
        Try
            If dtUnitariosBase Is Nothing Then
                MessageBox.Show("dtUnitariosUnit es Nothing.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If Not dtUnitariosBase.Columns.Contains("Nombre") Then
                MessageBox.Show("La columna 'Nombre' no existe en el DataTable.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim filtroTexto As String = TextBoxBUnit.Text.Trim()
            ' Escapar apóstrofos duplicándolos (p.ej. O'Brien -> O''Brien)
            filtroTexto = filtroTexto.Replace("'", "''")
            ' The text is trimmed first, so blanks alone clear the filter.
            If String.IsNullOrEmpty(filtroTexto) Then
                dtUnitariosBase.DefaultView.RowFilter = String.Empty
            Else
                ' Only the quote is escaped; characters such as % or * typed by the user keep
                ' their wildcard meaning in the LIKE pattern.
                dtUnitariosBase.DefaultView.RowFilter =
                "Nombre LIKE '%" & filtroTexto & "%'"
            End If
        Catch ex As Exception
            MessageBox.Show("Error filtro OUT: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Target twin of TextBoxBUnit_TextChanged, filtering dtUnitariosUnit by unit name.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            If dtUnitariosUnit Is Nothing Then
                MessageBox.Show("dtUnitariosUnit es Nothing.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If Not dtUnitariosUnit.Columns.Contains("Nombre") Then
                MessageBox.Show("La columna 'Nombre' no existe en el DataTable.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim filtroTexto As String = TextBox3.Text.Trim()
            ' Escapar apóstrofos duplicándolos (p.ej. O'Brien -> O''Brien)
            filtroTexto = filtroTexto.Replace("'", "''")
            If String.IsNullOrEmpty(filtroTexto) Then
                dtUnitariosUnit.DefaultView.RowFilter = String.Empty
            Else
                dtUnitariosUnit.DefaultView.RowFilter =
                "Nombre LIKE '%" & filtroTexto & "%'"
            End If
        Catch ex As Exception
            MessageBox.Show("Error filtro ETT: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets PSubC from the chosen sub-client row, so the source search and the copy use it.
    ''' </summary>
    Private Sub ComboBox3VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3VPETT.SelectedIndexChanged
        If ComboBox3VPETT.SelectedIndex >= 0 Then
            ' Read from the row itself: the list is bound before ValueMember is set, so
            ' SelectedValue can still be the whole row when the first item gets selected.
            PSubC = ComboBox3VPETT.SelectedItem("cclCENTROCLIENTE")
        Else
            ' With no selection, as when the list is emptied or has no sub-clients, PSubC falls
            ' back to 1.
            PSubC = 1
        End If
    End Sub

    ''' <summary>
    ''' Sets PSubCe from the chosen target sub-client, read from the row itself like ComboBox3VPETT,
    ''' with 1 when nothing is selected.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex >= 0 Then
            PSubCe = ComboBox1.SelectedItem("cclCENTROCLIENTE")
        Else
            PSubCe = 1
        End If
    End Sub

    ''' <summary>
    ''' Target search button: needs a client code in TextBox2, refreshes PcenE from the visible
    ''' city, then reloads the target grid.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        If TextBox2.Text = "" Then
            MsgBox("Falta poner el cliente en ETT", vbInformation)
            Cursor = Cursors.Default
            Exit Sub
        End If
        Select Case ComboBox3.Text
            Case "Madrid"
                PcenE = "1"
            Case "Guadalajara"
                PcenE = "19"
            Case "Malaga"
                PcenE = "2"
            Case "Sevilla"
                PcenE = "3"
            Case "Barcelona"
                PcenE = "8"
            Case "Bilbao"
                PcenE = "48"
            Case "Valencia"
                PcenE = "46"
        End Select

        RellenaDatagridETT()
    End Sub

    ''' <summary>
    ''' Rewrites weight, ratio and total hours in pisos from the open ucentr rates, for requests
    ''' starting on or after the chosen date. A preview query lists the affected rows with worker
    ''' and differences; the update with the same conditions runs only if the preview dialog returns
    ''' OK.
    ''' </summary>
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim vr As String = "¿Seguro que quieres actualizar la tabla pisos desde el dia " & DateActPisos.Value.ToString("yyyy-MM-dd") & "?"
        Dim respuesta As MsgBoxResult = MsgBox(vr, MsgBoxStyle.YesNo)
        If respuesta = MsgBoxResult.No Then
            Exit Sub
        End If
        ' filtroUsado adds a key filter to both statements, and filtroValores holds the parameter
        ' values for that filter.
        Dim filtroUsado = ""
        Dim filtroValores As New Dictionary(Of String, Object)
        ' With "all" unticked, the filter uses the target key; ticking the source option replaces
        ' it with the source key. Only "all" ticked alone leaves every client included.
        If CheckBoxActTodos.Checked = False Then
            filtroUsado = " and r.idcliente = @fcliente and r.idsubcliente = @fsubcliente and r.empresa = @fempresa and r.centro = @fcentro "
            filtroValores("@fcliente") = Convert.ToString(PcliE)
            filtroValores("@fsubcliente") = Convert.ToString(PSubCe)
            filtroValores("@fempresa") = Convert.ToString(PempE)
            filtroValores("@fcentro") = Convert.ToString(PcenE)
        End If
        If CheckBoxcliActOUT.Checked = True Then
            filtroUsado = " and r.idcliente = @fcliente and r.idsubcliente = @fsubcliente and r.empresa = @fempresa and r.centro = @fcentro "
            filtroValores("@fcliente") = Convert.ToString(Pcli)
            filtroValores("@fsubcliente") = Convert.ToString(PSubC)
            filtroValores("@fempresa") = Convert.ToString(Pemp)
            filtroValores("@fcentro") = Convert.ToString(Pcen)
        End If
        ' For each pisos row, OUTER APPLY picks the open rate with the latest start date for the
        ' request's company, client, sub-client, centre, category and unit; utporinc becomes
        ' NewPeso and utporindemn NewRatio. New hours are ROUND(8 * HABITACIONES * NewPeso /
        ' NewRatio, 2); for example, 10 rooms, weight 0.5 and ratio 4 give 8 * 5 / 4 = 10.00,
        ' while a zero or missing ratio gives NULL. Labour codes are compared as text, between
        ' '700' and '799'. Requests in state F or C are left out, and so are rows with no matching
        ' rate, since ISNULL then compares each value with itself.
        Dim query As String = "
    SELECT
        p.IDPETICION,
        p.IDLABOR AS IDLABOR,
        ISNULL(v.vunombre,'') AS NOMBRELABOR,
        p.PESO AS OldPeso,
        ISNULL(ca.NewPeso, 0) AS NewPeso,
        p.RATIO AS OldRatio,
        ISNULL(ca.NewRatio, 0) AS NewRatio,
        p.HORASTOTAL AS OldHoras,
        -- Fórmula robusta: HORASTOTAL = ROUND((8 * (HABITACIONES * NewPeso)) / NewRatio, 2)
        ROUND(
            CASE WHEN ca.NewRatio = 0 OR ca.NewRatio IS NULL THEN NULL
                 ELSE (8.0 * (p.HABITACIONES * ISNULL(ca.NewPeso, 0))) / ca.NewRatio
            END, 2) AS NewHoras
    FROM [PRIVAVIA].[dbo].[pisos] p
    INNER JOIN privavia.dbo.RESTAURACION r ON r.id = p.IDPETICION
    INNER JOIN no3001.dbo.valuni v ON p.IDLABOR = v.vucodigo
    OUTER APPLY
    (
        SELECT TOP 1
            CAST(u.utporinc AS DECIMAL(18,6)) AS NewPeso,
            CAST(u.utporindemn AS DECIMAL(18,6)) AS NewRatio
        FROM [no3001].[dbo].ucentr u
        
        WHERE u.utempresa = r.EMPRESA
            AND u.utcliente = r.IDCLIENTE
            AND u.utcencli = r.IDSUBCLIENTE
            AND u.utcentro = r.CENTRO
            AND u.utunitario = p.IDLABOR
            AND u.utcategoria = r.IDCATEGORIA
            AND u.utffinal IS NULL
            
        ORDER BY u.utfinicio DESC
    ) ca
    WHERE r.FECHAINICIO >= @fecha
      AND (p.IDLABOR >= '700' AND p.IDLABOR <= '799')
      AND ((r.ESTADO <> 'F' AND r.ESTADO <> 'C') OR r.ESTADO IS NULL)
      " & filtroUsado & "
      AND (
            p.PESO <> ISNULL(ca.NewPeso, p.PESO)
         OR p.RATIO <> ISNULL(ca.NewRatio, p.RATIO)
      )
    "
        Dim dt As New DataTable()
        Try
            Using cmd As New SqlCommand(query, ConexionPrivavia)
                ' The same date parameter and filter values are bound again for the update, so
                ' both statements select the same kind of rows.
                cmd.Parameters.Add("@fecha", SqlDbType.Date).Value = DateActPisos.Value.Date
                For Each kv As KeyValuePair(Of String, Object) In filtroValores
                    cmd.Parameters.AddWithValue(kv.Key, kv.Value)
                Next
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception

            MsgBox("Error al generar la previsualización de cambios: " & vbCrLf & ex.Message, vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Nothing differs, so the user is told and neither the dialog nor the update runs.
        If dt.Rows.Count = 0 Then
            MsgBox("No se van a producir cambios en la tabla pisos para la fecha indicada.", vbInformation)
            Exit Sub
        End If

        ' Asegurar columnas extra en DataTable (usadas en previa)
        If Not dt.Columns.Contains("IDTRABAJADOR") Then dt.Columns.Add("IDTRABAJADOR", GetType(String))
        ' Adds the worker and difference columns to the preview table, filled below row by row.
        If Not dt.Columns.Contains("TRABAJADOR") Then dt.Columns.Add("TRABAJADOR", GetType(String))
        If Not dt.Columns.Contains("DeltaPeso") Then dt.Columns.Add("DeltaPeso", GetType(Double))
        If Not dt.Columns.Contains("DeltaRatio") Then dt.Columns.Add("DeltaRatio", GetType(Double))
        If Not dt.Columns.Contains("DeltaHoras") Then dt.Columns.Add("DeltaHoras", GetType(Double))

        ' Detectar columnas en PRIVAVIA.dbo.pisos y PRIVAVIA.dbo.RESTAURACION para IDTRABAJADOR / TRABAJADOR
        Dim pisosHasId As Boolean = False
        Dim pisosHasNombre As Boolean = False
        Dim restHasId As Boolean = False
        Dim restHasNombre As Boolean = False
        ' Looks up in INFORMATION_SCHEMA whether pisos and RESTAURACION have IDTRABAJADOR or
        ' TRABAJADOR columns. Any error is swallowed and leaves all four flags False, so the
        ' worker columns stay empty.
        Try
            ' One command is reused for the four checks by changing the parameter values between
            ' calls to ExecuteScalar.
            Using cmdCheck As New SqlCommand("SELECT COUNT(*) FROM [PRIVAVIA].INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA='dbo' AND TABLE_NAME=@table AND COLUMN_NAME=@col", ConexionPrivavia)
                cmdCheck.Parameters.Add("@table", SqlDbType.NVarChar)
                cmdCheck.Parameters.Add("@col", SqlDbType.NVarChar)
                cmdCheck.Parameters("@table").Value = "pisos"
                cmdCheck.Parameters("@col").Value = "IDTRABAJADOR"
                If ConexionPrivavia.State <> ConnectionState.Open Then ConexionPrivavia.Open()
                pisosHasId = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
                cmdCheck.Parameters("@col").Value = "TRABAJADOR"
                pisosHasNombre = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
                cmdCheck.Parameters("@table").Value = "RESTAURACION"
                cmdCheck.Parameters("@col").Value = "IDTRABAJADOR"
                restHasId = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
                cmdCheck.Parameters("@col").Value = "TRABAJADOR"
                restHasNombre = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
                ConexionPrivavia.Close()
            End Using
        Catch ex As Exception
            If ConexionPrivavia.State = ConnectionState.Open Then ConexionPrivavia.Close()
        End Try

        ' Rellenar trabajador por fila y calcular deltas
        For Each r As DataRow In dt.Rows
            ' determinar ID de petición para asociar
            Dim idPet As String = If(r("IDPETICION") Is DBNull.Value, "", r("IDPETICION").ToString())

            ' Worker id and name default to empty text when no lookup runs, no row comes back or
            ' the lookup fails.
            Dim idTrab As String = ""
            Dim nomTrab As String = ""
            Try
                ' construir query adaptativa
                Dim qSel As String = ""
                ' pisos is preferred when it has either column; RESTAURACION is used only when
                ' pisos has neither. A missing column is selected as empty text, so the reader
                ' always gets two columns.
                If pisosHasId Or pisosHasNombre Then
                    qSel = "SELECT " & If(pisosHasId, "ISNULL(CAST(IDTRABAJADOR AS NVARCHAR(100)),'')", "''") & " AS IDTRAB, " & If(pisosHasNombre, "ISNULL(TRABAJADOR,'')", "''") & " AS TRAB FROM [PRIVAVIA].[dbo].[pisos] WHERE IDPETICION = @idpet"
                ElseIf restHasId Or restHasNombre Then
                    ' RESTAURACION is matched on its ID, the request that the preview joins as
                    ' p.IDPETICION.
                    qSel = "SELECT " & If(restHasId, "ISNULL(CAST(IDTRABAJADOR AS NVARCHAR(100)),'')", "''") & " AS IDTRAB, " & If(restHasNombre, "ISNULL(TRABAJADOR,'')", "''") & " AS TRAB FROM [PRIVAVIA].[dbo].[RESTAURACION] WHERE ID = @idpet"
                Else
                    qSel = ""
                End If

                ' This runs one query per preview row, opening and closing ConexionPrivavia each
                ' time.
                If qSel <> "" Then
                    Using cmdSel As New SqlCommand(qSel, ConexionPrivavia)
                        cmdSel.Parameters.AddWithValue("@idpet", idPet)
                        If ConexionPrivavia.State <> ConnectionState.Open Then ConexionPrivavia.Open()
                        Using rdr As SqlDataReader = cmdSel.ExecuteReader()
                            ' Only the first matching row is read, so a request with several pisos
                            ' rows shows the first worker returned.
                            If rdr.Read() Then
                                If Not rdr.IsDBNull(0) Then idTrab = rdr.GetValue(0).ToString()
                                If Not rdr.IsDBNull(1) Then nomTrab = rdr.GetValue(1).ToString()
                            End If
                            rdr.Close()
                        End Using
                        ConexionPrivavia.Close()
                    End Using
                End If
            Catch ex As Exception
                If ConexionPrivavia.State = ConnectionState.Open Then ConexionPrivavia.Close()
            End Try

            ' Worker values are written to the preview table only, never to the database.
            r("IDTRABAJADOR") = idTrab
            r("TRABAJADOR") = nomTrab

            ' calcular deltas a partir de las columnas existentes
            Dim oldPeso As Double = If(IsNumeric(r("OldPeso")), CDbl(r("OldPeso")), Double.NaN)
            ' A DBNull value is not numeric and becomes NaN, which the lines below turn into a
            ' difference of 0.
            Dim newPeso As Double = If(IsNumeric(r("NewPeso")), CDbl(r("NewPeso")), Double.NaN)
            Dim oldRatio As Double = If(IsNumeric(r("OldRatio")), CDbl(r("OldRatio")), Double.NaN)
            Dim newRatio As Double = If(IsNumeric(r("NewRatio")), CDbl(r("NewRatio")), Double.NaN)
            Dim oldHoras As Double = If(IsNumeric(r("OldHoras")), CDbl(r("OldHoras")), Double.NaN)
            Dim newHoras As Double = If(IsNumeric(r("NewHoras")), CDbl(r("NewHoras")), Double.NaN)

            ' Differences are new minus old, rounded to two decimals; for example, old hours 8.5
            ' and new hours 10 give 1.5, while a NULL new hours from a zero ratio gives 0.
            r("DeltaPeso") = If(Double.IsNaN(oldPeso) Or Double.IsNaN(newPeso), 0, Math.Round(newPeso - oldPeso, 2))
            r("DeltaRatio") = If(Double.IsNaN(oldRatio) Or Double.IsNaN(newRatio), 0, Math.Round(newRatio - oldRatio, 2))
            r("DeltaHoras") = If(Double.IsNaN(oldHoras) Or Double.IsNaN(newHoras), 0, Math.Round(newHoras - oldHoras, 2))

        Next

        ' Mostrar formulario de previsualización
        Dim previewForm As New frmPisosPreview(dt)
        ' The preview dialog decides whether the update runs; any result other than OK ends the
        ' routine without writing.
        Dim showResult As DialogResult = previewForm.ShowDialog()
        ' Between the preview and this point the rates may change, since the update recomputes its
        ' values rather than using those in the preview table.
        If showResult <> DialogResult.OK Then
            Exit Sub
        End If

        ' Ejecutar update real (recalcula peso, ratio y horas)
        Dim update As String = "
    UPDATE p
    SET
        p.PESO = ISNULL(ca.NewPeso, p.PESO),
        p.RATIO = ISNULL(ca.NewRatio, p.RATIO),
        p.HORASTOTAL = ROUND(
            CASE WHEN ca.NewRatio = 0 OR ca.NewRatio IS NULL THEN NULL
                 ELSE (8.0 * (p.HABITACIONES * ISNULL(ca.NewPeso, 0))) / ca.NewRatio
            END, 2)
    FROM [PRIVAVIA].[dbo].[pisos] p
    INNER JOIN privavia.dbo.RESTAURACION r ON r.id = p.IDPETICION
    OUTER APPLY
    (
        SELECT TOP 1
            CAST(u.utporinc AS DECIMAL(18,6)) AS NewPeso,
            CAST(u.utporindemn AS DECIMAL(18,6)) AS NewRatio
        FROM [no3001].[dbo].ucentr u
            WHERE u.utempresa = r.EMPRESA
            AND u.utcliente = r.IDCLIENTE
            AND u.utcencli = r.IDSUBCLIENTE
            AND u.utcentro = r.CENTRO
            AND u.utunitario = p.IDLABOR
            AND u.utcategoria = r.IDCATEGORIA
            AND u.utffinal IS NULL
            ORDER BY u.utfinicio DESC
    ) ca
    WHERE r.FECHAINICIO >= @fecha
      AND (p.IDLABOR >= '700' AND p.IDLABOR <= '799')
      AND ((r.ESTADO <> 'F' AND r.ESTADO <> 'C') OR r.ESTADO IS NULL)
      " & filtroUsado & "
      AND (
            p.PESO <> ISNULL(ca.NewPeso, p.PESO)
         OR p.RATIO <> ISNULL(ca.NewRatio, p.RATIO)
      )
    "

        ' The update repeats the preview's OUTER APPLY, formula and conditions, but has no join to
        ' valuni, so its rows are not limited to labours listed there; the message reports the
        ' number of rows the server changed.
        Try
            Using cmd As New SqlCommand(update, ConexionPrivavia)
                cmd.Parameters.Add("@fecha", SqlDbType.Date).Value = DateActPisos.Value.Date
                For Each kv As KeyValuePair(Of String, Object) In filtroValores
                    cmd.Parameters.AddWithValue(kv.Key, kv.Value)
                Next
                If ConexionPrivavia.State <> ConnectionState.Open Then ConexionPrivavia.Open()
                ' A zero or missing new ratio stores NULL in HORASTOTAL while PESO and RATIO still
                ' change.
                Dim aff As Integer = cmd.ExecuteNonQuery()
                ConexionPrivavia.Close()
                MsgBox("Tabla pisos actualizada. Filas afectadas: " & CStr(aff), vbInformation)
            End Using
        Catch ex As Exception
            If ConexionPrivavia.State = ConnectionState.Open Then ConexionPrivavia.Close()
            MsgBox("No se ha podido actualizar pisos" & vbLf & ex.Message, vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' The three scope boxes act like option buttons: ticking one unticks the other two. Unticking
    ''' does nothing, so all three can be left unticked, which filters by the target key.
    ''' </summary>
    Private Sub CheckBoxcliAct_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxcliAct.CheckedChanged
        If CheckBoxcliAct.Checked = True Then
            CheckBoxActTodos.Checked = False
            CheckBoxcliActOUT.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking "all" clears the client-specific boxes; it removes the filter only while the source
    ''' box stays unticked.
    ''' </summary>
    Private Sub CheckBoxActTodos_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxActTodos.CheckedChanged
        If CheckBoxActTodos.Checked = True Then
            CheckBoxcliAct.Checked = False
            CheckBoxcliActOUT.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking the source box clears the others, so the pisos update uses Pcli, PSubC, Pemp and
    ''' Pcen.
    ''' </summary>
    Private Sub CheckBoxcliActOUT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxcliActOUT.CheckedChanged
        If CheckBoxcliActOUT.Checked = True Then
            CheckBoxcliAct.Checked = False
            CheckBoxActTodos.Checked = False
        End If
    End Sub
End Class
