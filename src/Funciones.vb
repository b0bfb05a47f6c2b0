''' <summary>
''' Lets the user view, edit and add the function text stored per category in the FUNCIONES table,
''' shown in DataGridViewFun alongside category names joined from catego. On load, ComboBoxCat is
''' filled with categories that have recent RESTAURACION rows but no FUNCIONES row yet, and choosing
''' one copies its code into TextBoxCodCat, which filters the grid and keys the insert. Clicking a
''' row header copies that row's text into TextBoxTXT, and the update and insert buttons write that
''' text back and then reload the grid with the same query the search button uses. Each handler
''' opens its own connection and sets the wait cursor, and its Exit Sub paths after opening close
''' the connection and restore the default cursor.
''' </summary>
Public Class Funciones
    Private Sub PictureBox2BTLIB_Click(sender As Object, e As EventArgs) Handles PictureBox2BTLIB.Click
        Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        Dim sqlcon As String = ""
        ' The filter is appended only when a code is typed, so an empty box lists every function
        ' row. The @cat parameter is added either way, and SqlClient sends it even when the SQL
        ' does not use it.
        If TextBoxCodCat.Text.Trim <> "" Then
            sqlcon = "  where [FUNIDCATEGORIA] = @cat"
        End If

        ' The left join keeps function rows whose category code has no match in catego, so their
        ' canombre is null.
        Dim comando As New SqlClient.SqlCommand("SELECT funid,FUNIDCATEGORIA,canombre,funtexto FROM [PRIVAVIA].[dbo].[FUNCIONES]
        left join no3001.dbo.catego on cacodigo = FUNIDCATEGORIA " & sqlcon & " order by canombre", ConexionPrivavia)
        comando.Parameters.AddWithValue("@cat", TextBoxCodCat.Text.Trim)

        Dim da As New SqlClient.SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las funciones de la categoria", MsgBoxStyle.Critical)
            ConexionPrivavia.Close()
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Column indexes follow the select list: 0 funid (hidden), 1 FUNIDCATEGORIA, 2 canombre, 3
        ' funtexto.
        DataGridViewFun.DataSource = dt
        DataGridViewFun.Columns(0).Visible = False
        DataGridViewFun.Columns(1).HeaderText = "Cat"
        DataGridViewFun.Columns(1).Width = 45
        DataGridViewFun.Columns(2).HeaderText = "Categoría"
        DataGridViewFun.Columns(2).Width = 200
        DataGridViewFun.Columns(3).HeaderText = "Texto"
        DataGridViewFun.Columns(3).Width = 200


        ConexionPrivavia.Close()
        Cursor = Cursors.Default
    End Sub

    Private Sub DataGridViewFun_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewFun.RowHeaderMouseClick
        ' When several rows are selected, each one overwrites the textbox in turn, so the last row
        ' iterated wins.
        For Each row As DataGridViewRow In DataGridViewFun.SelectedRows
            TextBoxTXT.Text = Trim(row.Cells("FUNTEXTO").Value)
        Next
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Counting the selection stops the update from running when nothing is chosen. This check
        ' comes before the connection is opened, so this exit has nothing to close.
        Dim seleccionados As Integer = 0
        For Each row As DataGridViewRow In DataGridViewFun.SelectedRows
            seleccionados = seleccionados + 1
        Next
        If seleccionados = 0 Then
            MsgBox("No se ha nada para modificar", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        ' Every selected row gets the same TextBoxTXT text, each through its own UPDATE on the
        ' shared connection. If one row fails, the loop stops, and rows updated before it keep
        ' their new text because no transaction wraps the loop.
        For Each row As DataGridViewRow In DataGridViewFun.SelectedRows
            Dim funid = Trim(row.Cells("FUNID").Value)
            Dim comando As New SqlClient.SqlCommand("UPDATE [PRIVAVIA].[dbo].[FUNCIONES] SET FUNTEXTO = @txt WHERE FUNID = @funid", ConexionPrivavia)
            comando.Parameters.AddWithValue("@txt", TextBoxTXT.Text.Trim)
            comando.Parameters.AddWithValue("@funid", funid)

            Dim da As New SqlClient.SqlDataAdapter(comando)
            Dim dt As New DataTable
            Try
                ' Fill executes the UPDATE. The statement returns no result set, so the DataTable
                ' stays empty and only serves to run the command.
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido actualizar las funciones de la categoria", MsgBoxStyle.Critical)
                ConexionPrivavia.Close()
                Cursor = Cursors.Default
                Exit Sub
            End Try
        Next
        ' Reloading after the writes shows the saved text, using the same filter rule as the
        ' search button.
        Dim sqlcon As String = ""
        If TextBoxCodCat.Text.Trim <> "" Then
            sqlcon = "  where [FUNIDCATEGORIA] = @cat"
        End If

        Dim comando2 As New SqlClient.SqlCommand("SELECT funid,FUNIDCATEGORIA,canombre,funtexto FROM [PRIVAVIA].[dbo].[FUNCIONES]
        left join no3001.dbo.catego on cacodigo = FUNIDCATEGORIA " & sqlcon & " order by canombre", ConexionPrivavia)
        comando2.Parameters.AddWithValue("@cat", TextBoxCodCat.Text.Trim)

        Dim da2 As New SqlClient.SqlDataAdapter(comando2)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las funciones de la categoria", MsgBoxStyle.Critical)
            ConexionPrivavia.Close()
            Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewFun.DataSource = dt2
        DataGridViewFun.Columns(0).Visible = False
        DataGridViewFun.Columns(1).HeaderText = "Cat"
        DataGridViewFun.Columns(1).Width = 45
        DataGridViewFun.Columns(2).HeaderText = "Categoría"
        DataGridViewFun.Columns(2).Width = 200
        DataGridViewFun.Columns(3).HeaderText = "Texto"
        DataGridViewFun.Columns(3).Width = 200

        ConexionPrivavia.Close()
        Cursor = Cursors.Default
    End Sub

    Private Sub PictureBoxasignar_Click(sender As Object, e As EventArgs) Handles PictureBoxasignar.Click
        ' Both boxes must be filled before inserting. The code may have been typed or set through
        ' ComboBoxCat.
        If TextBoxCodCat.Text.Trim = "" Then
            MsgBox("No se ha puesto el codigo de la categoría", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        If TextBoxTXT.Text.Trim = "" Then
            MsgBox("No se ha puesto las funciones de la categoría", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Inserts one new row per click. Nothing here checks for an existing row, so two clicks
        ' add two rows for the same code.
        Dim comando As New SqlClient.SqlCommand("insert into [PRIVAVIA].[dbo].[FUNCIONES] (FUNIDCATEGORIA,FUNTEXTO) values (@cat,@txt)", ConexionPrivavia)
        comando.Parameters.AddWithValue("@cat", TextBoxCodCat.Text.Trim)
        comando.Parameters.AddWithValue("@txt", TextBoxTXT.Text.Trim)

        Dim da As New SqlClient.SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            ' As in the update handler, Fill only executes the INSERT.
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido Añadir las funciones de la categoria nueva: " & TextBoxCodCat.Text.Trim, MsgBoxStyle.Critical)
            ConexionPrivavia.Close()
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' This condition always holds here, because the handler has already exited on an empty
        ' code. The reload is therefore filtered to the category just inserted.
        Dim sqlcon As String = ""
        If TextBoxCodCat.Text.Trim <> "" Then
            sqlcon = "  where [FUNIDCATEGORIA] = @cat"
        End If

        Dim comando2 As New SqlClient.SqlCommand("SELECT funid,FUNIDCATEGORIA,canombre,funtexto FROM [PRIVAVIA].[dbo].[FUNCIONES]
        left join no3001.dbo.catego on cacodigo = FUNIDCATEGORIA " & sqlcon & " order by canombre", ConexionPrivavia)
        comando2.Parameters.AddWithValue("@cat", TextBoxCodCat.Text.Trim)

        Dim da2 As New SqlClient.SqlDataAdapter(comando2)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las funciones de la categoria", MsgBoxStyle.Critical)
            ConexionPrivavia.Close()
            Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridViewFun.DataSource = dt2
        DataGridViewFun.Columns(0).Visible = False
        DataGridViewFun.Columns(1).HeaderText = "Cat"
        DataGridViewFun.Columns(1).Width = 45
        DataGridViewFun.Columns(2).HeaderText = "Categoría"
        DataGridViewFun.Columns(2).Width = 200
        DataGridViewFun.Columns(3).HeaderText = "Texto"
        DataGridViewFun.Columns(3).Width = 200


        ConexionPrivavia.Close()
        Cursor = Cursors.Default

    End Sub

    Private Sub Funciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        ' The list keeps categories with a RESTAURACION start on or after one year before now,
        ' leaves out code 0, and leaves out codes that already appear in funciones. DISTINCT
        ' collapses the many RESTAURACION rows one category can have. The list is built only on
        ' load, so a category inserted later stays in the combo until the form loads again.
        Dim comando As New SqlClient.SqlCommand("SELECT distinct catego.cacodigo, catego.canombre 
        From no3001.dbo.catego 
        inner join privavia.dbo.RESTAURACION on IDCATEGORIA = cacodigo
        where FECHAINICIO >=  DATEADD(YEAR, -1, GETDATE()) and cacodigo <> 0
        and cacodigo not in (select FUNIDCATEGORIA from privavia.dbo.funciones)
        order by catego.canombre", ConexionPrivavia)

        Dim da As New SqlClient.SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las categorias", MsgBoxStyle.Critical)
            ConexionPrivavia.Close()
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' DataSource is set before ValueMember. Until ValueMember is set, SelectedValue is the
        ' whole row rather than the code, which is why the change handler ignores events while
        ' ValueMember is empty.
        With ComboBoxCat
            .DataSource = dt
            .DisplayMember = "canombre" 'Campo vibile
            .ValueMember = "cacodigo" 'Campo oculto
        End With

        ConexionPrivavia.Close()
        Cursor = Cursors.Default

    End Sub

    Private Sub ComboBoxCat_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxCat.SelectedValueChanged
        If ComboBoxCat.ValueMember <> "" Then
            ' The selected cacodigo becomes the filter and insert key that the other handlers read
            ' from TextBoxCodCat.
            TextBoxCodCat.Text = ComboBoxCat.SelectedValue
        End If
    End Sub
End Class
