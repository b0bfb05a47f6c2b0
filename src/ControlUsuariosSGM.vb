' Lists the employees with access level '20' for the current centre in an orange-headed grid and
' lets the user filter them by full name, user name, email or linked client code. Clicking an
' employee stores its ID in LaID, and PictureBox8 then uses it to list that employee's linked
' clients and subclients. A separate client picker finds a client by code typed in TextBox4CUSGM
' or by name typed in TextBox8CUSGM, and writes the chosen code into Cli and both text boxes. Each
' search first maps the city chosen in ComboBox5CUSGM to valorCentro and valorEmpresa. Those
' values stay set for the queries that follow. Passwords shown in the grid are masked unless
' VarAcceso is "10" or "77".
Imports System.Data.SqlClient
Public Class ControlUsuariosSGM
    ''' <summary>
    ''' Holds the table bound to the employee grid just before a refresh, so its rows can be emptied
    ''' before a new table is bound.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' ID of the employee last clicked in the grid, trimmed. Until a click happens it is empty, and
    ''' the client lookup then searches for IDEMPLEADO ''.
    ''' </summary>
    Dim LaID = ""
    Dim nIVEL = ""

    ''' <summary>
    ''' Neither connection is opened here. SqlDataAdapter.Fill opens a closed connection for the
    ''' query and closes it again afterwards.
    ''' </summary>
    Dim ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
    Dim ConexionSYDANIA As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
    Dim cadenita = "WHERE NIVELACCESO = '7'"
    ''' <summary>
    ''' Checkbox columns that the Load handler configures with a name, a header and a width of 30
    ''' pixels.
    ''' </summary>
    Dim celdaSGMU As New DataGridViewCheckBoxColumn
    Dim celda2SGMU As New DataGridViewCheckBoxColumn
    Dim primero = 0
    Dim valorcentro2
    Dim LaPass
    Dim elquien

    ''' <summary>
    ''' Loads the level-20 employees of valorCentro, then labels and sizes the eight columns by
    ''' position. The positions follow the SELECT list: 0 ID, 1 NombreCompleto, 2 Nombre, 3 PASS, 4
    ''' CORREO, 5 NivelAcceso, 6 AUTORIZADOPOR, 7 fechaalta.
    ''' </summary>
    Private Sub ControlUsuariosSGM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        celdaSGMU.Name = "Sel"
        celdaSGMU.HeaderText = "Sel"
        celdaSGMU.Width = 30

        celda2SGMU.Name = "Del"
        celda2SGMU.HeaderText = "Eli"
        celda2SGMU.Width = 30

        ' The join returns one row for each matching DETALLEEMPLEADOS row, so an employee with
        ' several detail rows for the centre would repeat. DISTINCT collapses those repeats into
        ' one row.
        Dim cmdR As New SqlCommand("SELECT DISTINCT ID, NombreCompleto,Nombre, PASS, CORREO,NivelAcceso,AUTORIZADOPOR, fechaalta
        FROM [PRIVAVIA].[dbo].[EMPLEADO] inner join DETALLEEMPLEADOS on IDEMPLEADO = Id 
        where NIVELACCESO = '20' AND DETALLEEMPLEADOS.centro = @centro 
        ORDER BY NOMBRE", ConexionPrivavia)
        ' Concatenating with "" turns a Nothing valorCentro into an empty string, so the parameter
        ' always carries a string value.
        cmdR.Parameters.AddWithValue("@centro", valorCentro & "")

        Dim dtR As New DataTable
        Dim saR As New SqlDataAdapter(cmdR)
        saR.Fill(dtR)
        DataGridView3CUSGM.DataSource = dtR
        DataGridView3CUSGM.Columns(0).HeaderText = "ID"
        DataGridView3CUSGM.Columns(0).Width = 50
        DataGridView3CUSGM.Columns(1).HeaderText = "NOMBRE"
        DataGridView3CUSGM.Columns(1).Width = 150
        DataGridView3CUSGM.Columns(2).HeaderText = "USUARIO"
        DataGridView3CUSGM.Columns(2).Width = 100
        DataGridView3CUSGM.Columns(3).HeaderText = "PASS"
        DataGridView3CUSGM.Columns(3).Width = 100
        DataGridView3CUSGM.Columns(4).HeaderText = "Email"
        DataGridView3CUSGM.Columns(4).Width = 190
        DataGridView3CUSGM.Columns(5).HeaderText = "Nivel"
        DataGridView3CUSGM.Columns(5).Width = 40
        DataGridView3CUSGM.Columns(6).HeaderText = "Autorizado"
        DataGridView3CUSGM.Columns(6).Width = 100
        DataGridView3CUSGM.Columns(7).HeaderText = "Fecha"
        DataGridView3CUSGM.Columns(7).Width = 100


        ' The loop runs for indexes 0 through 7, one for each selected column. If a column is
        ' added to or removed from the SELECT, this bound must change too, or the index goes out
        ' of range.
        Dim i As Integer = 0
        Do
            DataGridView3CUSGM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            i = i + 1
        Loop While i <= 7
        ' Masking writes into the bound DataTable itself, so after this point the table holds
        ' asterisks, not the stored passwords. For example, a six-character password becomes
        ' "******". A NULL password converts to "" and stays empty.
        If VarAcceso <> "10" And VarAcceso <> "77" Then
            For Each rowR As DataGridViewRow In DataGridView3CUSGM.Rows
                rowR.Cells("PASS").Value = New String("*", Convert.ToString(rowR.Cells("PASS").Value).Length)
            Next
        End If
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Repeats the load query and grid setup of the Load handler. Before rebinding, it empties the
    ''' rows of the table that is currently bound.
    ''' </summary>
    Private Sub PictureBox9_Click(sender As Object, e As EventArgs)
        Cursor = Cursors.WaitCursor

        ' The grid's DataSource is read back as the DataTable bound earlier. It is Nothing if
        ' nothing has been bound yet, which the check below handles.
        dtLimpia3 = DataGridView3CUSGM.DataSource

        'Limpiamos datatable
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        Dim cmdR As New SqlCommand("SELECT DISTINCT ID, NombreCompleto,Nombre, PASS, CORREO,NivelAcceso,AUTORIZADOPOR, fechaalta
        FROM [PRIVAVIA].[dbo].[EMPLEADO] inner join DETALLEEMPLEADOS on IDEMPLEADO = Id 
        where NIVELACCESO = '20' AND DETALLEEMPLEADOS.centro = @centro 
        ORDER BY NOMBRE", ConexionPrivavia)
        cmdR.Parameters.AddWithValue("@centro", valorCentro & "")

        Dim dtR As New DataTable
        Dim saR As New SqlDataAdapter(cmdR)
        saR.Fill(dtR)
        DataGridView3CUSGM.DataSource = dtR
        DataGridView3CUSGM.Columns(0).HeaderText = "ID"
        DataGridView3CUSGM.Columns(0).Width = 50
        DataGridView3CUSGM.Columns(1).HeaderText = "NOMBRE"
        DataGridView3CUSGM.Columns(1).Width = 150
        DataGridView3CUSGM.Columns(2).HeaderText = "USUARIO"
        DataGridView3CUSGM.Columns(2).Width = 100
        DataGridView3CUSGM.Columns(3).HeaderText = "PASS"
        DataGridView3CUSGM.Columns(3).Width = 100
        DataGridView3CUSGM.Columns(4).HeaderText = "Email"
        DataGridView3CUSGM.Columns(4).Width = 190
        DataGridView3CUSGM.Columns(5).HeaderText = "Nivel"
        DataGridView3CUSGM.Columns(5).Width = 40
        DataGridView3CUSGM.Columns(6).HeaderText = "Autorizado"
        DataGridView3CUSGM.Columns(6).Width = 100
        DataGridView3CUSGM.Columns(7).HeaderText = "Fecha"
        DataGridView3CUSGM.Columns(7).Width = 100


        Dim i As Integer = 0
        Do
            DataGridView3CUSGM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            i = i + 1
        Loop While i <= 7
        If VarAcceso <> "10" And VarAcceso <> "77" Then
            For Each rowR As DataGridViewRow In DataGridView3CUSGM.Rows
                rowR.Cells("PASS").Value = New String("*", Convert.ToString(rowR.Cells("PASS").Value).Length)
            Next
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Captures the clicked row's ID from column 0. This handler has no Try, unlike the Click
    ''' handler below.
    ''' </summary>
    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3CUSGM.CellContentClick
        LaID = Trim(Convert.ToString(DataGridView3CUSGM.CurrentRow.Cells(0).Value))

    End Sub

    Private Sub DataGridView3_Click(sender As Object, e As EventArgs) Handles DataGridView3CUSGM.Click
        ' CurrentRow is Nothing when the grid has no rows, so reading Cells would throw. The
        ' exception is swallowed and LaID keeps its previous value.
        Try
            LaID = Trim(Convert.ToString(DataGridView3CUSGM.CurrentRow.Cells(0).Value))

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lists the clients and subclients linked to the employee in LaID, for empresa '1' and the
    ''' current centre. It runs on the SYDANIA connection and reaches DETALLEEMPLEADOS in a database
    ''' whose name is "PRIVAVIA" followed by ModoSG2.
    ''' </summary>
    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8CUSGM.Click
        Dim cmdR As New SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre,
        cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE  and CENTRO = clcentro AND EMPRESA = CLEMPRESA
        WHERE IDEMPLEADO = @idEmpleado  and clempresa = '1' AND clcentro = @centro 
        order by clnombre", ConexionSYDANIA)
        cmdR.Parameters.AddWithValue("@idEmpleado", LaID & "")
        cmdR.Parameters.AddWithValue("@centro", valorCentro & "")
        Dim dtR As New DataTable
        Dim saR As New SqlDataAdapter(cmdR)
        Try
            saR.Fill(dtR)
            ' Removing old columns before rebinding makes indexes 0 to 6 refer to this query's
            ' seven selected columns.
            DataGridView2CUSGM.Columns.Clear()
            DataGridView2CUSGM.DataSource = dtR
            ' Hides the key columns (empresa, centro, subclient code and the detail ID), leaving
            ' visible only the client code, the client name and the subclient name.
            DataGridView2CUSGM.Columns(0).Visible = False
            DataGridView2CUSGM.Columns(1).Visible = False
            DataGridView2CUSGM.Columns(2).HeaderText = "Cod"
            DataGridView2CUSGM.Columns(2).Width = 40
            DataGridView2CUSGM.Columns(3).HeaderText = "Cliente"
            DataGridView2CUSGM.Columns(3).Width = 230
            DataGridView2CUSGM.Columns(4).Visible = False
            DataGridView2CUSGM.Columns(5).HeaderText = "Subcliente"
            DataGridView2CUSGM.Columns(5).Width = 170
            DataGridView2CUSGM.Columns(6).Visible = False
            Dim i As Integer = 0
            Do
                DataGridView2CUSGM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i = i + 1
            Loop While i <= 6
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes autorizados", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


    End Sub

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7CUSGM.Click
        Dim criterios2 As String = ""
        Dim criterios3 As String = ""
        Dim empresaCriterio = valorEmpresa & ""
        Dim centroCriterio = valorCentro & ""
        If TextBox3CUSGM.Text <> "" Then
            criterios2 = " and NombreCompleto like @nombreCompleto"
        End If
        If TextBox11CUSGM.Text <> "" Then
            ' Both branches produce the same text, because appending to an empty string equals
            ' assigning the condition.
            If criterios2 = "" Then
                criterios2 = " and nombre like @nombre"
            Else
                criterios2 = criterios2 & " and nombre like @nombre"
            End If

        End If
        If TextBox2CUSGM.Text <> "" Then
            If criterios2 = "" Then
                criterios2 = " and correo like @correo"
            Else
                criterios2 = criterios2 & " and correo like @correo"
            End If
        End If
        ' Keeps only employees that have a detail row for the typed client code within the
        ' selected empresa and centre.
        If TextBox4CUSGM.Text <> "" Then
            criterios3 = " and DETALLEEMPLEADOS.idcliente = @idCliente and DETALLEEMPLEADOS.empresa = @empresaCriterio 
            and DETALLEEMPLEADOS.centro = @centroCriterio"
        End If

        ' Madrid maps to centro "1", Guadalajara to "19", Malaga to "2" and Sevilla to "3", all
        ' with empresa "1". Any other item, or no selection, leaves the previous values in place.
        ' Whatever is set here is also used by the later client lookups.
        Select Case ComboBox5CUSGM.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"

            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"

            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"

            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"

        End Select

        dtLimpia3 = DataGridView3CUSGM.DataSource

        'Limpiamos datatable
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If

        ' The centre condition always comes first, followed by the client conditions and then the
        ' text conditions, so each appended fragment can begin with " and".
        Dim cmdR3 As New SqlCommand("SELECT DISTINCT ID, NombreCompleto,Nombre, PASS, CORREO,NivelAcceso,AUTORIZADOPOR, fechaalta
        FROM [PRIVAVIA].[dbo].[EMPLEADO] inner join DETALLEEMPLEADOS on IDEMPLEADO = Id 
        where NIVELACCESO = '20' AND DETALLEEMPLEADOS.centro = @centro " & criterios3 & " " & criterios2 & "
        ORDER BY NOMBRE", ConexionPrivavia)
        cmdR3.Parameters.AddWithValue("@centro", valorCentro & "")
        ' All seven parameters are added whether or not their condition was appended. SQL Server
        ' accepts parameters that the statement does not reference. The text is wrapped as
        ' "%text%", so "ana" matches any value that contains "ana".
        cmdR3.Parameters.AddWithValue("@nombreCompleto", "%" & TextBox3CUSGM.Text & "%")
        cmdR3.Parameters.AddWithValue("@nombre", "%" & TextBox11CUSGM.Text & "%")
        cmdR3.Parameters.AddWithValue("@correo", "%" & TextBox2CUSGM.Text & "%")
        ' The client code is passed exactly as typed, without trimming.
        cmdR3.Parameters.AddWithValue("@idCliente", TextBox4CUSGM.Text)
        cmdR3.Parameters.AddWithValue("@empresaCriterio", valorEmpresa & "")
        cmdR3.Parameters.AddWithValue("@centroCriterio", valorCentro & "")

        Dim dtR3 As New DataTable
        Dim saR3 As New SqlDataAdapter(cmdR3)
        ' This Fill has no Try, so a query error propagates out of the click handler.
        saR3.Fill(dtR3)

        DataGridView3CUSGM.DataSource = dtR3
        DataGridView3CUSGM.Columns(0).HeaderText = "ID"
        DataGridView3CUSGM.Columns(0).Width = 50
        DataGridView3CUSGM.Columns(1).HeaderText = "NOMBRE"
        DataGridView3CUSGM.Columns(1).Width = 150
        DataGridView3CUSGM.Columns(2).HeaderText = "USUARIO"
        DataGridView3CUSGM.Columns(2).Width = 100
        DataGridView3CUSGM.Columns(3).HeaderText = "PASS"
        DataGridView3CUSGM.Columns(3).Width = 100
        DataGridView3CUSGM.Columns(4).HeaderText = "Email"
        DataGridView3CUSGM.Columns(4).Width = 190
        DataGridView3CUSGM.Columns(5).HeaderText = "Nivel"
        DataGridView3CUSGM.Columns(5).Width = 40
        DataGridView3CUSGM.Columns(6).HeaderText = "Autorizado"
        DataGridView3CUSGM.Columns(6).Width = 100
        DataGridView3CUSGM.Columns(7).HeaderText = "Fecha"
        DataGridView3CUSGM.Columns(7).Width = 100


        Dim i As Integer = 0
        Do
            DataGridView3CUSGM.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            i = i + 1
        Loop While i <= 7
        ' Same masking rule as on load. This handler does not change the cursor.
        If VarAcceso <> "10" And VarAcceso <> "77" Then
            For Each rowR As DataGridViewRow In DataGridView3CUSGM.Rows
                rowR.Cells("PASS").Value = New String("*", Convert.ToString(rowR.Cells("PASS").Value).Length)
            Next
        End If

    End Sub

    ''' <summary>
    ''' On Enter, an empty code box moves focus to the name box. Otherwise the typed code is looked
    ''' up. Setting e.Handled stops the Enter key from being processed further by the text box.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4CUSGM.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            If TextBox4CUSGM.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8CUSGM
            Else

                Select Case ComboBox5CUSGM.SelectedItem
                    Case "Madrid"
                        valorCentro = "1"
                        valorEmpresa = "1"

                    Case "Guadalajara"
                        valorCentro = "19"
                        valorEmpresa = "1"

                    Case "Malaga"
                        valorCentro = "2"
                        valorEmpresa = "1"

                    Case "Sevilla"
                        valorCentro = "3"
                        valorEmpresa = "1"

                End Select


                ' A fresh connection is opened for each lookup. It is closed in both the failure
                ' branch and the success path below.
                Dim ConexionLocal As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
                ConexionLocal.Open()
                If ConexionLocal.State = System.Data.ConnectionState.Open Then
                    Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                Try
                    ' Matches only unblocked clients (CLBLOQUEADO = 'N') of empresa '1' in the
                    ' current centre.
                    Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '1' AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", ConexionLocal)
                    cmd.Parameters.AddWithValue("@centro", valorCentro & "")
                    cmd.Parameters.AddWithValue("@codigo", TextBox4CUSGM.Text)
                    Dim dt As New DataTable
                    Dim sa As New SqlDataAdapter(cmd)
                    sa.Fill(dt)
                    ' When no row matches, Rows(0) throws and control reaches the Catch, so one
                    ' message covers both a blocked and a nonexistent code. Setting this text also
                    ' fires TextBox8_TextChanged, which runs the name search when the name is
                    ' longer than two characters.
                    TextBox8CUSGM.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
                    Cli = Convert.ToString(dt.Rows(0)("CLCODIGO"))

                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Cursor = Cursors.Default
                    ConexionLocal.Close()
                    Exit Sub
                End Try
                Cursor = Cursors.Default
                ConexionLocal.Close()
                e.Handled = True
                ' Moves focus to the client list that the name search has just filled.
                Me.ActiveControl = ListBox3CUSGM

            End If

        End If

    End Sub
    ''' <summary>
    ''' Searches by name only once more than two characters are present. For example, "Gar" runs a
    ''' query but "Ga" does not. Each further change runs the query again.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8CUSGM.TextChanged
        If Len(TextBox8CUSGM.Text) > 2 Then
            ListBox3CUSGM.Visible = True
            Me.TopMost = True

            Select Case ComboBox5CUSGM.SelectedItem
                Case "Madrid"
                    valorCentro = "1"
                    valorEmpresa = "1"

                Case "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"

                Case "Malaga"
                    valorCentro = "2"
                    valorEmpresa = "1"

                Case "Sevilla"
                    valorCentro = "3"
                    valorEmpresa = "1"

            End Select


            Dim ConexionLocal As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
            ConexionLocal.Open()
            If ConexionLocal.State = System.Data.ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '1' AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE @nombre ORDER BY CLNOMBRE", ConexionLocal)
            cmd.Parameters.AddWithValue("@centro", valorCentro & "")
            ' Matches any client name that contains the typed text.
            cmd.Parameters.AddWithValue("@nombre", "%" & TextBox8CUSGM.Text & "%")
            Dim dt As New DataTable
            Dim sa As New SqlDataAdapter(cmd)
            sa.Fill(dt)
            ' The list displays CLNOMBRE and exposes CLCODIGO through SelectedValue, which
            ' ListBox3_Click reads.
            With ListBox3CUSGM
                .DataSource = dt
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Cursor = Cursors.Default
            ConexionLocal.Close()

        End If

    End Sub

    ''' <summary>
    ''' Re-reads the selected client to confirm that it is still unblocked in the current centre,
    ''' then copies its name and code into the text boxes. If no row comes back, it exits and leaves
    ''' the list visible.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3CUSGM.Click
        ' When nothing is selected, SelectedValue is Nothing. The & "" in the parameter below
        ' turns that into an empty code, which matches no row.
        Cli = ListBox3CUSGM.SelectedValue
        Dim ConexionLocal As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
        ConexionLocal.Open()
        If ConexionLocal.State = System.Data.ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub

        End If

        Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = '1' AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", ConexionLocal)
        cmd.Parameters.AddWithValue("@centro", valorCentro & "")
        cmd.Parameters.AddWithValue("@codigo", Cli & "")
        Dim sa As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        sa.Fill(dt)

        If dt.Rows.Count = 0 Then
            Cursor = Cursors.Default
            ConexionLocal.Close()
            Exit Sub
        End If
        TextBox8CUSGM.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
        TextBox4CUSGM.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))


        ' Writing TextBox8CUSGM above fires TextChanged, which can show the list again. Hiding it
        ' after those writes, not before, keeps the list closed.
        ListBox3CUSGM.Visible = False
        Cursor = Cursors.Default
        ConexionLocal.Close()


    End Sub
End Class
