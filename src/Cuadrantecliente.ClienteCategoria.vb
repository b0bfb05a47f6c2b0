' Drives a three-level cascade of combo boxes: choosing a client loads that client's departments,
' and choosing a department loads its categories. Each handler resets Label8, Label10 and Label12,
' then stores the chosen codes and display texts in AsignacionVariables for other code to read.
' The client handler also leaves SQL fragments in the shared fields cadenitaA, cadenacliysub and
' cadenacliysub2, and empties the table bound to DataGridVPCUA. Setting a combo's DataSource
' normally raises its SelectedIndexChanged, so the client handler's binding of ComboBox2CCLI runs
' the department handler, and that handler's binding of ComboBox3CCLI runs the category handler.
Partial Public Class Cuadrantecliente
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1CCLI.SelectedIndexChanged
        Label8.Text = 0
        Label10.Text = 0

        Label12.Visible = False
        Label12.Text = ""
        Cursor = Cursors.WaitCursor
        ' Lists the unblocked company-1 clients assigned to the current employee at CuadCentro,
        ' one row per client, to fill the client combo.
        Dim consultacli = "select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                and centro = clcentro inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado  and centro = @centro and empresa = 1  and clbloqueado = 'N' order by CLNOMBRE"

        Dim sqlcommand As New SqlClient.SqlCommand(consultacli, ConexionPrivavia)
        sqlcommand.Parameters.AddWithValue("@idempleado", If(AsignacionVariables.IDEmpleado, ""))
        sqlcommand.Parameters.AddWithValue("@centro", Convert.ToString(CuadCentro))
        Dim sqldata As New SqlClient.SqlDataAdapter(sqlcommand)
        Dim Tab As New DataTable
        Try
            sqldata.Fill(Tab)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Same joins as the client query, but one row per client and sub-client pair, carrying the
        ' company and centre that the department filter needs.
        Dim consulta2 = "select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                and centro = clcentro inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado  and centro = @centro and empresa = 1  and clbloqueado = 'N' order by clnombre"

        Dim sqlcommand2 As New SqlClient.SqlCommand(consulta2, ConexionPrivavia)
        sqlcommand2.Parameters.AddWithValue("@idempleado", If(AsignacionVariables.IDEmpleado, ""))
        sqlcommand2.Parameters.AddWithValue("@centro", Convert.ToString(CuadCentro))
        Dim sqldata2 As New SqlClient.SqlDataAdapter(sqlcommand2)
        Dim Tab2 As New DataTable
        Try
            sqldata2.Fill(Tab2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The client list is bound only once; contacli3 is set before binding so the
        ' SelectedIndexChanged raised by the binding itself does not bind again.
        If contacli3 = 0 Then
            contacli3 = 1
            With ComboBox1CCLI
                .DataSource = Tab
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "clcodigo"
                .Select()
            End With
        End If
        AsignacionVariables.Cli = ComboBox1CCLI.SelectedValue
        AsignacionVariables.CliE = ComboBox1CCLI.Text

        cadenitaA = ""
        Dim filtroA As String = ""
        Dim parametrosA As New System.Collections.Generic.List(Of SqlClient.SqlParameter)
        ' Builds one OR-joined condition for each Tab2 row of the selected client, both as a
        ' parameterised filter (filtroA) and as a quoted literal string kept in cadenitaA.
        For i = 0 To Tab2.Rows.Count - 1
            If AsignacionVariables.Cli = Convert.ToString(Tab2.Rows(i)("clcodigo")) Then

                ' Each condition adds four parameters, so n is the number of conditions already
                ' added: the first match gets @ccl0..@cen0, and the second gets n = 4 \ 4 = 1.
                Dim n As Integer = parametrosA.Count \ 4
                Dim condicion As String = " (cclCENTROCLIENTE = @ccl" & n & " and clientes.clcodigo = @cli" & n & "
                            and clempresa = @emp" & n & " and cclcentro = @cen" & n & ")"
                parametrosA.Add(New SqlClient.SqlParameter("@ccl" & n, Convert.ToString(Tab2.Rows(i)("cclcentrocliente"))))
                parametrosA.Add(New SqlClient.SqlParameter("@cli" & n, Convert.ToString(Tab2.Rows(i)("clcodigo"))))
                parametrosA.Add(New SqlClient.SqlParameter("@emp" & n, Convert.ToString(Tab2.Rows(i)("empresa"))))
                parametrosA.Add(New SqlClient.SqlParameter("@cen" & n, Convert.ToString(Tab2.Rows(i)("centro"))))

                If cadenitaA = "" Then

                    ' Values are escaped with Literal, so a quote inside a code is doubled rather
                    ' than ending the string.
                    cadenitaA = " (cclCENTROCLIENTE = '" & Literal(Convert.ToString(Tab2.Rows(i)("cclcentrocliente"))) & "' and clientes.clcodigo = '" & Literal(Convert.ToString(Tab2.Rows(i)("clcodigo"))) & "'
                            and clempresa = '" & Literal(Convert.ToString(Tab2.Rows(i)("empresa"))) & "' and cclcentro = '" & Literal(Convert.ToString(Tab2.Rows(i)("centro"))) & "')"
                    filtroA = condicion

                Else
                    cadenitaA = cadenitaA & " or (cclCENTROCLIENTE = '" & Literal(Convert.ToString(Tab2.Rows(i)("cclcentrocliente"))) & "' and clientes.clcodigo = '" & Literal(Convert.ToString(Tab2.Rows(i)("clcodigo"))) & "'
                            and clempresa = '" & Literal(Convert.ToString(Tab2.Rows(i)("empresa"))) & "' and cclcentro = '" & Literal(Convert.ToString(Tab2.Rows(i)("centro"))) & "')"
                    filtroA = filtroA & " or" & condicion
                End If
                ' With several matching rows, the company and centre of the last one are the ones
                ' kept.
                AsignacionVariables.valorEmpresa = Convert.ToString(Tab2.Rows(i)("empresa"))
                AsignacionVariables.valorCentro = Convert.ToString(Tab2.Rows(i)("centro"))

            End If
        Next i

        ' Loads the departments matching filtroA, dropping blocked ones and rows whose CCLNOMBRE
        ' is one of the listed filler names.
        Dim consulta = "SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,clempresa,clcentro,clcodigo FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & filtroA & ")  AND  clcentro = @centro and clempresa = 1  and clbloqueado = 'N' and
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'
                        order by cclnombre"

        ' Departments are read through ConexionSYDANIA without the no3 database prefix; the client
        ' queries above go through ConexionPrivavia.
        Dim sqlcommand0 As New SqlClient.SqlCommand(consulta, ConexionSYDANIA)
        sqlcommand0.Parameters.AddWithValue("@centro", Convert.ToString(CuadCentro))
        ' The names added here are the @ccl/@cli/@emp/@cen placeholders written into filtroA, so
        ' both lists must be built by the same loop.
        sqlcommand0.Parameters.AddRange(parametrosA.ToArray())
        Dim sqldata0 As New SqlClient.SqlDataAdapter(sqlcommand0)
        Dim Tabla0 As New DataTable
        Try
            sqldata0.Fill(Tabla0)
        Catch ex As Exception
            ' Any failure of this fill, not only a missing department, ends up at this message.
            MsgBox("No tiene Departamentos asociados, solicítelo a quien creó su usuario3" + ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Binding here raises ComboBox2CCLI's SelectedIndexChanged, which loads the categories for
        ' the first department.
        With ComboBox2CCLI
            .DataSource = Tabla0
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Select()
        End With


        AsignacionVariables.CLI2 = ComboBox2CCLI.SelectedValue
        AsignacionVariables.CLIE2 = ComboBox2CCLI.Text

        cadenacliysub = ""
        cadenacliysub2 = ""
        ' sub2, emp and cent do not change between iterations, so cadenacliysub2 is written once,
        ' from the first row, while cadenacliysub gains one OR term per department.
        For o = 0 To Tabla0.Rows.Count - 1
            Dim sub1 As String = Convert.ToString(Tabla0.Rows(o)("cclcentrocliente"))
            Dim sub2 As String = AsignacionVariables.Cli
            Dim emp As String = AsignacionVariables.valorEmpresa
            Dim cent As String = AsignacionVariables.valorCentro
            If cadenacliysub = "" Then
                cadenacliysub = " PCIDSUBCLIENTE = '" & Literal(sub1) & "'"
                cadenacliysub2 = " and PCIDCLIENTE = '" & Literal(sub2) & "' and PCEMPRESA = '" & Literal(emp) & "' and PCCENTRO = '" & Literal(cent) & "'"

            Else
                cadenacliysub = cadenacliysub & " OR PCIDSUBCLIENTE = '" & Literal(sub1) & "'"

            End If

        Next

        If cadenacliysub <> "" Then

            ' For departments 'A1' and 'B2' this yields " AND ( PCIDSUBCLIENTE = 'A1' OR
            ' PCIDSUBCLIENTE = 'B2')"; with no departments both strings stay empty.
            cadenacliysub = " AND (" & cadenacliysub & ")"


        End If

        ' Only the rows are cleared; the grid keeps its DataTable and columns.
        dtLimpia = DataGridVPCUA.DataSource

        If dtLimpia IsNot Nothing Then


            dtLimpia.Rows.Clear()
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the categories defined in fcentr for the selected department, client, company and
    ''' centre, and binds them to ComboBox3CCLI.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2CCLI.SelectedIndexChanged
        ' A connection failure shows a message, but any other error in this handler is caught and
        ' ignored, leaving the cursor reset and the earlier combo contents in place.
        Try


            Label8.Text = 0
            Label10.Text = 0
            Label12.Visible = False
            Label12.Text = ""
            AsignacionVariables.CLI2 = ComboBox2CCLI.SelectedValue

            ' Category code '0' is excluded, and DISTINCT leaves one row per category even when
            ' fcentr repeats it.
            Dim consulta1 = "SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @ftcencli) AND (fcentr.ftcliente = @ftcliente) AND 
                                    (fcentr.ftempresa = @ftempresa) AND catego.cacodigo <> '0' and
                                    (fcentr.ftcentro = @ftcentro)"


            Dim sqlcommand01 As New SqlClient.SqlCommand(consulta1, ConexionSYDANIA)
            ' The keys come straight from the two combos, so they reflect the current selection
            ' even while the client handler is still running.
            sqlcommand01.Parameters.AddWithValue("@ftcencli", Convert.ToString(Me.ComboBox2CCLI.SelectedValue))
            sqlcommand01.Parameters.AddWithValue("@ftcliente", Convert.ToString(Me.ComboBox1CCLI.SelectedValue))
            ' valorEmpresa and valorCentro are set by the client handler; a Nothing value is sent
            ' as an empty string rather than NULL.
            sqlcommand01.Parameters.AddWithValue("@ftempresa", If(AsignacionVariables.valorEmpresa, ""))
            sqlcommand01.Parameters.AddWithValue("@ftcentro", If(AsignacionVariables.valorCentro, ""))
            Dim sqldata01 As New SqlClient.SqlDataAdapter(sqlcommand01)
            Dim Tabla01 As New DataTable
            Try
                sqldata01.Fill(Tabla01)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try


            With ComboBox3CCLI

                .DataSource = Tabla01
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
                .Select()


            End With

            ' The category is stored here as well as in ComboBox3's handler, which the binding
            ' above normally raises.
            AsignacionVariables.CAT = ComboBox3CCLI.SelectedValue
            AsignacionVariables.CATE = ComboBox3CCLI.Text

            AsignacionVariables.CLI2 = ComboBox2CCLI.SelectedValue
            AsignacionVariables.CLIE2 = ComboBox2CCLI.Text


        Catch ex As Exception

        End Try
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Only records the chosen category after resetting the labels; an error reading the selection
    ''' is ignored.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3CCLI.SelectedIndexChanged
        Label8.Text = 0
        Label10.Text = 0
        Label12.Visible = False
        Label12.Text = ""
        Try


            AsignacionVariables.CAT = ComboBox3CCLI.SelectedValue
            AsignacionVariables.CATE = ComboBox3CCLI.Text

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal: Nothing becomes "", and O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Shared Function Literal(ByVal valor As String) As String
        Return If(valor, "").Replace("'", "''")
    End Function

End Class
