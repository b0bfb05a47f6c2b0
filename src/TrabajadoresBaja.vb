' Form that searches one company's workers and clients and lists rows of the varilt table joined
' to worker, contract, client, subclient and tipoco data, filtered by company, centre, an optional
' worker and either open contracts or a start date. The company and centre combo boxes set two
' shared fields, valorEmpresaacutb and valorCentroacutb, and every query binds them as parameters.
' The centres offered depend on the company chosen. Typing more than three characters of a name
' fills a worker list, and a click on it puts the worker code in TextBox1VPETTacb, which the
' search button uses as an optional filter. Typing more than two characters fills a client list,
' and a click on it looks the client up on the Privavia connection.
Imports System.Data.SqlClient

Public Class TrabajadoresBaja
    ''' <summary>
    ''' Both connections belong to this form instance and are never opened explicitly:
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again, so each query leaves them
    ''' as it found them.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' Company and centre codes shared by all handlers, kept as text ("1" = ETT, "3" = OUTSOURCING,
    ''' "5" = ALDETALLE, "6" = RIARYS, "9" = HORECA) and passed through Convert.ToString. They start
    ''' at "1" so queries still get values when no combo text matches a case.
    ''' </summary>
    Dim valorEmpresaacutb As Object = "1"
    Dim valorCentroacutb As Object = "1"
    ''' <summary>
    ''' Same company-to-centre mapping as ComboBox4empcub_SelectedIndexChanged, applied to whatever
    ''' company text the combo holds at load. Text matching no case leaves both codes at their
    ''' defaults and the centre list untouched.
    ''' </summary>
    Private Sub TrabajadoresBaja_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim valorEmpresa As String
        valorEmpresa = ComboBox4empcub.Text
        Select Case valorEmpresa
            Case "ETT"
                valorEmpresaacutb = "1"
                valorCentroacutb = "1"
                ComboBoxcentcub.Text = "Madrid"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Items.Add("Malaga")
                ComboBoxcentcub.Items.Add("Sevilla")
                ComboBoxcentcub.Items.Add("Guadalajara")
                ComboBoxcentcub.Items.Add("Barcelona")
            Case "OUTSOURCING"
                valorEmpresaacutb = "3"
                valorCentroacutb = "1"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Items.Add("Servicios internos")
                ComboBoxcentcub.Text = "Madrid"
            Case "ALDETALLE"
                valorEmpresaacutb = "5"
                valorCentroacutb = "1"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Items.Add("Malaga")
                ComboBoxcentcub.Items.Add("Sevilla")
                ComboBoxcentcub.Text = "Madrid"
            Case "RIARYS"
                valorEmpresaacutb = "6"
                valorCentroacutb = "1"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Text = "Madrid"
            Case "HORECA"
                valorEmpresaacutb = "9"
                valorCentroacutb = "8"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Barcelona")
                ComboBoxcentcub.Text = "Barcelona"
        End Select
    End Sub
    ''' <summary>
    ''' Resolves the clicked worker code to a full row, restricted to the current company so the
    ''' same code in another company is not picked up.
    ''' </summary>
    Private Sub ListBox1VPETT_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTacb.Click
        ResTrabajadorTTIVPE = ListBox1VPETTacb.SelectedValue

        TextBox1VPETTacb.Text = ResTrabajadorTTIVPE

        Me.Cursor = Cursors.WaitCursor

        ' Only TRNOMBRECOMPLETO and trtrabajador are read back. TRNUMSS is fetched but not
        ' displayed here.
        Dim cmd As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa", ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@trabajador", Convert.ToString(ResTrabajadorTTIVPE))
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacutb))
        Dim sda As New SqlDataAdapter(cmd)
        Dim dbDataSet As New DataTable()
        Try
            sda.Fill(dbDataSet)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' An unknown code in this company returns no rows, so the handler stops with the list
        ' still visible and the name box unchanged.
        If dbDataSet.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Setting this text raises TextBox2VPETT_TextChanged, which reruns the name search and
        ' makes the list visible again when the name has more than three characters.
        TextBox2VPETTacb.Text = Convert.ToString(dbDataSet.Rows(0)("TRNOMBRECOMPLETO"))

        TextBox1VPETTacb.Text = Convert.ToString(dbDataSet.Rows(0)("trtrabajador"))
        ' Must come after the name is written, otherwise the search raised by that assignment
        ' would leave the list showing.
        ListBox1VPETTacb.Visible = False
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Live worker search by name. It runs on every keystroke once the text is longer than three
    ''' characters; shorter text leaves the list and its previous contents as they are.
    ''' </summary>
    Private Sub TextBox2VPETT_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTacb.TextChanged
        Me.TopMost = True
        If Len(TextBox2VPETTacb.Text) > 3 Then
            ListBox1VPETTacb.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' Excludes rows with trestructura = 'S' and blocked workers (a NULL flag counts as not
            ' set), and rows without a worker code. The name is matched as a substring because the
            ' parameter is wrapped in % wildcards, e.g. "GARC" matches any name containing it.
            Dim CMD As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            CMD.Parameters.AddWithValue("@nombre", TextBox2VPETTacb.Text)
            CMD.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacutb))

            Dim DbDataSet = New DataTable()
            Dim SDA = New SqlDataAdapter(CMD)
            Try
                SDA.Fill(DbDataSet)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' ValueMember makes SelectedValue return TRTRABAJADOR, which ListBox1VPETT_Click reads
            ' as the worker code.
            With ListBox1VPETTacb
                .DataSource = DbDataSet
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Live client search, triggered above two characters. The wait cursor is never set here; the
    ''' cursor is only reset to default.
    ''' </summary>
    Private Sub TextBox8VPETT_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTacb.TextChanged
        If Len(TextBox8VPETTacb.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3VPETTacb.Visible = True
            Me.TopMost = True

            Dim delegacion As String

            delegacion = ComboBoxcentcub.Text
            ' Maps the centre name to its code, e.g. "Sevilla" gives "3". With no Case Else, any
            ' other text keeps the centre code from the last company or search.
            Select Case delegacion

                Case "Madrid"
                    valorCentroacutb = "1"
                Case "Guadalajara"
                    valorCentroacutb = "19"
                Case "Malaga"
                    valorCentroacutb = "2"
                Case "Sevilla"
                    valorCentroacutb = "3"
                Case "Servicios internos"
                    valorCentroacutb = "99"
                Case "Barcelona"
                    valorCentroacutb = "8"

            End Select

            ' Unlike the worker search, a NULL CLBLOQUEADO is excluded: only clients explicitly
            ' marked 'N' are listed, and only those of the current company and centre.
            Dim cmd2 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            cmd2.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacutb))
            cmd2.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacutb))
            cmd2.Parameters.AddWithValue("@nombre", TextBox8VPETTacb.Text)
            Dim dbDataSet2 As New DataTable()
            Dim sda2 As New SqlDataAdapter(cmd2)
            Try
                sda2.Fill(dbDataSet2)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' SelectedValue becomes CLCODIGO, the code ListBox3VPETT_Click looks up.
            With ListBox3VPETTacb
                .DataSource = dbDataSet2
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With

        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Confirms the clicked client against the no3001 tables on the Privavia connection, using the
    ''' same company and centre codes as the list that produced it.
    ''' </summary>
    Private Sub ListBox3VPETT_Click(sender As Object, e As EventArgs) Handles ListBox3VPETTacb.Click
        Dim valor As Object = ListBox3VPETTacb.SelectedValue
        Me.Cursor = Cursors.WaitCursor

        ' This query runs on ConexionPrivavia, and it returns a row only for clients that have at
        ' least one cencli entry.
        Dim cmd As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @codigo and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
        cmd.Parameters.AddWithValue("@codigo", Convert.ToString(valor))
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacutb))
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacutb))
        Dim sda As New SqlDataAdapter(cmd)
        Dim dbDataSet As New DataTable()

        Try
            sda.Fill(dbDataSet)
        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            TextBox8VPETTacb.Text = ""
            ListBox3VPETTacb.Visible = False
            Exit Sub
        End Try
        ' A client with no cencli row returns an empty table. Rows(0) then throws, the empty Catch
        ' ignores it, and both text boxes keep their previous contents. With several cencli rows,
        ' only the first row is used.
        Try
            ' Writing the name raises TextBox8VPETT_TextChanged, which refills and shows
            ' ListBox3VPETTacb again, so the hide below has to come after this assignment.
            TextBox8VPETTacb.Text = Convert.ToString(dbDataSet.Rows(0)("CLNOMBRE"))
            TextBox11VPETTacb.Text = Convert.ToString(dbDataSet.Rows(0)("CLCODIGO"))

        Catch ex As Exception

        End Try

        ListBox3VPETTacb.Visible = False

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds and runs the main listing. The centre and company codes are re-derived from the combo
    ''' texts first, so the search uses what is on screen even if the combos' own handlers did not
    ''' run.
    ''' </summary>
    Private Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles Button1VPETT.Click
        Dim delegacion As String

        delegacion = ComboBoxcentcub.Text
        ' Unlike the client search, an unrecognised centre name falls back to "1".
        Select Case delegacion

            Case "Madrid"
                valorCentroacutb = "1"
            Case "Guadalajara"
                valorCentroacutb = "19"
            Case "Malaga"
                valorCentroacutb = "2"
            Case "Sevilla"
                valorCentroacutb = "3"
            Case "Servicios internos"
                valorCentroacutb = "99"
            Case "Barcelona"
                valorCentroacutb = "8"
            Case Else
                valorCentroacutb = "1"
        End Select

        Dim valorEmpresa As String
        valorEmpresa = ComboBox4empcub.Text
        ' No Case Else: an unrecognised company text keeps the company code already stored.
        Select Case valorEmpresa
            Case "ETT"
                valorEmpresaacutb = "1"

            Case "OUTSOURCING"
                valorEmpresaacutb = "3"

            Case "ALDETALLE"
                valorEmpresaacutb = "5"

            Case "RIARYS"
                valorEmpresaacutb = "6"

            Case "HORECA"
                valorEmpresaacutb = "9"

        End Select

        Dim Trab As String
        Trab = ""

        ' The comparison is done on text, so an empty box fails "> "0"" and the worker filter is
        ' left out, listing every worker of the centre.
        If TextBox1VPETTacb.Text > "0" And TextBox1VPETTacb.Text <= "999999" Then
            Trab = " and (vitrabajador = @trabajador and viempresa = @empresa)"
        End If


        ' The WHERE clause already filters on vicentro; this fragment also adds the company
        ' filter, which the query always needs.
        Dim Centro As Object
        Centro = " and vicentro = @centro and viempresa = @empresa"

        Dim contratosabiertos As String
        contratosabiertos = ""
        ' When checked, only rows whose contract and varilt end dates are both NULL are listed and
        ' the date picker is ignored. Otherwise, rows starting on or after the picked day are
        ' listed regardless of end dates.
        If CheckBoxbajasabiertas.Checked = True Then
            contratosabiertos = " and ctfechafinreal is null and viffinal is null"
        Else
            contratosabiertos = " and vifinicio >= @desde"
        End If

        ' The CASE labels must stay in step with the codes used in the combo handlers: a code
        ' missing here shows as NULL in the EMP or Delegación column. Only the filter fragments
        ' are concatenated; user values are passed as parameters.
        Dim Sqlt As Object
        Sqlt = "SELECT case viempresa
        when 1 then 'ETT'
        when 3 then 'OUT'
        when 5 then 'ALD'
        when 6 then 'RIA'
        when 9 then 'HOR'
        end as EMP
        ,case vicentro
        when 1 then 'Madrid'
        when 2 then 'Malaga'
        when 3 then 'Sevilla'
        when 19 then 'Guadalajara'
        when 8 then 'Barcelona'
        when 99 then 'Servicios internos'
        end As Delegación
        , vitrabajador as SYDANIA,trnombrecompleto as Nombre,convert(VARCHAR,clcodigo) + ' - ' + clnombre as Cliente,convert(VARCHAR,cclcentrocliente) + ' - ' + cclnombre as subcliente,
        vifinicio as Inicio,viffinal as Alta,viobs,tonombre,viffinal
	    FROM no3001.dbo.varilt
	    INNER JOIN trabajador ON trempresa=viempresa and trtrabajador=vitrabajador
	    INNER JOIN contra ON viempresa=ctempresa and vicentro=ctcentro and vicontrato=ctcontrato
	    inner join clientes on  viempresa = clempresa and vicentro = clcentro and clcodigo = ctcliente
	    inner join cencli on  viempresa = cclempresa and vicentro = cclcentro and cclcodigo = ctcliente and ctcencli = cclcentrocliente
        inner join [no3001].[dbo].[tipoco] on tocodigo = vitipoco
	    WHERE vicentro = @centro 
        " & Centro & " " & Trab & " " & contratosabiertos & "
	    order by trnombrecompleto,vifinicio"


        ' All four parameters are always bound, even when the chosen fragments do not reference
        ' @trabajador or @desde.
        Dim cmd As New SqlCommand(Sqlt, ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacutb))
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacutb))
        cmd.Parameters.AddWithValue("@trabajador", TextBox1VPETTacb.Text.Trim)
        ' @desde is sent as a date (the picker's day), so no culture's text is parsed.
        cmd.Parameters.AddWithValue("@desde", DateTimePickerba.Value.Date)
        Dim dbDataSet As New DataTable()
        Dim sda As New SqlDataAdapter(cmd)
        Try
            sda.Fill(dbDataSet)
        Catch ex As Exception
            MsgBox("Error al buscar los trabajadores de baja", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridViewtracurb.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewtracurb.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        ' The row count is assigned to the label text and converted to a string implicitly.
        Labelconttrab.Text = dbDataSet.Rows.Count
        ' Grid columns follow the SELECT order, so indexes 0 to 10 assume exactly eleven selected
        ' columns. Inserting a column in the query shifts every header and width below it.
        With DataGridViewtracurb
            .DataSource = dbDataSet
            .Columns(0).HeaderText = "EMP"
            .Columns(0).Width = 35
            .Columns(1).HeaderText = "Delegación"
            .Columns(1).Width = 100
            .Columns(2).HeaderText = "SYDANIA"
            .Columns(2).Width = 50
            .Columns(3).HeaderText = "Trabajador"
            .Columns(3).Width = 220
            .Columns(4).HeaderText = "Cliente"
            .Columns(4).Width = 220
            .Columns(5).HeaderText = "Subcliente"
            .Columns(5).Width = 220
            .Columns(6).HeaderText = "Inicio"
            .Columns(6).Width = 80
            ' Column 7 is viffinal selected as Alta and is hidden. The same field appears again as
            ' column 10, shown as "Fin baja"; column 8 (viobs) is shown as "Prox Rev".
            .Columns(7).Visible = False
            .Columns(8).HeaderText = "Prox Rev"
            .Columns(8).Width = 100
            .Columns(9).HeaderText = "Tipo"
            .Columns(9).Width = 180
            .Columns(10).HeaderText = "Fin baja"
            .Columns(10).Width = 80

            ' The upper bound 10 must match the last column index above, or Columns(i) fails.
            For i As Integer = 0 To 10
                .Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With


    End Sub

    ''' <summary>
    ''' Keeps the centre combo consistent with the chosen company: it replaces the centre list,
    ''' selects the default centre (Barcelona, code "8", for HORECA; Madrid, code "1", otherwise)
    ''' and updates both shared codes. It duplicates the load logic, so changes to the mapping need
    ''' to be made in both places.
    ''' </summary>
    Private Sub ComboBox4empcub_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4empcub.SelectedIndexChanged
        Dim valorEmpresa As String
        valorEmpresa = ComboBox4empcub.Text
        Select Case valorEmpresa
            Case "ETT"
                valorEmpresaacutb = "1"
                valorCentroacutb = "1"
                ComboBoxcentcub.Text = "Madrid"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Items.Add("Malaga")
                ComboBoxcentcub.Items.Add("Sevilla")
                ComboBoxcentcub.Items.Add("Guadalajara")
                ComboBoxcentcub.Items.Add("Barcelona")
            Case "OUTSOURCING"
                valorEmpresaacutb = "3"
                valorCentroacutb = "1"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Items.Add("Servicios internos")
                ComboBoxcentcub.Text = "Madrid"
            Case "ALDETALLE"
                valorEmpresaacutb = "5"
                valorCentroacutb = "1"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Items.Add("Malaga")
                ComboBoxcentcub.Items.Add("Sevilla")
                ComboBoxcentcub.Text = "Madrid"
            Case "RIARYS"
                valorEmpresaacutb = "6"
                valorCentroacutb = "1"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Madrid")
                ComboBoxcentcub.Text = "Madrid"
            Case "HORECA"
                valorEmpresaacutb = "9"
                valorCentroacutb = "8"
                ComboBoxcentcub.Items.Clear()
                ComboBoxcentcub.Items.Add("Barcelona")
                ComboBoxcentcub.Text = "Barcelona"
        End Select

    End Sub
End Class
