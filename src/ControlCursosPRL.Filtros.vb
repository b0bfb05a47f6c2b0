' Worker, client, course and category filters for a course-tracking form, read from two SQL Server
' connections, ConexionSYDANIA and ConexionPrivavia. The company combo fills the centre combo.
' Several handlers convert the two combo texts into the shared codes valorEmpresaacut and
' valorCentroacut before they query. Picking a worker fills TextBox1VPETTact with the worker code.
' Picking a client fills TextBox11VPETTt with the client code. The client click then combines both
' codes with the date mode, the centre and the ticked courses into one category query. The user
' should therefore choose company, centre, worker or courses first, and pick the client last.
Imports System.Data.SqlClient


Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one result row: the company is an Integer and every other value, Porcentaje included,
    ''' is a String.
    ''' </summary>
    Public Class ResultadoGrid
        Public Property Empresa As Integer
        Public Property SYDANIA As String
        Public Property Nombre As String
        Public Property Curso As String
        Public Property Estado As String
        Public Property Porcentaje As String
        Public Property Telefono As String

    End Class

    ''' <summary>
    ''' Example: choosing "Valencia" stores centre code 46.
    ''' </summary>
    Private Sub ComboBoxcentcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentcu.SelectedIndexChanged
        ' Changing the centre discards any client text typed for the old centre. The empty text
        ' fails the length check in TextBox8VPETTt_TextChanged, so no search runs, but
        ' ListBox3VPETTt keeps its visibility.
        TextBox8VPETTt.Text = ""
        ' There is no Case Else, so a text outside these six names leaves valorCentroacut at its
        ' previous value.
        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacut = 1
            Case "Malaga"
                valorCentroacut = 2
            Case "Sevilla"
                valorCentroacut = 3
            Case "Barcelona"
                valorCentroacut = 8
            Case "Valencia"
                valorCentroacut = 46
            Case "Bilbao"
                valorCentroacut = 48
        End Select
    End Sub

    ''' <summary>
    ''' Only checking the box changes the filters. Unchecking it leaves the hidden controls hidden.
    ''' </summary>
    Private Sub CheckBoxsincontra2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsincontra2.CheckedChanged
        ' The three date modes exclude one another. Unchecking the other two boxes raises their
        ' handlers, but those handlers act only when their box is checked, so nothing cascades.
        ' The date pickers are hidden, yet ListBox3VPETTt_Click still filters by their values in
        ' this mode.
        If CheckBoxsincontra2.Checked = True Then
            CheckBoxsoloactvtc.Checked = False
            Labelhastcc.Visible = False
            Labeldescc.Visible = False
            DateTimePicker1cur.Visible = False
            DateTimePicker2cur.Visible = False
            CheckBoxvertodoscu.Checked = False
            Labelentre.Visible = True

        End If
    End Sub

    Private Sub TextBox2VPETTact_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTact.TextChanged
        ' The form is made topmost on every keystroke, including the first three, before the
        ' length check.
        Me.TopMost = True
        ' Searching starts only from the fourth character, so one to three characters leave the
        ' list and its last results unchanged.
        If Len(TextBox2VPETTact.Text) > 3 Then

            ' This is the same text-to-code mapping used in the other handlers. An unmatched
            ' company text keeps the previous valorEmpresaacut.
            Select Case ComboBox4empcu.Text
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

            Select Case ComboBoxcentcu.Text
                Case "Madrid"
                    valorCentroacut = 1
                Case "Malaga"
                    valorCentroacut = 2
                Case "Sevilla"
                    valorCentroacut = 3
                Case "Barcelona"
                    valorCentroacut = 8
                Case "Valencia"
                    valorCentroacut = 46
                Case "Bilbao"
                    valorCentroacut = 48
            End Select


            ' The list is shown before the query runs, so it appears even if the query then fails.
            ListBox1VPETTact.Visible = True
            Me.Cursor = Cursors.WaitCursor

            ' The name matches anywhere in the full name. Rows with trestructura 'S' or
            ' trbloqueado other than 'N' are excluded, and NULL in either column counts as
            ' allowed.
            Dim sql = "SELECT TRNOMBRECOMPLETO, TRTRABAJADOR,trcodigo,trnif FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa and TRcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO"

            Dim sqlComand As New SqlCommand(sql, ConexionSYDANIA)
            ' The typed text goes through a parameter, but LIKE still treats % and _ inside it as
            ' wildcards.
            sqlComand.Parameters.Add("@nombre", SqlDbType.NVarChar).Value = TextBox2VPETTact.Text
            ' Both codes travel as text, so choosing Valencia sends the string "46" as @centro.
            sqlComand.Parameters.Add("@empresa", SqlDbType.VarChar).Value = Convert.ToString(valorEmpresaacut)
            sqlComand.Parameters.Add("@centro", SqlDbType.VarChar).Value = Convert.ToString(valorCentroacut)
            Dim dt As New DataTable
            Dim daTodo As SqlDataAdapter
            daTodo = New SqlDataAdapter(sqlComand)
            Try
                daTodo.Fill(dt)
            Catch ex As Exception
                ' On failure the list keeps its previous contents and stays visible.
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox1VPETTact
                .DataSource = dt
                .DisplayMember = "TRNOMBRECOMPLETO"
                ' The click handler reads trcodigo through SelectedValue, so this must name the
                ' code column.
                .ValueMember = "trcodigo"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ListBox1VPETTact_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTact.Click
        ' The code is written before the lookup. It stays in the box even when the lookup fails or
        ' finds no row, and ListBox3VPETTt_Click will then filter by it.
        TextBox1VPETTact.Text = CStr(ListBox1VPETTact.SelectedValue)
        Me.Cursor = Cursors.WaitCursor


        ' The codes are read again from the combos because the user may have changed them since
        ' the search. A worker listed under the old company or centre then returns no row here.
        Select Case ComboBox4empcu.Text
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

        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacut = 1
            Case "Malaga"
                valorCentroacut = 2
            Case "Sevilla"
                valorCentroacut = 3
            Case "Barcelona"
                valorCentroacut = 8
            Case "Valencia"
                valorCentroacut = 46
            Case "Bilbao"
                valorCentroacut = 48
        End Select
        ' The worker must match the code exactly and also the company and centre read just above.
        Dim sqlComand As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO,trnif FROM dbo.Trabajador 
        WHERE trcodigo = @codigo and trEMPRESA = @empresa and TRcentro = @centro", ConexionSYDANIA)
        sqlComand.Parameters.Add("@codigo", SqlDbType.VarChar).Value = TextBox1VPETTact.Text
        sqlComand.Parameters.Add("@empresa", SqlDbType.VarChar).Value = Convert.ToString(valorEmpresaacut)
        sqlComand.Parameters.Add("@centro", SqlDbType.VarChar).Value = Convert.ToString(valorCentroacut)
        Dim daTodos As New SqlDataAdapter(sqlComand)
        Dim dt As New DataTable
        Try
            daTodos.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no matching row the fields keep their current text and the list stays open.
        If dt.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Assigning the name raises TextChanged, which runs the name search again and makes the
        ' list visible. Hiding the list must therefore come after this line.
        TextBox2VPETTact.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))
        ' The code is rewritten with the value stored for the row, replacing the text taken from
        ' SelectedValue.
        TextBox1VPETTact.Text = Convert.ToString(dt.Rows(0).Item("trcodigo"))
        ' The NIF is shown for reference only; no handler in this file reads it back.
        TextBoxtrnif.Text = Convert.ToString(dt.Rows(0).Item("trnif"))
        ListBox1VPETTact.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub CheckBoxVerclicc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVerclicc.CheckedChanged
        ' Any text typed in the panel is discarded on every toggle, checked or not.
        TextBox11VPETTt.Text = ""
        If CheckBoxVerclicc.Checked = True Then
            Panel5.Visible = True
        Else
            Panel5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Centres of the company, departments as categories and the courses in use, with the tick
    ''' column Selcucc that the search and the page buttons read.
    ''' </summary>
    Private Sub ControlCursosPRL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The box is only ever made visible here, never hidden, and only when VarAcceso is exactly
        ' the text "10".
        If AsignacionVariables.VarAcceso = "10" Then
            CheckBoxestructura.Visible = True
        End If
        ' The company handler is called directly so the centre list matches the company shown at
        ' load. As a side effect it clears the client text.
        ComboBox4empcu_SelectedIndexChanged(sender, e)

        Me.Cursor = Cursors.WaitCursor
        ' The category combo starts with the DPTOACCESO list. ListBox3VPETTt_Click replaces it
        ' with categories, and Button2 restores it. A failure here exits before the course grid is
        ' filled.
        Dim bd As New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
        Dim tb As New DataTable
        Dim da As New SqlDataAdapter(bd)
        Try
            da.Fill(tb)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        With ComboBoxcatcu
            .DataSource = tb
            .DisplayMember = "DPTOACCESO"
            .ValueMember = "IDDPTO"
            .Text = ""
        End With

        ' The tick column object is set up on every load but inserted only once, guarded by the
        ' contaCOM2ac2c2 flag. Without the guard, a second load would try to insert it again.
        celdapcu.Name = "Selcucc"
        celdapcu.HeaderText = "S"
        celdapcu.Width = 25
        Dim bd2 As New SqlCommand("SELECT TCPNOMBRE,TCPIDCURSO FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO where TCPENUSO = 0 order by TCPNOMBRE", ConexionPrivavia)
        Dim tb2 As New DataTable
        Dim da2 As New SqlDataAdapter(bd2)
        da2.Fill(tb2)
        DataGridViewcntcurc.DataSource = tb2
        If contaCOM2ac2c2 = 0 Then
            ' After the insert, column 0 is Selcucc, column 1 is TCPNOMBRE and column 2 is
            ' TCPIDCURSO. The index-based settings below depend on that order.
            DataGridViewcntcurc.Columns.Insert(0, celdapcu)
            contaCOM2ac2c2 = 1
        End If
        DataGridViewcntcurc.Columns(1).HeaderText = "Curso"
        DataGridViewcntcurc.Columns(1).Width = 230
        DataGridViewcntcurc.Columns(2).Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each company offers only its own centres. For example, HORECA leaves Barcelona and Bilbao. A
    ''' company text outside the five cases leaves the previous list, and valorEmpresaacut is not
    ''' set here.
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
    ''' Client search from the third character; the list holds CLCODIGO, which the click on
    ''' ListBox3VPETTt looks up.
    ''' </summary>
    Private Sub TextBox8VPETTt_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTt.TextChanged
        ' More than two characters means the search starts at the third character, one earlier
        ' than the worker search.
        If Len(TextBox8VPETTt.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3VPETTt.Visible = True
            Me.TopMost = True
            Select Case ComboBoxcentcu.Text
                Case "Madrid"
                    valorCentroacut = 1
                Case "Malaga"
                    valorCentroacut = 2
                Case "Sevilla"
                    valorCentroacut = 3
                Case "Barcelona"
                    valorCentroacut = 8
                Case "Valencia"
                    valorCentroacut = 46
                Case "Bilbao"
                    valorCentroacut = 48
            End Select
            Select Case ComboBox4empcu.Text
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

            ' Unlike the worker search, only CLBLOQUEADO = 'N' passes, so a NULL value excludes
            ' the client.
            Dim bd1 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
            bd1.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacut))
            bd1.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacut))
            bd1.Parameters.AddWithValue("@nombre", TextBox8VPETTt.Text)
            Dim tb1 As New DataTable
            Dim da1 As New SqlDataAdapter(bd1)
            Try
                da1.Fill(tb1)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' With no rows, the list is rebound to the empty table and shows nothing. A failure
            ' instead keeps the previous results.
            With ListBox3VPETTt
                .DataSource = tb1
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the picked client and lists the categories its workers hold under the filters and the
    ''' ticked courses; a worker code narrows them to that worker.
    ''' </summary>
    Private Sub ListBox3VPETTt_Click(sender As Object, e As EventArgs) Handles ListBox3VPETTt.Click
        ' SelectedValue is the CLCODIGO bound in TextBox8VPETTt_TextChanged. It is Nothing when
        ' nothing is selected.
        Dim valsoc As Object = ListBox3VPETTt.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        ' This query uses ConexionPrivavia with three-part names. The inner join means a client
        ' with no cencli row returns no rows, and a client with several cencli rows returns
        ' several, of which only the first is read.
        Dim bd1 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
        bd1.Parameters.AddWithValue("@cliente", Convert.ToString(valsoc))
        bd1.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacut))
        bd1.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacut))
        Dim da1 As New SqlDataAdapter(bd1)
        Dim tb1 As New DataTable
        Try
            da1.Fill(tb1)
        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Exit Sub
        End Try
        ' When no row came back, Rows(0) throws and the exception is swallowed. Both text boxes
        ' keep their earlier values, and the method continues with whatever client code was
        ' already there.
        Try
            TextBox8VPETTt.Text = Convert.ToString(tb1.Rows(0)("CLNOMBRE"))
            TextBox11VPETTt.Text = Convert.ToString(tb1.Rows(0)("CLCODIGO"))
        Catch ex As Exception
        End Try

        ' Pads the client code to three characters, as in "7" -> "007", "42" -> "042" and "123" ->
        ' "123". The length is measured on the untrimmed text. A code of four or more characters
        ' leaves vartext empty, so the zona comparison matches only an empty substring.
        Dim vartext As String = ""
        If Len(TextBox11VPETTt.Text) = 2 Then vartext = "0" & TextBox11VPETTt.Text.Trim
        If Len(TextBox11VPETTt.Text) = 1 Then vartext = "00" & TextBox11VPETTt.Text.Trim
        If Len(TextBox11VPETTt.Text) = 3 Then vartext = TextBox11VPETTt.Text.Trim
        Dim varcliente As String = ""
        ' This is a string comparison, not a numeric one. "12" passes because it sorts after "0"
        ' and before "999999". An empty box fails, and so does "9999990", which sorts after
        ' "999999".
        If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
            varcliente = " and (IDCLIENTE = @idcliente or SUBSTRING(zona,2,3) = @vartext)"
        End If
        ' A worker code replaces the client condition rather than adding to it. When both boxes
        ' hold a code, only the worker and company filter is applied.
        If TextBox1VPETTact.Text > "0" And TextBox1VPETTact.Text <= "999999" Then
            varcliente = " and (trcodigo = @trcodigo and trempresa = @empresa)"
        End If
        ' The centre filter is always applied, whatever else is chosen.
        Dim varcentro As String = " and centro = @centro"

        Dim varact As String = ""
        If CheckBoxsoloactvtc.Checked = True Then
            ' The date is taken as text in the current culture, cut to its first ten characters
            ' and embedded as a literal, so the server must parse that format. Only courses whose
            ' start and end enclose today pass.
            varact = " and ('" & Mid(DateTime.Now, 1, 10) & "' between FECHAINICIO and FECHAFIN) "
        Else
            ' Every mode other than "only active" lands here, including the one that hides the
            ' pickers. A course passes only if it lies wholly inside the picker range.
            varact = " and (FECHAINICIO >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'  and FECHAFIN <= '" & Mid(DateTimePicker2cur.Value, 1, 10) & "')"
        End If

        ' Each ticked row adds an OR term on its course name, numbered from @curso0 so the names
        ' line up with the parameter loop further down. Two ticks give "(CFCURSO = @curso0)" and
        ' then "((CFCURSO = @curso0) or CFCURSO = @curso1)". The brackets stay balanced because
        ' the wrapping happens after each addition.
        Dim contaChecko As Integer = 0
        Dim CambioCcodciovarciio As String = ""
        Dim cursosSel As New List(Of String)
        For Each row As DataGridViewRow In DataGridViewcntcurc.Rows
            If CBool(row.Cells("Selcucc").Value) = True Then
                contaChecko = contaChecko + 1
                Dim nomCurso As String = "@curso" & (contaChecko - 1)
                cursosSel.Add(Convert.ToString(row.Cells("TCPNOMBRE").Value))
                If contaChecko = 1 Then
                    CambioCcodciovarciio = "CFCURSO = " & nomCurso
                Else
                    CambioCcodciovarciio = CambioCcodciovarciio & " or CFCURSO = " & nomCurso
                End If
                CambioCcodciovarciio = "(" & CambioCcodciovarciio & ")"
            End If
        Next
        ' At least one course must be ticked. Without one, the join condition below would be empty
        ' and the SQL would not parse.
        If contaChecko = 0 Then
            MsgBox("Falta seleccionar algun curso")
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' CURSOSPRL is joined only on the course condition, with no column tying it to the worker
        ' row. The state filter keeps rows whose ESTADO is NULL or not F, C or P. The fragments
        ' are joined by plain concatenation, so each one starts with its own " and ".
        Dim bd As String = "select distinct idcategoria,categoria from restauracion
        left join no3001.dbo.trabajador on EMPRESA = trempresa and trtrabajador = IDTRABAJADOR
        left join CURSOSPRL cr on " & CambioCcodciovarciio & "
        where  (TIPOCONTRATO IN ('diario de contrato')) " & varcliente & " " & varact & " " & varcentro & "
        and EMPRESA = @empresa
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        group by IDCATEGORIA,CATEGORIA
        order by CATEGORIA"
        Dim bd2 As New SqlCommand(bd, ConexionPrivavia)
        ' All five fixed parameters are added even when the chosen fragments do not reference
        ' them, for example @idcliente when the worker condition is used instead.
        bd2.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresaacut))
        bd2.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroacut))
        bd2.Parameters.AddWithValue("@idcliente", TextBox11VPETTt.Text.Trim)
        bd2.Parameters.AddWithValue("@vartext", vartext)
        bd2.Parameters.AddWithValue("@trcodigo", TextBox1VPETTact.Text.Trim)
        ' The course names are bound as values in the same order as the loop that built the
        ' placeholders, so @curso0 is the first ticked row from the top.
        For ic As Integer = 0 To cursosSel.Count - 1
            bd2.Parameters.AddWithValue("@curso" & ic, cursosSel(ic))
        Next
        Dim da2 As New SqlDataAdapter(bd2)
        Dim tb2 As New DataTable
        Try
            da2.Fill(tb2)
        Catch ex As Exception
            MsgBox("Error al buscar las categorias del cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            TextBox8VPETTt.Text = ""
            ListBox3VPETTt.Visible = False
            Exit Sub
        End Try
        ' The categories replace the department list loaded at start-up. Button2 restores that
        ' department list.
        With ComboBoxcatcu
            .DataSource = tb2
            .DisplayMember = "categoria"
            .ValueMember = "idcategoria"
            .Text = "Selecciona categoría"
        End With
        ListBox3VPETTt.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the worker selection. The empty name raises TextChanged but fails the length check,
    ''' and the empty code then fails the worker check in ListBox3VPETTt_Click, so the client filter
    ''' applies again.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBox1VPETTact.Text = ""
        TextBox2VPETTact.Text = ""
        TextBoxtrnif.Text = ""
        ListBox1VPETTact.Visible = False
    End Sub

    ''' <summary>
    ''' Clears the client and reloads the department list that ListBox3VPETTt_Click replaced. This
    ''' reload has no Try.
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

    Private Sub CheckBoxsoloactvtc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsoloactvtc.CheckedChanged
        ' Checking this box switches to today's date and hides the range controls. Unchecking it
        ' alone switches nothing back, and ListBox3VPETTt_Click then falls back to the picker
        ' range.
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

    Private Sub CheckBoxvertodoscu_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxvertodoscu.CheckedChanged
        ' This is the only mode that shows the pickers whose range ListBox3VPETTt_Click applies.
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
    ''' The four course states are exclusive: ticking one clears the other three.
    ''' </summary>
    Private Sub CheckBoxEstado_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxetodos.CheckedChanged, CheckBoxesin.CheckedChanged, CheckBoxeprog.CheckedChanged, CheckBoxefin.CheckedChanged
        ' Unchecking a box clears nothing. Each Checked = False raises this handler again for that
        ' box, but that box is now unchecked, so the nesting stops after one level.
        If CType(sender, CheckBox).Checked = True Then
            For Each casilla As CheckBox In {CheckBoxetodos, CheckBoxesin, CheckBoxeprog, CheckBoxefin}
                If casilla IsNot sender Then casilla.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs while the searches wait for the course platform: the bar moves and starts again when
    ''' full. The searches stop the timer and set the bar back to 0.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The bar climbs by one per tick and wraps. With a Maximum of 100, a value of 99 becomes
        ' 100 on one tick and 0 on the next.
        If ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value = ProgressBar1.Value + 1
        Else
            ProgressBar1.Value = 0
        End If
    End Sub
End Class
