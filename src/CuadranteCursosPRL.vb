' A search form for course records. The user picks a company, a centre, optionally a client and a
' worker, a category and one or more courses, and the form builds SQL over course records joined
' with workers, contracts and placements, then lists the matches in DataGridViewCONTCUR. After the
' grid is filled, each row's NIF and course ID are posted as JSON to a web endpoint, and the
' returned ESTADO values recolour the "Estado" cell of the matching rows. The company and centre
' codes live in two shared fields. The name-to-code mappings in the client search and the main
' search write them, and the client pick and the worker search read them. Load must run first,
' because it inserts the "Selcucc" checkbox column that both course loops read by name.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports Newtonsoft.Json

Public Class CuadranteCursosPRL
    Dim valorEmpresacu
    Dim valorcentrocu
    ''' <summary>
    ''' Shared connections for the handlers below. None of them opens these explicitly, so each
    ''' query relies on SqlDataAdapter.Fill opening a closed connection and closing it again
    ''' afterwards.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Company and centre codes, both starting at "1". They are overwritten by the name-to-code
    ''' Select Case blocks in the client search and the main search, and read as they stand by the
    ''' client pick and the worker search.
    ''' </summary>
    Dim valorEmpresaacut = "1"
    Dim valorCentroacut = "1"
    Dim contaCOM2act As Integer = 0
    ''' <summary>
    ''' Guard flag so the checkbox column is inserted into the course grid only once, even if Load
    ''' runs again on the same instance.
    ''' </summary>
    Dim contaCOM2ac2c2 As Integer = 0
    ''' <summary>
    ''' The one checkbox column used for course selection. Its name "Selcucc" is the key both course
    ''' loops use to read the tick state.
    ''' </summary>
    Dim celdapcu As New DataGridViewCheckBoxColumn()

    ''' <summary>
    ''' Sets up the form. It shows the structure checkbox only for access level "10" and fills the
    ''' centre list for the current company. It then binds the full department list as categories
    ''' and loads the selectable courses with a checkbox column in front.
    ''' </summary>
    Private Sub CuadranteCursosPRL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If AsignacionVariables.VarAcceso = "10" Then
            CheckBoxestructura.Visible = True
        End If
        ' This company-to-centres table is repeated in ComboBox4empcu_SelectedIndexChanged, so the
        ' two must be changed together.
        Select Case ComboBox4empcu.Text
            Case "ETT"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Items.Add("Bilbao")
            Case "OUTSOURCING"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
            Case "RIARYS"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
            Case "HORECA"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Bilbao")
            Case "ALDETALLE"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Valencia")
        End Select
        ' This local connection hides the field of the same name for the rest of Load, so the Open
        ' and Close calls here touch only this local object.
        Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' The department list is the default category source. Its IDDPTO values become @categoria
        ' when no client code is set.
        Dim bd As New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
        Dim tb As New DataTable
        Dim da As New SqlDataAdapter(bd)

        da.Fill(tb)
        With ComboBoxcatcu
            .DataSource = tb
            .DisplayMember = "DPTOACCESO"
            .ValueMember = "IDDPTO"
            ' Clearing the text leaves no category shown, so both search handlers stop and ask for
            ' one unless CheckBoxigcatcu is ticked.
            .Text = ""
        End With
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default

        celdapcu.Name = "Selcucc"
        celdapcu.HeaderText = "S"
        celdapcu.Width = 25
        ' Only courses with TCPENUSO = 0 are listed. This command runs on the local connection,
        ' which was closed a few lines up, so Fill reopens and closes it.
        Dim bd2 As SqlCommand = New SqlCommand("SELECT TCPNOMBRE,TCPIDCURSO FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO where TCPENUSO = 0 order by TCPNOMBRE", ConexionPrivavia)

        Dim tb2 As DataTable = New DataTable()
        Dim da2 As SqlDataAdapter = New SqlDataAdapter(bd2)

        da2.Fill(tb2)
        DataGridViewcntcurc.DataSource = tb2

        ' Inserting at index 0 shifts TCPNOMBRE to index 1 and TCPIDCURSO to index 2. That is why
        ' index 2 is hidden below, while the ID stays readable by column name in the main search.
        If contaCOM2ac2c2 = 0 Then
            DataGridViewcntcurc.Columns.Insert(0, celdapcu)
            contaCOM2ac2c2 = 1
        End If
        DataGridViewcntcurc.Columns(1).HeaderText = "Curso"
        DataGridViewcntcurc.Columns(1).Width = 230
        DataGridViewcntcurc.Columns(2).Visible = False

        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs when a client is picked from the search list. It loads that client for the current
    ''' company and centre codes, shows its name and code, and then replaces the category list with
    ''' the categories that client has among daily contracts holding any of the ticked courses.
    ''' </summary>
    Private Sub ListBox3VPETT_Click(sender As Object, e As EventArgs) Handles ListBox3VPETTt.Click
        Dim valsoc As Object = ListBox3VPETTt.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        Dim bd1VPETTy As SqlCommand = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
        ' SelectedValue is the CLCODIGO bound by TextBox8VPETTt_TextChanged.
        bd1VPETTy.Parameters.AddWithValue("@cliente", Convert.ToString(valsoc))
        bd1VPETTy.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacut))
        bd1VPETTy.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacut))
        Dim da1VPETTy As New SqlDataAdapter(bd1VPETTy)
        Dim tb1VPETTy As New DataTable
        Try
            da1VPETTy.Fill(tb1VPETTy)

        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Exit Sub
        End Try
        Try
            ' Rows(0) throws when the lookup returned no row, so an empty result lands in this
            ' Catch and clears the client fields.
            TextBox8VPETTt.Text = Convert.ToString(tb1VPETTy.Rows(0)("CLNOMBRE"))
            TextBox11VPETTt.Text = Convert.ToString(tb1VPETTy.Rows(0)("CLCODIGO"))

        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            TextBox11VPETTt.Text = ""
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Exit Sub
        End Try

        ' Pads the client code to three digits for comparison with characters 2 to 4 of zona. For
        ' example "7" becomes "007", "42" becomes "042" and "123" stays as it is; longer codes
        ' leave vartext empty.
        Dim vartext As String = ""
        If Len(TextBox11VPETTt.Text) = 2 Then
            vartext = "0" & TextBox11VPETTt.Text.Trim
        End If
        If Len(TextBox11VPETTt.Text) = 1 Then
            vartext = "00" & TextBox11VPETTt.Text.Trim
        End If
        If Len(TextBox11VPETTt.Text) = 3 Then
            vartext = TextBox11VPETTt.Text.Trim
        End If
        Dim varcliente As String = ""
        ' The bounds are compared as strings, not numbers. "42" passes, while an empty box fails
        ' because "" sorts before "0", so no client filter is added when no client is set.
        If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
            varcliente = " and (IDCLIENTE = @idcliente or SUBSTRING(zona,2,3) = @vartext)"
        End If
        Dim varclientetrb As String = ""
        If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
            varclientetrb = " and (trtrabajador = @idcliente and trempresa = @empresa)"
        End If
        ' The centre filter is always applied, using the code mapped from the centre name.
        Dim varcentro As String = " and centro = @centro"

        Dim varact As String = ""

        ' In "active only" mode, today's date must fall between FECHAINICIO and FECHAFIN.
        ' Otherwise the whole period must lie inside the two pickers. Mid keeps the first ten
        ' characters of the date's culture-formatted text, which is the date part when the culture
        ' writes it in ten characters.
        If CheckBoxsoloactvtc.Checked = True Then
            varact = " and ('" & Mid(DateTime.Now, 1, 10) & "' between FECHAINICIO and FECHAFIN) "
        Else
            varact = " and (FECHAINICIO >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'  and FECHAFIN <= '" & Mid(DateTimePicker2cur.Value, 1, 10) & "')"
        End If

        Dim varcategoria As String = ""

        ' Ticking CheckBoxigcatcu skips the category filter. Otherwise the filter column depends
        ' on the client code: idcategoria when a client is set, IDDPTO for the department list.
        If CheckBoxigcatcu.Checked = False Then

            If ComboBoxcatcu.Text = "" Then
                MsgBox("Falta seleccionar la categoria")
                TextBox8VPETTt.Text = ""
                ListBox3VPETTt.Visible = False
                Exit Sub
            Else
                If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
                    varcategoria = " and idcategoria = @categoria"
                Else
                    varcategoria = " and IDDPTO = @categoria"
                End If
            End If
        End If

        ' Builds one parameter per ticked course, @curso0, @curso1 and so on, in grid order,
        ' holding course names. With two ticks the join condition ends as "((CFCURSO = @curso0) or
        ' CFCURSO = @curso1)", because each pass wraps the text in parentheses.
        Dim contaChecko As Integer = 0
        Dim varchecko As String = ""
        Dim CambioCcodciovarciio As String = ""
        Dim cursosSel As New List(Of String)

        For Each row As DataGridViewRow In DataGridViewcntcurc.Rows
            ' A checkbox cell that was never touched holds Nothing, and CBool(Nothing) is False,
            ' so it counts as unticked.
            Dim valorCheckBox As Boolean = CBool(row.Cells("Selcucc").Value)
            If valorCheckBox = True Then

                contaChecko = contaChecko + 1
                Dim nomCurso As String = "@curso" & (contaChecko - 1)
                cursosSel.Add(Convert.ToString(row.Cells("TCPNOMBRE").Value))
                If contaChecko = 1 Then
                    varchecko = "CFCURSO = " & nomCurso
                    CambioCcodciovarciio = "CFCURSO = " & nomCurso
                Else
                    varchecko = varchecko & " and CFCURSO = " & nomCurso
                    CambioCcodciovarciio = CambioCcodciovarciio & " or CFCURSO = " & nomCurso
                End If
                varchecko = "(" & varchecko & ")"
                CambioCcodciovarciio = "(" & CambioCcodciovarciio & ")"

            End If
        Next

        ' At least one course is required, because the join condition built above would otherwise
        ' be empty.
        If contaChecko = 0 Then
            MsgBox("Falta seleccionar algun curso")
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Exit Sub
        End If

        ' Returns the distinct categories of daily-contract placements that are not in state F, C
        ' or P (or have no state), filtered by category, client, period and centre. The CURSOSPRL
        ' join restricts them to the ticked course names.
        Dim bd As String
        bd = "select distinct idcategoria,categoria from restauracion
        left join no3001.dbo.trabajador on EMPRESA = trempresa and trtrabajador = IDTRABAJADOR
        left join CURSOSPRL cr on " & CambioCcodciovarciio & "
        where  (TIPOCONTRATO IN ('diario de contrato'))  " & varcategoria & " " & varcliente & " " & varact & " " & varcentro & "
        and EMPRESA = @empresa
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        
        group by IDCATEGORIA,CATEGORIA
        order by CATEGORIA"

        ' Every parameter is added whether or not its filter text was included, so the command
        ' always carries the same set plus one @cursoN per ticked course.
        Dim bd1VPETTy2 As SqlCommand = New SqlCommand(bd, ConexionPrivavia)
        bd1VPETTy2.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacut))
        bd1VPETTy2.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacut))
        bd1VPETTy2.Parameters.AddWithValue("@idcliente", TextBox11VPETTt.Text.Trim)
        bd1VPETTy2.Parameters.AddWithValue("@vartext", vartext)
        bd1VPETTy2.Parameters.AddWithValue("@categoria", Convert.ToString(ComboBoxcatcu.SelectedValue))
        For ic As Integer = 0 To cursosSel.Count - 1
            bd1VPETTy2.Parameters.AddWithValue("@curso" & ic, cursosSel(ic))
        Next
        Dim da1VPETTy2 As New SqlDataAdapter(bd1VPETTy2)
        Dim tb1VPETTy2 As New DataTable
        Try
            da1VPETTy2.Fill(tb1VPETTy2)

        Catch ex As Exception
            MsgBox("Error al buscar las categorias del cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Exit Sub
        End Try

        ' The combo now holds client categories. Their idcategoria values match the "idcategoria =
        ' @categoria" filter chosen whenever a client code is set.
        With ComboBoxcatcu
            .DataSource = tb1VPETTy2
            .DisplayMember = "categoria"
            .ValueMember = "idcategoria"
            .Text = "Selecciona categoría"
        End With
        ' The list is hidden last because assigning TextBox8VPETTt above fires its TextChanged
        ' handler, which makes the list visible again and rebinds it whenever the name is longer
        ' than two characters.
        ListBox3VPETTt.Visible = False

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' A live client search by name. From the third character on, it maps the chosen centre and
    ''' company to their codes, stores them in the shared fields, and lists unblocked clients whose
    ''' name contains the typed text.
    ''' </summary>
    Private Sub TextBox8VPETTt_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTt.TextChanged

        If Len(TextBox8VPETTt.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3VPETTt.Visible = True
            Me.TopMost = True
            ' Centre names outside this table, including an empty combo, fall back to code "1".
            Select Case ComboBoxcentcu.Text
                Case "Madrid"
                    valorCentroacut = "1"
                Case "Guadalajara"
                    valorCentroacut = "19"
                Case "Malaga"
                    valorCentroacut = "2"
                Case "Sevilla"
                    valorCentroacut = "3"
                Case "Servicios internos"
                    valorCentroacut = "99"
                Case "Barcelona"
                    valorCentroacut = "8"
                Case "Bilbao"
                    valorCentroacut = "48"
                Case "Valencia"
                    valorCentroacut = "46"
                Case Else
                    valorCentroacut = "1"
            End Select

            ' The company mapping has no Case Else, so an unknown or empty selection keeps the
            ' previous code, which is "1" at start. It reads SelectedItem, while Load and the
            ' company change handler read Text.
            Select Case ComboBox4empcu.SelectedItem
                Case "ETT"
                    valorEmpresaacut = "1"
                Case "OUTSOURCING"
                    valorEmpresaacut = "3"
                Case "ALDETALLE"
                    valorEmpresaacut = "5"
                Case "RIARYS"
                    valorEmpresaacut = "6"
                Case "HORECA"
                    valorEmpresaacut = "9"
            End Select

            ' The company and centre codes come only from the fixed mappings above. The typed name
            ' goes in as @nombre inside a contains-style LIKE.
            Dim bd1VPETTy1 As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '" & valorEmpresaacut & "' AND CLCENTRO = '" & valorCentroacut & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            bd1VPETTy1.Parameters.AddWithValue("@nombre", TextBox8VPETTt.Text)
            Dim tb1VPETTy1 As New DataTable
            Dim da1VPETTy1 As New SqlDataAdapter(bd1VPETTy1)
            Try
                da1VPETTy1.Fill(tb1VPETTy1)

            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox3VPETTt
                .DataSource = tb1VPETTy1
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the client and restores the full department category list, exactly as Load binds it,
    ''' so later searches use the IDDPTO filter again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox8VPETTt.Text = ""
        TextBox11VPETTt.Text = ""
        ListBox3VPETTt.Visible = False
        Dim bd As New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
        Dim tb As New DataTable
        Dim da As New SqlDataAdapter(bd)
        da.Fill(tb)
        With ComboBoxcatcu
            .DataSource = tb
            .DisplayMember = "DPTOACCESO"
            .ValueMember = "IDDPTO"
            .Text = ""
        End With
    End Sub

    ''' <summary>
    ''' The date-mode checkboxes act as a radio group. "Active only" unticks the other two and hides
    ''' both pickers, since that mode uses today's date. Unticking any box changes nothing.
    ''' </summary>
    Private Sub CheckBoxsoloactvtc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsoloactvtc.CheckedChanged
        If CheckBoxsoloactvtc.Checked = True Then
            CheckBoxvertodoscu.Checked = False
            Labelhastcc.Visible = False
            Labeldescc.Visible = False
            DateTimePicker1cur.Visible = False
            DateTimePicker2cur.Visible = False
            CheckBoxsincontra2.Checked = False
            Labelentre.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' "See all" shows both pickers, which bound FECHAINICIO and FECHAFIN in the searches, and
    ''' unticks the other modes.
    ''' </summary>
    Private Sub CheckBoxvertodoscu_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxvertodoscu.CheckedChanged
        If CheckBoxvertodoscu.Checked = True Then
            CheckBoxsoloactvtc.Checked = False
            Labelhastcc.Visible = True
            Labeldescc.Visible = True
            DateTimePicker1cur.Visible = True
            DateTimePicker2cur.Visible = True
            CheckBoxsincontra2.Checked = False
            Labelentre.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the chosen worker. An empty TextBox1VPETTact fails the string range check, so the
    ''' main search then drops its worker filter.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBox1VPETTact.Text = ""
        TextBox2VPETTact.Text = ""
        ListBox1VPETTact.Visible = False
    End Sub

    ''' <summary>
    ''' The four state checkboxes form a radio group: all, not started, in progress and finished.
    ''' Only the all, not started and in progress boxes are read when the grid is coloured after the
    ''' web call.
    ''' </summary>
    Private Sub CheckBoxetodos_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxetodos.CheckedChanged
        If CheckBoxetodos.Checked = True Then
            CheckBoxesin.Checked = False
            CheckBoxeprog.Checked = False
            CheckBoxefin.Checked = False
        End If
    End Sub

    Private Sub CheckBoxesin_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxesin.CheckedChanged
        If CheckBoxesin.Checked = True Then
            CheckBoxetodos.Checked = False
            CheckBoxeprog.Checked = False
            CheckBoxefin.Checked = False
        End If
    End Sub

    Private Sub CheckBoxeprog_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxeprog.CheckedChanged
        If CheckBoxeprog.Checked = True Then
            CheckBoxetodos.Checked = False
            CheckBoxesin.Checked = False
            CheckBoxefin.Checked = False
        End If
    End Sub

    Private Sub CheckBoxefin_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxefin.CheckedChanged
        If CheckBoxefin.Checked = True Then
            CheckBoxetodos.Checked = False
            CheckBoxesin.Checked = False
            CheckBoxeprog.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clearing the client name first means the TextChanged handler sees fewer than three
    ''' characters and runs no search. The centre list is then rebuilt from the same table as in
    ''' Load.
    ''' </summary>
    Private Sub ComboBox4empcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4empcu.SelectedIndexChanged
        TextBox8VPETTt.Text = ""
        Select Case ComboBox4empcu.Text
            Case "ETT"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Items.Add("Bilbao")
            Case "OUTSOURCING"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
            Case "RIARYS"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
            Case "HORECA"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Bilbao")
            Case "ALDETALLE"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Valencia")
        End Select
    End Sub

    ''' <summary>
    ''' Changing the centre invalidates the typed client search, so the name is cleared.
    ''' </summary>
    Private Sub ComboBoxcentcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentcu.SelectedIndexChanged
        TextBox8VPETTt.Text = ""
    End Sub

    ''' <summary>
    ''' "Without contract" shows only the start picker and Labelentre, and unticks the other two
    ''' modes. In the main search this mode replaces whichever query the structure checkbox chose.
    ''' </summary>
    Private Sub CheckBoxsincontra2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsincontra2.CheckedChanged
        If CheckBoxsincontra2.Checked = True Then
            CheckBoxsoloactvtc.Checked = False
            Labelhastcc.Visible = False
            Labeldescc.Visible = True
            DateTimePicker1cur.Visible = True
            DateTimePicker2cur.Visible = False
            CheckBoxvertodoscu.Checked = False
            Labelentre.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A live worker search from the fourth character on. It lists unblocked, non-structure workers
    ''' of the company code last stored in the shared field, which is "1" until a client search or
    ''' main search has mapped a company.
    ''' </summary>
    Private Sub TextBox2VPETTact_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTact.TextChanged
        Me.TopMost = True
        If Len(TextBox2VPETTact.Text) > 3 Then
            ListBox1VPETTact.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Dim bd1VPETT = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '" & valorEmpresaacut & "' 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            bd1VPETT.Parameters.AddWithValue("@nombre", TextBox2VPETTact.Text)
            Dim tb1VPETT As New DataTable
            Dim da1VPETT As New SqlClient.SqlDataAdapter(bd1VPETT)
            Try
                da1VPETT.Fill(tb1VPETT)

            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox1VPETTact
                .DataSource = tb1VPETT
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Picking a worker puts its TRTRABAJADOR value in TextBox1VPETTact, then reloads the record
    ''' and overwrites both boxes with the stored name and ID.
    ''' </summary>
    Private Sub ListBox1VPETTact_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTact.Click
        TextBox1VPETTact.Text = ListBox1VPETTact.SelectedValue
        Me.Cursor = Cursors.WaitCursor


        Dim bd1VPEtT = New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = '" & valorEmpresaacut & "'", ConexionSYDANIA)
        bd1VPEtT.Parameters.AddWithValue("@trabajador", TextBox1VPETTact.Text)
        Dim da1VPEtT As New SqlClient.SqlDataAdapter(bd1VPEtT)
        Dim tb1VPEtT As New DataTable
        Try
            da1VPEtT.Fill(tb1VPEtT)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no row found, the handler leaves the boxes as set and keeps the list visible.
        If tb1VPEtT.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        TextBox2VPETTact.Text = Convert.ToString(tb1VPEtT.Rows(0)("TRNOMBRECOMPLETO"))
        TextBox1VPETTact.Text = Convert.ToString(tb1VPEtT.Rows(0)("trtrabajador"))

        ' This is hidden after TextBox2VPETTact is assigned, because that assignment fires the
        ' worker search, which shows the list again for names longer than three characters.
        ListBox1VPETTact.Visible = False

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The main search. It collects the ticked course IDs and maps the company and centre, then
    ''' builds filters from the client, worker, date mode, category and client-column options. It
    ''' picks one of three queries and binds the result. It then awaits the web status lookup and
    ''' writes a state text and colour into matching rows.
    ''' </summary>
    Private Async Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles Button1VPETT.Click
        Dim marcados As Integer = 0

        Dim CursosCheck As String = ""
        Dim CursosCheckBuscador As String = ""
        Dim cursosId As New List(Of String)
        ' Builds @idcurso0, @idcurso1 and so on from TCPIDCURSO, in grid order. With two ticks the
        ' filter becomes " and (CFIDCURSO = @idcurso0 or CFIDCURSO = @idcurso1)" after the
        ' wrapping below.
        For Each row As DataGridViewRow In DataGridViewcntcurc.Rows
            Dim valorCheckBox As Boolean = CBool(row.Cells("Selcucc").Value)
            If valorCheckBox = True Then
                marcados = marcados + 1
                cursosId.Add(Convert.ToString(row.Cells("TCPIDCURSO").Value))
                If marcados = 1 Then
                    CursosCheck = CStr(row.Cells("TCPIDCURSO").Value)
                    CursosCheckBuscador = "CFIDCURSO = @idcurso" & (marcados - 1)
                Else
                    CursosCheck = CStr(CursosCheck & "," & row.Cells("TCPIDCURSO").Value)
                    CursosCheckBuscador = CursosCheckBuscador & " or CFIDCURSO = @idcurso" & (marcados - 1)
                End If
            End If
        Next

        CursosCheckBuscador = " and (" & CursosCheckBuscador & ")"

        ' The check comes after the wrapping, but returning here means the text " and ()" built
        ' for zero ticks never reaches SQL.
        If marcados = 0 Then
            MsgBox("Falta seleccionar algun curso")
            Exit Sub
        End If

        ' The company and centre are remapped here so the query follows the current combos even
        ' when no client search ran since they changed.
        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacut = "1"
            Case "Guadalajara"
                valorCentroacut = "19"
            Case "Malaga"
                valorCentroacut = "2"
            Case "Sevilla"
                valorCentroacut = "3"
            Case "Servicios internos"
                valorCentroacut = "99"
            Case "Barcelona"
                valorCentroacut = "8"
            Case "Bilbao"
                valorCentroacut = "48"
            Case "Valencia"
                valorCentroacut = "46"
            Case Else
                valorCentroacut = "1"
        End Select
        Dim seleccionarempresa = ComboBox4empcu.SelectedItem
        Select Case seleccionarempresa
            Case "ETT"
                valorEmpresaacut = "1"
            Case "OUTSOURCING"
                valorEmpresaacut = "3"
            Case "ALDETALLE"
                valorEmpresaacut = "5"
            Case "RIARYS"
                valorEmpresaacut = "6"
            Case "HORECA"
                valorEmpresaacut = "9"
        End Select
        Dim vartext As String = ""
        Dim varemp As String = ""
        If Len(TextBox11VPETTt.Text) = 2 Then
            vartext = "0" & TextBox11VPETTt.Text.Trim
        End If
        If Len(TextBox11VPETTt.Text) = 1 Then
            vartext = "00" & TextBox11VPETTt.Text.Trim
        End If
        If Len(TextBox11VPETTt.Text) = 3 Then
            vartext = TextBox11VPETTt.Text.Trim
        End If

        ' With a client set, rows match either by IDCLIENTE within the company, or with EMPRESA 1
        ' where zona's first character equals the company code and characters 2 to 4 equal the
        ' padded client code. For example, client "42" in company "3" matches a zona beginning
        ' "3042".
        If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
            varemp = " and ((IDCLIENTE = @idcliente and EMPRESA = @empresa ) or (SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(zona,2,3) = @vartext and EMPRESA = 1) )"
        Else
            varemp = " and EMPRESA = @empresa"
        End If
        Dim varemptra As String = ""
        ' The worker filter applies only when the ID box passes the same string range check.
        ' @trabajador is added further down under the same condition.
        If TextBox1VPETTact.Text > "0" And TextBox1VPETTact.Text <= "999999" Then
            varemptra = " and (trtrabajador = @trabajador)"
        End If

        Dim varcentro As String = " and centro = @centro"

        Dim varact As String = ""

        If CheckBoxsoloactvtc.Checked = True Then
            varact = " and ('" & Mid(DateTime.Now, 1, 10) & "' between FECHAINICIO and FECHAFIN) "
        Else
            varact = " and (FECHAINICIO >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'  and FECHAFIN <= '" & Mid(DateTimePicker2cur.Value, 1, 10) & "')"
        End If

        Dim varcategoria As String = ""

        If CheckBoxigcatcu.Checked = False Then

            If ComboBoxcatcu.Text = "" Then
                MsgBox("Falta seleccionar la categoria")
                Exit Sub
            Else
                If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
                    varcategoria = " and idcategoria = @categoria"
                Else
                    varcategoria = " and IDDPTO = @categoria"
                End If
            End If
        End If

        ' Hiding client details still selects four empty placeholder columns. This keeps every
        ' query at sixteen columns in the same order, which the index-based grid formatting below
        ' depends on.
        Dim vrvlbu As String = ""
        Dim variccltt As String = ""
        If CheckBoxVerclicc.Checked = True Then
            vrvlbu = vrvlbu & ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
            variccltt = variccltt & ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
        Else
            vrvlbu = vrvlbu & ",'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE"
            variccltt = variccltt & ""
        End If

        ' The default query reads daily-contract placements with all the filters. The structure
        ' query instead takes contracts valid today in centre '99' and uses only the course
        ' filter. CAD is CFCADUCIDAD minus the days since CFFECHAENVIO: a 365-day course sent 100
        ' days ago shows 265, and an expired one goes negative.
        Dim vocappe As String = ""
        If CheckBoxestructura.Checked = False Then
            vocappe = "SELECT distinct EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Mid(DateTime.Now, 1, 10) & "') AS CAD,
        trnif,cfidcurso,'Sin información' as Estado,trtelefmovil" & vrvlbu & " ,CFPRESENCIAL
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		inner join RESTAURACION on EMPRESA  = trempresa and IDTRABAJADOR = trtrabajador
        where  (TIPOCONTRATO IN ('diario de contrato'))  " & varcategoria & " " & varemp & " " & varact & " " & varcentro & " " & varemptra & "
        --and EMPRESA = '" & valorEmpresaacut & "' 
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        " & CursosCheckBuscador & "
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa)

        group by EMPRESA,IDTRABAJADOR,trcodigo,TRABAJADOR,cfcurso,CFFECHAENVIO,CFCADUCIDAD,trnif,cfidcurso,trtelefmovil,CFPRESENCIAL" & variccltt & "
        order by TRABAJADOR"
        Else
            vocappe = "SELECT distinct ctempresa,cttrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Mid(DateTime.Now, 1, 10) & "') AS CAD,trnif,cfidcurso,
        'Sin información' as Estado,trtelefmovil " & vrvlbu & " ,CFPRESENCIAL
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		left join no3001.dbo.contra on trtrabajador = cttrabajador and ctempresa = trempresa
		where  ('" & Mid(DateTime.Now, 1, 10) & "' between ctfechaini and isnull(ctfechafinreal,'" & Mid(DateTime.Now, 1, 10) & "'))   and ctcentro = '99'
        --and ctempresa = '" & valorEmpresaacut & "' 
        " & CursosCheckBuscador & "
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where CFIDCURSO = cr.CFIDCURSO and CFCANDIDATO = trcodigo and CFEMPRESA = trempresa)
		group by ctempresa,cttrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,trnif,cfidcurso,trtelefmovil,CFPRESENCIAL" & variccltt & "
        order by trnombrecompleto"
        End If
        ' This check runs after the structure choice, so "without contract" always wins. It lists
        ' the company's workers holding the ticked courses for whom no contract row exists at all.
        If CheckBoxsincontra2.Checked = True Then
            vocappe = "SELECT distinct trempresa,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Mid(DateTime.Now, 1, 10) & "' ) AS CAD,trnif,cfidcurso,
        'Sin información' as Estado,trtelefmovil " & vrvlbu & ",CFPRESENCIAL
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where  trempresa = '" & valorEmpresaacut & "' " & varemptra & " 
        AND CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where  CFCANDIDATO = trcodigo and CFEMPRESA = trempresa " & CursosCheckBuscador & ")
        and trtrabajador not in ( select cttrabajador from no3001.dbo.contra where  trtrabajador = cttrabajador and trempresa = ctempresa)
		group by trempresa,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,trnif,cfidcurso,trtelefmovil,CFPRESENCIAL" & variccltt & "
        --having COUNT(ID) = 0
        order by trnombrecompleto"
        End If

        ' All parameters except @trabajador are always added, and unused ones are simply carried
        ' along with the command.
        Dim bd As SqlCommand = New SqlCommand(vocappe, ConexionPrivavia)
        If varemptra <> "" Then
            bd.Parameters.AddWithValue("@trabajador", TextBox1VPETTact.Text.Trim)
        End If
        bd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacut))
        bd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacut))
        bd.Parameters.AddWithValue("@idcliente", TextBox11VPETTt.Text.Trim)
        bd.Parameters.AddWithValue("@vartext", vartext)
        bd.Parameters.AddWithValue("@categoria", Convert.ToString(ComboBoxcatcu.SelectedValue))
        For ic As Integer = 0 To cursosId.Count - 1
            bd.Parameters.AddWithValue("@idcurso" & ic, cursosId(ic))
        Next

        Dim da As SqlDataAdapter = New SqlDataAdapter(bd)
        Dim tb As DataTable = New DataTable()
        Try
            da.Fill(tb)

        Catch ex As Exception
            MsgBox("Error al buscar los cursos de los trabajadores", MsgBoxStyle.Critical)
            Exit Sub
        End Try
        DataGridViewCONTCUR.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewCONTCUR.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewCONTCUR.DataSource = tb
        Try
            ' Column indexes follow the SELECT order shared by all three queries. Index 2
            ' (trcodigo), 7 (trnif) and 8 (cfidcurso) are hidden, and 7 and 8 are still read by
            ' name in the matching loop.
            DataGridViewCONTCUR.Columns(0).HeaderText = "EM"
            DataGridViewCONTCUR.Columns(0).Width = 30
            DataGridViewCONTCUR.Columns(1).HeaderText = "SYDANIA"
            DataGridViewCONTCUR.Columns(1).Width = 60
            DataGridViewCONTCUR.Columns(2).Visible = False
            DataGridViewCONTCUR.Columns(3).HeaderText = "Trabajador"
            DataGridViewCONTCUR.Columns(3).Width = 280
            DataGridViewCONTCUR.Columns(4).HeaderText = "Curso"
            DataGridViewCONTCUR.Columns(4).Width = 220
            DataGridViewCONTCUR.Columns(5).HeaderText = "Envio"
            DataGridViewCONTCUR.Columns(5).Width = 100
            DataGridViewCONTCUR.Columns(6).HeaderText = "Dias validos"
            DataGridViewCONTCUR.Columns(6).Width = 90
            DataGridViewCONTCUR.Columns(7).Visible = False
            DataGridViewCONTCUR.Columns(8).Visible = False
            DataGridViewCONTCUR.Columns(9).HeaderText = "Estado"
            DataGridViewCONTCUR.Columns(9).Width = 90
            DataGridViewCONTCUR.Columns(10).HeaderText = "Teléfono"
            DataGridViewCONTCUR.Columns(10).Width = 90
            DataGridViewCONTCUR.Columns(11).HeaderText = "Cli"
            DataGridViewCONTCUR.Columns(11).Width = 40
            DataGridViewCONTCUR.Columns(12).HeaderText = "Cliente"
            DataGridViewCONTCUR.Columns(12).Width = 180
            DataGridViewCONTCUR.Columns(13).HeaderText = "Sub"
            DataGridViewCONTCUR.Columns(13).Width = 40
            DataGridViewCONTCUR.Columns(14).HeaderText = "Subcliente"
            DataGridViewCONTCUR.Columns(14).Width = 180
            DataGridViewCONTCUR.Columns(15).HeaderText = "Pres"
            DataGridViewCONTCUR.Columns(15).Width = 40

            ' These two lists run in parallel: entry i of each comes from result row i, giving the
            ' NIF and course ID pairs sent for status lookup.
            Dim ListarArray As New List(Of String)
            Dim ListarArray2 As New List(Of String)

            For ii As Integer = 0 To tb.Rows.Count - 1
                ListarArray.Add(Convert.ToString(tb.Rows(ii)("TRNIF")))
                ListarArray2.Add(Convert.ToString(tb.Rows(ii)("CFIDCURSO")))
            Next

            Dim TraBuscarJDGR As New Dictionary(Of String, Object)
            TraBuscarJDGR.Add("NIF", ListarArray)
            TraBuscarJDGR.Add("IDCurso", ListarArray2)
            ' An empty response text, as returned on a non-OK status, deserializes to Nothing. The
            ' Length access below then throws, and this Try's Catch shows the message.
            Dim Result1VPEy As String = Await Buscarcurso2(TraBuscarJDGR)
            Dim miDatosJson As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(Result1VPEy)
            ' This is the last row index. Each returned entry is compared with every grid row, so
            ' the work grows with entries times rows.
            Dim FilasAsistencia As Integer = DataGridViewCONTCUR.Rows.Count - 1
            For i As Integer = 0 To miDatosJson.Length - 1
                For ir As Integer = 0 To FilasAsistencia
                    ' Val reads the leading number of ESTADO: 0 means not started, 2 means
                    ' finished, and any other positive value means in progress. A row with no
                    ' returned entry, or a negative value, keeps "Sin información".
                    Dim EstadoPuPRL As Decimal = CDec(Val(miDatosJson(i).ESTADO))
                    If DataGridViewCONTCUR.Rows(ir).Cells("TRNIF").Value = miDatosJson(i).NIF And DataGridViewCONTCUR.Rows(ir).Cells("CFIDCURSO").Value = miDatosJson(i).IDCURSO Then

                        If EstadoPuPRL = 0 Then
                            ' And binds tighter than Or, so this reads as (not all and not-started
                            ' ticked) or all ticked.
                            If CheckBoxetodos.Checked = False And CheckBoxesin.Checked = True Or CheckBoxetodos.Checked = True Then
                                DataGridViewCONTCUR.Rows(ir).Cells("estado").Value = "Sin iniciar"
                                DataGridViewCONTCUR.Rows(ir).Cells("estado").Style.BackColor = Color.Red
                                DataGridViewCONTCUR.Rows(ir).Cells("estado").Style.ForeColor = Color.Black
                            End If
                        End If

                        ' This is true for any positive value other than 2, for example 1 or 3.
                        If EstadoPuPRL > 0 And EstadoPuPRL < 2 Or EstadoPuPRL > 2 Then
                            If CheckBoxetodos.Checked = False And CheckBoxeprog.Checked = True Or CheckBoxetodos.Checked = True Then
                                DataGridViewCONTCUR.Rows(ir).Cells("estado").Value = "En progreso"
                                DataGridViewCONTCUR.Rows(ir).Cells("estado").Style.BackColor = Color.Orange
                                DataGridViewCONTCUR.Rows(ir).Cells("estado").Style.ForeColor = Color.Black
                            End If
                        End If

                        ' This runs last and without a state-filter check, so a returned 2 or a
                        ' CFPRESENCIAL of "S" always ends as green "Finalizado", overriding any
                        ' colour set above.
                        If EstadoPuPRL = 2 Or Convert.ToString(DataGridViewCONTCUR.Rows(ir).Cells("CFPRESENCIAL").Value) = "S" Then
                            DataGridViewCONTCUR.Rows(ir).Cells("estado").Value = "Finalizado"
                            DataGridViewCONTCUR.Rows(ir).Cells("estado").Style.BackColor = Color.Green
                            DataGridViewCONTCUR.Rows(ir).Cells("estado").Style.ForeColor = Color.White
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.DataGridViewCONTCUR.ClearSelection()
    End Sub
    ''' <summary>
    ''' Posts the NIF and course lists as JSON and returns the response body as JSON text, or ""
    ''' when the status is not OK. The request URI is empty, so it resolves to the BaseAddress built
    ''' from the ServidorWeb setting.
    ''' </summary>
    Public Async Function Buscarcurso2(TraBuscar As Dictionary(Of String, Object)) As Task(Of String)
        Dim Resultado1 As String = ""
        Try
            Dim request = New HttpRequestMessage(HttpMethod.Post, "")
            Dim Body1 As New Dictionary(Of String, Object)
            Dim utf81 = New System.Text.UTF8Encoding
            Dim ValorToken = My.Settings.TokenCursos
            Dim urlweb1VPETT = My.Settings.ServidorWeb & "/Moodle/consulta.php"

            Dim miDatosJson As Object
            Dim miconjsontext As String

            Using client As New HttpClient
                client.BaseAddress = New Uri(urlweb1VPETT)
                client.DefaultRequestHeaders.Accept.Clear()
                client.DefaultRequestHeaders.Accept.Add(New Headers.MediaTypeWithQualityHeaderValue("application/json"))
                ' Body1 is the caller's own dictionary, so adding Token changes it too. The
                ' ContainsKey check stops a second Add from throwing if the same dictionary is
                ' sent again.
                Body1 = TraBuscar

                If Body1 IsNot DBNull.Value Then
                    If Not Body1.ContainsKey("Token") Then
                        Body1.Add("Token", ValorToken)
                    End If
                End If

                ' PreserveReferencesHandling.Objects makes the serializer write a "$id" property
                ' into the dictionary object, alongside the NIF, IDCurso and Token keys.
                miconjsontext = JsonConvert.SerializeObject(Body1, New JsonSerializerSettings() With {
                    .PreserveReferencesHandling = PreserveReferencesHandling.Objects,
                    .Formatting = Formatting.Indented
                    }
                )
                request.Content = New StringContent(miconjsontext, utf81, "application/json")

                ' ConfigureAwait(False) lets the rest of this method run off the UI thread. The
                ' caller's own Await still resumes on the UI context before it touches the grid.
                Dim Response = Await client.SendAsync(request).ConfigureAwait(False)
                If Response.StatusCode = Net.HttpStatusCode.OK Then

                    If Response.Content IsNot Nothing Then
                        Dim result As String = Await Response.Content.ReadAsStringAsync()
                        ' The body is parsed and turned back into JSON text. A body that isn't
                        ' JSON throws here, is written to the console below, and is rethrown.
                        miDatosJson = JsonConvert.DeserializeObject(result)
                        Resultado1 = Convert.ToString(miDatosJson)
                    End If
                Else
                    MsgBox("error al recibir el status code" & vbLf & CInt(Response.StatusCode))
                End If

            End Using
            Return Resultado1
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw
        End Try
    End Function
End Class
