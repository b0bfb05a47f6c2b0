Imports System.Data.SqlClient

Partial Public Class AsignarCursos
    Inherits System.Windows.Forms.Form

    Dim ConexionPrivavia As SqlConnection
    Dim valorEmpresaacu, valorCentroacu


    Private Sub ListBox3VPETT_Click(sender As Object, e As EventArgs) Handles ListBox3VPETTac.Click
        Dim VARTRA = ListBox3VPETTac.SelectedValue
        Me.Cursor = Cursors.WaitCursor

        ' A centre name not listed here leaves valorCentroacu as it was. It is a form-level
        ' field, so it keeps the value from the previous click.
        Select Case ComboBoxcentcu.Text
            Case Is = "Madrid"
                valorCentroacu = "1"
            Case Is = "Guadalajara"
                valorCentroacu = "19"
            Case Is = "Malaga"
                valorCentroacu = "2"
            Case Is = "Sevilla"
                valorCentroacu = "3"
            Case Is = "Servicios internos"
                valorCentroacu = "99"
            Case Is = "Barcelona"
                valorCentroacu = "8"
            Case Is = "Bilbao"
                valorCentroacu = "48"
            Case Is = "Valencia"
                valorCentroacu = "46"
        End Select


        ' An unlisted company also keeps the previous value of valorEmpresaacu.
        Select Case ComboBox4empcu.Text
            Case Is = "ETT"
                valorEmpresaacu = "1"
            Case Is = "OUTSOURCING"
                valorEmpresaacu = "3"
            Case Is = "ALDETALLE"
                valorEmpresaacu = "5"
            Case Is = "RIARYS"
                valorEmpresaacu = "6"
            Case Is = "HORECA"
                valorEmpresaacu = "9"
        End Select

        'buscar cliente nombre
        Dim comando As SqlCommand
        comando = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @clcodigo and CLEMPRESA = '" & valorEmpresaacu & "' AND CLCENTRO = '" & valorCentroacu & "'", ConexionPrivavia)
        ' Convert.ToString turns a missing selection into an empty string, so the query finds
        ' no client.
        comando.Parameters.AddWithValue("@clcodigo", Convert.ToString(VARTRA))
        Dim adaptador = New SqlDataAdapter(comando)
        Dim tabla = New DataTable()
        Try
            adaptador.Fill(tabla)
        Catch ex As Exception
            MsgBox("Error al seleccionar cliente", MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            TextBox8VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Exit Sub
        End Try

        Try
            ' If no client matches, Rows(0) throws and the error is swallowed. Both boxes then
            ' keep whatever text they held before.
            TextBox8VPETTac.Text = Convert.ToString(tabla.Rows(0).Item("CLNOMBRE"))
            TextBox11VPETTac.Text = Convert.ToString(tabla.Rows(0).Item("CLCODIGO"))
        Catch ex As Exception
        End Try

        Dim CCLIENTE3 As String = ""
        ' Pads the client code to three characters to match SUBSTRING(zona,2,3). For example,
        ' "7" becomes "007" and "42" becomes "042". An empty code or one longer than three
        ' characters leaves CCLIENTE3 empty.
        If Len(TextBox11VPETTac.Text) = 2 Then CCLIENTE3 = "0" + TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 1 Then CCLIENTE3 = "00" + TextBox11VPETTac.Text.Trim
        If Len(TextBox11VPETTac.Text) = 3 Then CCLIENTE3 = TextBox11VPETTac.Text.Trim
        'buscar cliente nombre


        'cliente
        Dim filclin As String = ""
        Dim dondecl As String = ""

        ' Both comparisons are between strings and go character by character, not by number
        ' value.
        If TextBox11VPETTac.Text > "0" And TextBox11VPETTac.Text <= "999999" Then
            dondecl = " and (IDCLIENTE = @idcliente or SUBSTRING(zona,2,3) = @ccliente3)"
        End If
        Dim dondecl2 As String = ""

        ' This test runs after the client test and overwrites dondecl, so a worker code
        ' replaces the client filter instead of adding to it.
        If TextBox1VPETTac.Text > "0" And TextBox1VPETTac.Text <= "999999" Then
            dondecl = " and (trcodigo = @trcodigo and trempresa = '" & valorEmpresaacu & "')"
            filclin = ""
        End If
        Dim filcen = " and centro = '" & valorCentroacu & "'"

        'CheckBoxsoloactv
        Dim filfec, filfec2 As String
        'solo mostrar los activos
        filfec = ""
        If CheckBoxsoloactv.Checked Then
            ' Mid takes the first 10 characters of the date's text form. Which part of the
            ' date that is depends on the current culture's date format.
            filfec = " and (FECHAINICIO >= '" + Mid(Date.Now, 1, 10) + "') "
        Else
            filfec = " and (FECHAINICIO >= '" + Mid(DateTimePicker1cur.Value, 1, 10) + "'  and FECHAFIN <= '" + Mid(DateTimePicker2cur.Value, 1, 10) + "')"
        End If

        Dim busTRA As String = "" 'FILTRAR POR JEFE

        Dim contarcursos As Integer
        Dim wwscu, wwspcu, wwscucr, wwspcucr As String 'variables filtro cursos 

        'START BUSCAR nombre cursos 

        contarcursos = 0
        wwscu = ""
        wwspcu = ""
        Dim parametroscursos As New System.Collections.Generic.List(Of SqlParameter)
        For Each fila As DataGridViewRow In DataGridViewaccursos.Rows
            Dim mivariab = CBool(fila.Cells("Selpcu2c").Value)

            If mivariab = True Then
                contarcursos = contarcursos + 1
                ' Each ticked course gets its own numbered parameter, @cfcurso1, @cfcurso2 and
                ' so on. The names must stay in step with contarcursos, or they would clash
                ' when added with AddRange.
                Dim nombreparamcurso As String = "@cfcurso" & contarcursos
                parametroscursos.Add(New SqlParameter(nombreparamcurso, Convert.ToString(fila.Cells("TCPNOMBRE").Value)))
                If contarcursos = 1 Then
                    wwscu = "CFCURSO = " & nombreparamcurso
                    wwspcu = "CFCURSO = " & nombreparamcurso
                Else
                    wwscu = wwscu + " and CFCURSO = " & nombreparamcurso
                    wwspcu = wwspcu + " or CFCURSO = " & nombreparamcurso
                End If
                ' Parentheses are added on every pass. With two courses, wwspcu becomes
                ' "((CFCURSO = @cfcurso1) or CFCURSO = @cfcurso2)".
                wwscu = "(" & wwscu & ")"
                wwspcu = "(" & wwspcu & ")"
            End If
        Next
        ' At least one course is required. This check runs after the client lookup, so the
        ' client name already filled in is cleared here.
        If contarcursos = 0 Then
            MsgBox("Falta seleccionar algun curso", MsgBoxStyle.OkOnly, Nothing)
            TextBox8VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim consulta As Object
        ' Only rows for daily contracts are kept. The ESTADO condition drops states F, C and P
        ' but keeps rows where the state is null.
        consulta = "select distinct idcategoria,categoria from restauracion
        left join no3001.dbo.trabajador on EMPRESA = trempresa and trtrabajador = IDTRABAJADOR
        --left join CURSOSPRL cr on " + wwspcu + "
        where  (TIPOCONTRATO = 'diario de contrato') " + busTRA + " " + dondecl + " " + filfec + " " &
        filcen & "
        and EMPRESA = '" & valorEmpresaacu & "' and centro = " & valorCentroacu & "
        AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
        
        group by IDCATEGORIA,CATEGORIA
        order by CATEGORIA"

        Dim comandot = New SqlCommand(consulta, ConexionPrivavia)
        comandot.Parameters.AddWithValue("@idcliente", TextBox11VPETTac.Text.Trim)
        comandot.Parameters.AddWithValue("@ccliente3", CCLIENTE3)
        comandot.Parameters.AddWithValue("@trcodigo", TextBox1VPETTac.Text.Trim)
        comandot.Parameters.AddRange(parametroscursos.ToArray())
        Dim adaptadort = New SqlDataAdapter(comandot)
        Dim tablat = New DataTable()
        Try
            adaptadort.Fill(tablat)
        Catch ex As Exception
            MsgBox("Error al buscar las categorias del cliente", MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            TextBox8VPETTac.Text = ""
            ListBox3VPETTac.Visible = False
            Exit Sub
        End Try
        With ComboBoxcatcu
            .DataSource = tablat
            .DisplayMember = "categoria"
            .ValueMember = "idcategoria"
            ' Setting Text after binding shows the prompt instead of the first category.
            .Text = "Selecciona categoría"
        End With

        ListBox3VPETTac.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' PESTAÑA 5
        TextBox8VPETTac.Text = "" 'nombre cliente
        TextBox11VPETTac.Text = "" 'codigo cliente
        ListBox3VPETTac.Visible = False

        ' This replaces the client's categories in ComboBoxcatcu with the department list.
        Dim comando = New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
        Dim tabla = New DataTable()
        Dim adaptador = New SqlDataAdapter(comando)
        adaptador.Fill(tabla)

        With ComboBoxcatcu
            .DataSource = tabla
            .DisplayMember = "DPTOACCESO"
            .ValueMember = "IDDPTO"
            .Text = ""
        End With
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'buscar trabajador nombre:
        TextBox2VPETTac.Text = ""
        TextBox1VPETTac.Text = ""
        ListBox1VPETTac.Visible = False
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' PESTAÑA 5
        For Each fila As DataGridViewRow In DataGridViewtracur.Rows
            ' Ticks every worker row, including any rows hidden by filtering.
            fila.Cells("selpcu").Value = True
        Next
    End Sub

    Private Sub CheckBoxigcatcu_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxigcatcu.CheckedChanged
        ' PESTAÑA 5
        If TextBox11VPETTac.Text.Trim = "" Then
            Dim comando = New SqlCommand("SELECT IDDPTO,DPTOACCESO FROM PRIVAVIA.dbo.DPTOACCESO order by DPTOACCESO", ConexionPrivavia)
            Dim tabla = New DataTable()
            Dim adaptador = New SqlDataAdapter(comando)
            adaptador.Fill(tabla)

            With ComboBoxcatcu
                .DataSource = tabla
                .DisplayMember = "DPTOACCESO"
                .ValueMember = "IDDPTO"
                .Text = ""
            End With
        Else

        End If
    End Sub
End Class
