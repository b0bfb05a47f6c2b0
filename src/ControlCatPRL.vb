' A form that links categories to course types. On load it inserts into UCENTROBASE2 each valuni
' code from 600 to 950 that neither ucentr nor UCENTROBASE2 holds yet, then fills a combo with the
' course types whose TCPENUSO is 0. The refresh picture fills two grids: categories with no
' matching course on the left and categories with one on the right, each with a leading checkbox
' column. The assign action writes the chosen course id, kept in PCat, into every checked left
' row. The remove action clears the link of every checked right row, and both actions reload the
' grids afterwards.
Imports System.Data.SqlClient

Public Class ControlCatPRL
    ''' <summary>
    ''' Points at whichever table is bound to a grid, only so its rows can be emptied before that
    ''' grid is reloaded.
    ''' </summary>
    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' One checkbox column object for DataGridViewBase, built once and inserted again at index 0 on
    ''' every reload after the grid's columns are cleared.
    ''' </summary>
    Dim celda As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
    ''' <summary>
    ''' The same for DataGridViewunit, named Sel2 so each grid's handlers can find their own column
    ''' by name.
    ''' </summary>
    Dim celda2 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()


    Dim Pemp = 1
    Dim Pcen = 1
    Dim Pcli = 0
    Dim PSubC = 1
    ''' <summary>
    ''' Course id to assign. It starts at 0, is set to the first course type's id in CargaCategorias
    ''' and then follows the combo's selection.
    ''' </summary>
    Dim PCat = 0
    ''' <summary>
    ''' Shared by the insert, assign and remove commands. Each data adapter opens and closes it
    ''' around its own Fill, so it is never opened here.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Backs the combo. dtUnitariosBase backs the left grid and is the table the search box
    ''' filters.
    ''' </summary>
    Dim dtCategorias As DataTable
    Dim dtUnitariosBase As DataTable

    ''' <summary>
    ''' Column settings come first, so they are ready whenever a grid is bound. The grids stay empty
    ''' until the refresh picture is clicked.
    ''' </summary>
    Private Sub PropagarUcentro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30

        celda2.Name = "Sel2"
        celda2.HeaderText = "Sel"
        celda2.Width = 30

        ComboBoxUnitarios.SelectedIndex = -1

        Cursor = Cursors.WaitCursor
        ' New codes are inserted before the course types are loaded, and the cursor stays busy for
        ' both.
        CompruebaValuniNuevo()     'Inserta los valunis que no existen en el estudio
        CargaCategorias()
        Cursor = Cursors.Default



    End Sub

    Private Sub PictureBox2CCF_Click(sender As Object, e As EventArgs) Handles PictureBox2CCF.Click
        RellenaDatagrid()
    End Sub

    ''' <summary>
    ''' Finds valuni codes in the 600–950 range that are in neither ucentr nor UCENTROBASE2, and
    ''' adds one base row for each. It reads through its own local Privavia connection and writes
    ''' through the form's SYDANIA connection.
    ''' </summary>
    Private Function CompruebaValuniNuevo()

        'Buscamos los valunis nuevos
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        Dim consultasStr = "SELECT * FROM [no3001].[dbo].valuni where vucodigo not in (select utunitario from [no3001].[dbo].ucentr) and (vucodigo >= 600 and vucodigo <= 950)
        and vucodigo not in (select utunitario from PRIVAVIA.[dbo].UCENTROBASE2) and (vucodigo >= 600 and vucodigo <= 950)"
        Dim consultaSql As New SqlCommand(consultasStr, ConexionPrivavia)
        Dim consultaDat As New SqlDataAdapter(consultaSql)
        Dim dtBuscaNuevo As New DataTable
        ' At load the grid has no data source yet, so the clear is skipped.
        dtLimpia2 = DataGridViewBase.DataSource
        If dtLimpia2 IsNot Nothing Then
            dtLimpia2.Rows.Clear()
        End If
        ' The reading connection is closed right after the fill, before any insert runs.
        consultaDat.Fill(dtBuscaNuevo)
        ConexionPrivavia.Close()

        If dtBuscaNuevo.Rows.Count > 0 Then


            For w = 0 To dtBuscaNuevo.Rows.Count - 1
                ' These stay 0, so each new row gets zero value, percentage and indemnity, type
                ' 'T', and flags N, N, S.
                Dim ValueVal As Decimal = 0.0
                Dim ValueTipo As Decimal = 0.0
                Dim ValueIndemn As Decimal = 0.0
                Dim updateUcen = Convert.ToString(dtBuscaNuevo.Rows(w)("vucodigo"))

                ' The table names are fully qualified, so the insert reaches the PRIVAVIA database
                ' whatever database the connection opens on.
                Dim InsertStr As String = "insert into [privavia].[dbo].[UCENTROBASE2] ([uttiposal],[utunitario],[utfinicio],[utvalor],[utconcfact],[utporinc],[utimpcpd],[utimplab],[utpropio],[utporindemn])
                        values ('T',@Unit ,@Fecha,@Valor,'0',@tipo,'N','N','S',@dem)"
                Dim insertSql As New SqlCommand(InsertStr, ConexionSYDANIA)
                Dim consultaDat2 As New SqlDataAdapter(insertSql)
                Dim dtCheck2Act As New DataTable
                Try
                    insertSql.Parameters.AddWithValue("@Unit", updateUcen)
                    ' The current date without the time of day, passed as a date value so the
                    ' machine's culture settings play no part.
                    insertSql.Parameters.AddWithValue("@Fecha", Date.Today)
                    insertSql.Parameters.AddWithValue("@Valor", ValueVal)
                    insertSql.Parameters.AddWithValue("@Tipo", ValueTipo)
                    insertSql.Parameters.AddWithValue("@dem", ValueIndemn)
                    ' Fill opens and closes ConexionSYDANIA itself around the insert. A failed code is
                    ' reported and the loop goes on with the next one.
                    consultaDat2.Fill(dtCheck2Act)
                Catch ex As Exception
                    MsgBox("No se ha podido insertar, codigo: " & updateUcen & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                End Try
            Next

        End If


    End Function
    ''' <summary>
    ''' Reloads both grids from two queries run on one connection. A category goes left when its
    ''' CodigoRiesgo matches no course name (null or unmatched), and right when it does. Rows
    ''' without a category name are left out.
    ''' </summary>
    Private Function RellenaDatagrid()
        'Relleno el Datagrid con las categorías

        Cursor = Cursors.WaitCursor

        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        Dim consultasStr = "SELECT IDCATEGORIA,canombre
        FROM PRIVAVIA.dbo.EnlaceDptoCat
        left join TIPOSCURSOSSHERCO on CodigoRiesgo = TCPIDCURSO
        left join no3001.dbo.catego on cacodigo = IDCATEGORIA
        where canombre is not null and TCPNOMBRE is null
        order by canombre"
        Dim consultaSql As New SqlCommand(consultasStr, ConexionPrivavia)
        Dim consultaDat As New SqlDataAdapter(consultaSql)
        dtUnitariosBase = New DataTable
        ' Empties the old rows before the new fill.
        dtLimpia2 = DataGridViewBase.DataSource
        If dtLimpia2 IsNot Nothing Then
            dtLimpia2.Rows.Clear()
        End If
        consultaDat.Fill(dtUnitariosBase)

        ' Clearing first stops checkbox and generated columns from piling up over reloads. The
        ' bound columns IDCATEGORIA and canombre come in at 0 and 1, and inserting Sel shifts them
        ' to 1 and 2, which the header lines rely on.
        DataGridViewBase.Columns.Clear()
        DataGridViewBase.DataSource = dtUnitariosBase

        DataGridViewBase.Columns.Insert(0, celda)

        DataGridViewBase.Columns(1).HeaderText = "IDcat"
        DataGridViewBase.Columns(1).Width = 45

        DataGridViewBase.Columns(2).HeaderText = "Categoría"
        DataGridViewBase.Columns(2).Width = 175

        ' Same joins with the opposite test on TCPNOMBRE. This query also returns the course code
        ' and name, shown in columns 3 and 4.
        Dim consultasStr2 = "SELECT IDCATEGORIA,canombre,CodigoRiesgo,TCPNOMBRE
        FROM PRIVAVIA.dbo.EnlaceDptoCat
        left join TIPOSCURSOSSHERCO on CodigoRiesgo = TCPIDCURSO
        left join no3001.dbo.catego on cacodigo = IDCATEGORIA
        where canombre is not null and TCPNOMBRE is not null
        order by canombre"
        Dim consultaSql2 As New SqlCommand(consultasStr2, ConexionPrivavia)
        Dim consultaDat2 As New SqlDataAdapter(consultaSql2)
        Dim dtUnitariosBase2 As New DataTable
        dtLimpia2 = DataGridViewunit.DataSource
        If dtLimpia2 IsNot Nothing Then
            dtLimpia2.Rows.Clear()
        End If
        consultaDat2.Fill(dtUnitariosBase2)
        ' Closed only after both fills, since both commands share this connection.
        ConexionPrivavia.Close()

        DataGridViewunit.Columns.Clear()
        DataGridViewunit.DataSource = dtUnitariosBase2

        DataGridViewunit.Columns.Insert(0, celda2)

        DataGridViewunit.Columns(1).HeaderText = "IDcat"
        DataGridViewunit.Columns(1).Width = 45

        DataGridViewunit.Columns(2).HeaderText = "Categoría"
        DataGridViewunit.Columns(2).Width = 175

        DataGridViewunit.Columns(3).HeaderText = "IDcurso"
        DataGridViewunit.Columns(3).Width = 45

        DataGridViewunit.Columns(4).HeaderText = "Curso"
        DataGridViewunit.Columns(4).Width = 250
        Cursor = Cursors.Default

        ' Callers ignore the result.
        Return Nothing

    End Function
    ''' <summary>
    ''' Binds the combo to the course types sorted by name and preselects the first one. For
    ''' example, if the first row has TCPIDCURSO 7, the combo shows its name and PCat becomes "7",
    ''' so an assign without touching the combo uses that course.
    ''' </summary>
    Private Sub CargaCategorias()

        'Cargo combo de las diferentes categorias

        Dim queryCategorias As New SqlCommand("SELECT [TCPNOMBRE],[TCPIDCURSO] FROM [PRIVAVIA].[dbo].[TIPOSCURSOSSHERCO] where TCPENUSO = 0
             ORDER BY TCPNOMBRE", ConexionSYDANIA)
        Dim datCategorias As New SqlDataAdapter(queryCategorias)

        dtCategorias = New DataTable

        Try
            datCategorias.Fill(dtCategorias)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las categorías", MsgBoxStyle.Critical)
            ' On failure the combo stays unbound and PCat keeps 0.
            Return
        End Try

        With ComboBoxUnitarios
            .DataSource = dtCategorias
            .DisplayMember = "TCPNOMBRE"
            .ValueMember = "TCPIDCURSO"
            .SelectedIndex = -1
        End With
        ComboBoxUnitarios.Text = Convert.ToString(dtCategorias.Rows(0)("TCPNOMBRE"))

        PCat = Convert.ToString(dtCategorias.Rows(0)("TCPIDCURSO"))

    End Sub
    ''' <summary>
    ''' Inverts each row instead of checking all. An unset cell is Nothing, which CBool turns into
    ''' False, so the first click checks every row, and with rows A checked and B unchecked a click
    ''' gives A unchecked and B checked.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Seleccionar todos

        For Each row As DataGridViewRow In DataGridViewBase.Rows
            Dim selected = CBool(row.Cells("Sel").Value)
            If selected = True Then
                row.Cells("Sel").Value = False
            Else
                row.Cells("Sel").Value = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' Commits the click at once, so the cell's value matches the box the user sees.
    ''' </summary>
    Private Sub DataGridViewBase_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewBase.CellContentClick

        If e.ColumnIndex = DataGridViewBase.Columns("Sel").Index Then

            DataGridViewBase.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If

    End Sub
    Private Sub DataGridViewunit_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewunit.CellContentClick

        If e.ColumnIndex = DataGridViewunit.Columns("Sel2").Index Then

            DataGridViewunit.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Seleccionar todos

        For Each row As DataGridViewRow In DataGridViewunit.Rows
            Dim selected = CBool(row.Cells("Sel2").Value)
            If selected = True Then
                row.Cells("Sel2").Value = False
            Else
                row.Cells("Sel2").Value = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' Keeps left-grid rows whose name contains the typed text. Before the first refresh the table
    ''' is Nothing, and any exception from the filter is ignored, leaving the previous filter in
    ''' place.
    ''' </summary>
    Private Sub TextBoxBUnit_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBUnit.TextChanged
        Try
            dtUnitariosBase.DefaultView.RowFilter = "canombre LIKE '%" + TextBoxBUnit.Text + "%'"

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Together with the content-click handler, this commits every checkbox change before the
    ''' buttons read Sel.
    ''' </summary>
    Private Sub DataGridViewBase_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridViewBase.CurrentCellDirtyStateChanged
        If TypeOf DataGridViewBase.CurrentCell Is DataGridViewCheckBoxCell Then
            DataGridViewBase.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub DataGridViewunit_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridViewunit.CurrentCellDirtyStateChanged
        If TypeOf DataGridViewunit.CurrentCell Is DataGridViewCheckBoxCell Then
            DataGridViewunit.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Runs one update per checked left row. A failing update shows an error and returns, so
    ''' earlier rows stay updated and the grids are not reloaded.
    ''' </summary>
    Private Sub PictureBox4_Click_1(sender As Object, e As EventArgs) Handles PictureBox4.Click
        'Actualizar la categoría de varias yunitaria

        Cursor = Cursors.WaitCursor
        For Each row As DataGridViewRow In DataGridViewBase.Rows
            Dim selected = CBool(Convert.ToBoolean(row.Cells("Sel").Value))
            If selected = True Then
                ' Read by column name, so the inserted checkbox column does not change which cell
                ' is read.
                Dim ValueBase As Decimal = row.Cells("IDCATEGORIA").Value
                Dim updatestr = "update PRIVAVIA.dbo.EnlaceDptoCat set CodigoRiesgo = @Cat
                where IDCATEGORIA = @Valor "
                Dim updateSql As New SqlCommand(updatestr, ConexionSYDANIA)
                Dim consultaDat As New SqlDataAdapter(updateSql)
                Dim dtCheck2Act As New DataTable
                Try
                    ' PCat may hold the text from CargaCategorias or the combo's SelectedValue, so
                    ' it is passed as text either way.
                    updateSql.Parameters.AddWithValue("@Cat", Convert.ToString(PCat))
                    updateSql.Parameters.AddWithValue("@Valor", ValueBase)
                    consultaDat.Fill(dtCheck2Act)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la caregoría", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Return
                End Try
            End If
        Next
        Cursor = Cursors.Default
        MsgBox("categorías actualizadas con exito", MsgBoxStyle.Information)
        'Rellenar Datagrid

        RellenaDatagrid()

    End Sub

    ''' <summary>
    ''' Sets CodigoRiesgo to NULL for each checked right row, which moves those categories to the
    ''' left grid on reload. A failure stops the loop early and skips the reload, as in the assign
    ''' action.
    ''' </summary>
    Private Sub PictureBox5_Click_1(sender As Object, e As EventArgs) Handles PictureBox5.Click
        'Quitar la categoría de varios cursos

        Cursor = Cursors.WaitCursor
        For Each row As DataGridViewRow In DataGridViewunit.Rows
            Dim selected = CBool(Convert.ToBoolean(row.Cells("Sel2").Value))
            If selected = True Then
                Dim ValueBase As Decimal = row.Cells("IDCATEGORIA").Value
                Dim updatestr = "update PRIVAVIA.dbo.EnlaceDptoCat set CodigoRiesgo = NULL
                where IDCATEGORIA = @Valor "
                Dim updateSql As New SqlCommand(updatestr, ConexionSYDANIA)
                Dim consultaDat As New SqlDataAdapter(updateSql)
                Dim dtCheck2Act As New DataTable
                Try
                    updateSql.Parameters.AddWithValue("@Valor", ValueBase)
                    consultaDat.Fill(dtCheck2Act)
                Catch ex As Exception
                    MsgBox("No se ha podido eliminar el curso de la caregoría", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Return
                End Try
            End If
        Next
        Cursor = Cursors.Default
        MsgBox("categorías actualizadas con exito", MsgBoxStyle.Information)
        'Rellenar Datagrid

        RellenaDatagrid()
    End Sub

    ''' <summary>
    ''' The -1 reset done in CargaCategorias leaves PCat untouched, so only a real selection changes
    ''' it.
    ''' </summary>
    Private Sub ComboBoxUnitarios_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBoxUnitarios.SelectedIndexChanged
        If ComboBoxUnitarios.SelectedIndex <> -1 Then
            PCat = ComboBoxUnitarios.SelectedValue
        End If
    End Sub
End Class
