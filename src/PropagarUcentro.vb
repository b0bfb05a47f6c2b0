' Maintains unit-price rows with unit codes from 600 to 950 in two SQL Server tables: a template
' list in PRIVAVIA's UCENTROBASE2 and per-client rows in no3001's ucentr. On load it adds to the
' template every valuni code in that range that neither table holds yet, then loads the category
' list. The user picks company, delegation, client, client sub-centre and category, and each
' choice is stored in the fields Pemp, Pcen, Pcli, PSubC and PCat, which every query reads at the
' moment it runs. RellenaDatagrid shows the template in DataGridViewBase and the client's open
' rows in DataGridViewunit, each grid with a leading checkbox column. The picture-box handlers
' write the grids back: all template rows, ticked client rows, ticked template rows copied to the
' client, and ticked client rows deleted.
Imports System.Data.SqlClient

Public Class PropagarUcentro

    ''' <summary>
    ''' Scratch reference to whichever table a grid is bound to. It is pointed at the grid's current
    ''' DataSource just before a refill so that the old rows can be emptied first.
    ''' </summary>
    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' Checkbox columns named Sel and Sel2. They are built once and inserted again at index 0 of
    ''' DataGridViewBase and DataGridViewunit on every RellenaDatagrid, and the tick and write
    ''' handlers find them by these names.
    ''' </summary>
    Private celda As New DataGridViewCheckBoxColumn()
    Private celda2 As New DataGridViewCheckBoxColumn()
    ''' <summary>
    ''' Current company, delegation, client, client sub-centre and category codes. They are untyped,
    ''' so they hold numbers or strings as assigned. The queries pass them with &amp; "", so each
    ''' parameter is sent as text.
    ''' </summary>
    Dim Pemp = 1
    Dim Pcen = 1
    Dim Pcli = 0
    Dim PSubC = 1
    ''' <summary>
    ''' PCat starts at 0, and PictureBox4_Click refuses to insert while it is 0 or less.
    ''' CargaCategorias replaces it with the first category code when the categories load.
    ''' </summary>
    Dim PCat = 0
    ''' <summary>
    ''' ConexionSYDANIA is never opened here. SqlDataAdapter.Fill opens a closed connection for the call
    ''' and closes it again, and every command on this connection relies on that.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Only ListBox3VERF_Click uses this field. CompruebaValuniNuevo and RellenaDatagrid declare a
    ''' local connection of the same name that hides it.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Bound to ComboBoxUnitarios and searched by TextBoxCodUnit_KeyDown.
    ''' </summary>
    Dim dtCategorias As DataTable
    ''' <summary>
    ''' The template table shown in DataGridViewBase and filtered by TextBoxBUnit. Each
    ''' RellenaDatagrid replaces it with a new table.
    ''' </summary>
    Dim dtUnitariosBase As DataTable


    ''' <summary>
    ''' The order of the steps matters: the template table is completed before anything is shown,
    ''' the categories are bound next, and the company defaults are applied last.
    ''' </summary>
    Private Sub PropagarUcentro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30
        celda2.Name = "Sel2"
        celda2.HeaderText = "Sel"
        celda2.Width = 30

        ' Clears the selection before CargaCategorias binds the list and picks its own first
        ' entry.
        ComboBoxUnitarios.SelectedIndex = -1
        Cursor = Cursors.WaitCursor

        CompruebaValuniNuevo()
        CargaCategorias()

        Cursor = Cursors.Default

        ' Same company table as ComboBox6_SelectedIndexChanged. For example, HORECA gives Pemp 9
        ' and Pcen 8 and a two-item delegation list that starts at Barcelona, whose code is also
        ' 8. A company text not listed here leaves Pemp and Pcen at their starting value 1.
        Select Case ComboBoxPEmp.Text
            Case "ETT"
                Pemp = "1"
                LabelDel.Visible = True
                ComboBoxPcent.Visible = True
                ComboBoxPcent.Items.Clear()
                ComboBoxPcent.Items.Add("Madrid")
                ComboBoxPcent.Items.Add("Malaga")
                ComboBoxPcent.Items.Add("Sevilla")
                ComboBoxPcent.Items.Add("Bilbao")
                ComboBoxPcent.Items.Add("Barcelona")
                ComboBoxPcent.Items.Add("Valencia")
                ComboBoxPcent.Items.Add("Guadalajara")
                ComboBoxPcent.Text = "Madrid"
                Pcen = 1

            ' OUTSOURCING and RIARYS hide the delegation picker and fix Pcen at 1. The picker's
            ' items are not cleared; only its text is set.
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

            Case "RIARYS"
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


    End Sub

    ''' <summary>
    ''' Reloads both grids for the chosen client. A client code in TextBox11VERF is required.
    ''' </summary>
    Private Sub PictureBox2CCF_Click(sender As Object, e As EventArgs) Handles PictureBox2CCF.Click

        If TextBox11VERF.Text = "" Then ' TextBox11VERF para cliente
            MsgBox("Falta poner el cliente", MsgBoxStyle.Information)
            Cursor = Cursors.Default
            Return
        End If


        ' Maps the delegation name to its code, for example Bilbao to 48 and Valencia to 46. Any
        ' other text falls to Case Else and leaves Pcen as it was. The same table is repeated in
        ' RellenaDatagrid, PictureBox4_Click, PictureBox5_Click and
        ' ComboBoxPcent_SelectedIndexChanged, so a new delegation has to be added to each of them.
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

            Case Else

        End Select

        RellenaDatagrid()
    End Sub

    ''' <summary>
    ''' Completes the template. It reads each valuni code from 600 to 950 that appears neither in
    ''' ucentr nor in UCENTROBASE2 and inserts one template row for each code. An insert that fails
    ''' is reported with its code, and the loop goes on with the next code. The function returns
    ''' Nothing whether or not any codes were found.
    ''' </summary>
    Private Function CompruebaValuniNuevo()

        Dim Cadena As String = AsignacionVariables.CadenaConexionPrivavia
        Dim ConexionPrivavia As New SqlConnection(Cadena)

        ' The read uses the local Privavia connection, which is opened and closed here by hand.
        ' The inserts go through ConexionSYDANIA and name the privavia database in full.
        ConexionPrivavia.Open()

        Dim ConsultaSQL As String = "SELECT * FROM [no3001].[dbo].valuni where vucodigo not in (select utunitario from [no3001].[dbo].ucentr) and (vucodigo >= 600 and vucodigo <= 950)
        and vucodigo not in (select utunitario from PRIVAVIA.[dbo].UCENTROBASE2) and (vucodigo >= 600 and vucodigo <= 950)"

        Dim comando As New SqlCommand(ConsultaSQL, ConexionPrivavia)
        Dim adaptador As New SqlDataAdapter(comando)
        Dim dtResultados As New DataTable

        ' At load DataGridViewBase has no source yet, so dtLimpia2 is Nothing and nothing is
        ' cleared.
        dtLimpia2 = DataGridViewBase.DataSource
        If Not dtLimpia2 Is Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        adaptador.Fill(dtResultados)
        ConexionPrivavia.Close()

        If dtResultados.Rows.Count > 0 Then
            For i As Integer = 0 To dtResultados.Rows.Count - 1

                ' The seed values are all zero. A new code therefore enters the template with
                ' value 0, increase 0 and indemnity 0 until someone edits it and saves with
                ' PictureBox1.
                Dim tipo As Decimal = 0
                Dim valor As Decimal = 0
                Dim dem As Decimal = 0

                Dim unitario As String = Convert.ToString(dtResultados.Rows(i).Item("vucodigo"))


                ' The new row gets zero value, zero increase and zero indemnity, 'T' as tiposal
                ' and 'S' as propio. utfinicio is the current date without the time of day.
                Dim consulta = "insert into [privavia].[dbo].[UCENTROBASE2] ([uttiposal],[utunitario],[utfinicio],[utvalor],[utconcfact],[utporinc],[utimpcpd],[utimplab],[utpropio],[utporindemn])
                        values ('T',@unitario ,@Fecha,@Valor,'0',@tipo,'N','N','S',@dem)"


                Dim Commando As New SqlCommand(consulta, ConexionSYDANIA)
                Dim adaptadorUc As New SqlDataAdapter(Commando)
                Dim DtUc As New DataTable

                Try
                    Commando.Parameters.AddWithValue("@unitario", unitario)
                    Commando.Parameters.AddWithValue("@Fecha", Date.Today)
                    Commando.Parameters.AddWithValue("@Valor", valor)
                    Commando.Parameters.AddWithValue("@Tipo", tipo)
                    Commando.Parameters.AddWithValue("@dem", dem)
                    ' Fill runs the INSERT. The INSERT returns no rows, so DtUc stays empty and
                    ' only serves to execute the command.
                    adaptadorUc.Fill(DtUc)


                Catch ex As Exception
                    MsgBox("No se ha podido insertar, codigo: " + unitario + vbLf + ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                End Try


            Next

            Return Nothing


        End If

    End Function

    ''' <summary>
    ''' Reloads both grids from the database. The first query returns the whole template table. The
    ''' second returns the client's rows for Pemp, Pcen, Pcli and PSubC that have no end date and a
    ''' unit code from 600 to 950, ordered by category and then code. Both grids are rebuilt from
    ''' scratch, so unsaved edits and ticks are lost.
    ''' </summary>
    Private Function RellenaDatagrid()

        Cursor = Cursors.WaitCursor

        Dim Cadena As String = AsignacionVariables.CadenaConexionPrivavia
        Dim ConexionPrivavia As New SqlConnection(Cadena)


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

            Case Else

        End Select


        ConexionPrivavia.Open()


        ' The LEFT JOIN keeps template rows whose code has no valuni entry. Their vunombre is
        ' null.
        Dim ConsultaSQL As String = "SELECT [uttiposal],[utunitario],vunombre,[utfinicio],[utvalor],[utconcfact]
        ,[utporinc],[utpropio],[utporindemn],[utimpcpd],[utimplab]
        FROM [PRIVAVIA].[dbo].[UCENTROBASE2]
        LEFT JOIN NO3001.DBO.valuni ON utunitario = vucodigo
        ORDER BY utunitario"

        Dim comando As New SqlCommand(ConsultaSQL, ConexionPrivavia)

        Dim adaptador As New SqlDataAdapter(comando)
        dtUnitariosBase = New DataTable

        ' Empties the rows of the table currently shown before the new table is bound.
        dtLimpia2 = DataGridViewBase.DataSource
        If Not dtLimpia2 Is Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        adaptador.Fill(dtUnitariosBase)


        DataGridViewBase.Columns.Clear() ' PAra que no se fastidie el datagrid y le añado las otras columnas
        DataGridViewBase.DataSource = dtUnitariosBase
        ' The checkbox column goes in after binding, so the data columns move to indexes 1 to 11
        ' in the order of the SELECT list. The header settings below depend on that order:
        ' uttiposal is at 1 and utimplab at 11.
        DataGridViewBase.Columns.Insert(0, celda)


        ' Shows how many template rows there are. LabelAsig2 does the same for the client grid.
        LabelBase.Text = dtUnitariosBase.Rows.Count

        DataGridViewBase.Columns(1).HeaderText = "Tiposal" ' Coger los nombres tal cual los nombres de la BBDD y se los pongo yo para que sea mas visual y corto
        DataGridViewBase.Columns(1).Width = 45

        DataGridViewBase.Columns(2).HeaderText = "unitario"
        DataGridViewBase.Columns(2).Width = 45

        DataGridViewBase.Columns(3).HeaderText = "Nombre"
        DataGridViewBase.Columns(3).Width = 250

        DataGridViewBase.Columns(4).HeaderText = "Inicio"
        DataGridViewBase.Columns(4).Width = 80

        DataGridViewBase.Columns(5).HeaderText = "Valor"
        DataGridViewBase.Columns(5).Width = 55

        DataGridViewBase.Columns(6).HeaderText = "Fact"
        DataGridViewBase.Columns(6).Width = 50

        DataGridViewBase.Columns(7).HeaderText = "% Incr"
        DataGridViewBase.Columns(7).Width = 45

        DataGridViewBase.Columns(8).HeaderText = "Propio"
        DataGridViewBase.Columns(8).Width = 40

        DataGridViewBase.Columns(9).HeaderText = "% Ind"
        DataGridViewBase.Columns(9).Width = 40

        DataGridViewBase.Columns(10).HeaderText = "Imp CPD"
        DataGridViewBase.Columns(10).Width = 40

        DataGridViewBase.Columns(11).HeaderText = "Imp Lab"
        DataGridViewBase.Columns(11).Width = 40

        ' The column aliases matter. PictureBox2_Click and PictureBox5_Click read the client grid
        ' back through the names Cat, Tip, unitario, val, fac and Fin.
        Dim ConsultaSQL2 = "SELECT [utcategoria] as Cat,[uttiposal] as Tip,[utunitario] as unitario,vunombre as Nombre,[utfinicio],[utffinal] as Fin,[utvalor] as val
        ,[utconcfact] as fac,[utporinc],[utpropio],[utporindemn],[utimpcpd],[utimplab]
        FROM [no3001].[dbo].[ucentr]
        LEFT JOIN NO3001.DBO.valuni ON utunitario = vucodigo
        where utempresa = @emp and utcentro = @cen and utcliente = @cli and utffinal is null and utcencli = @subc
         and (vucodigo >= 600 and vucodigo <= 950)
        order by utcategoria,utunitario"

        Dim comando2 As New SqlCommand(ConsultaSQL2, ConexionPrivavia)
        ' Before a client is chosen Pcli is 0, and PSubC stays 1 until a sub-centre is picked, so
        ' the query then looks for client 0.
        comando2.Parameters.AddWithValue("@emp", Pemp & "")
        comando2.Parameters.AddWithValue("@cen", Pcen & "")
        comando2.Parameters.AddWithValue("@cli", Pcli & "")
        comando2.Parameters.AddWithValue("@subc", PSubC & "")
        Dim adaptador2 As New SqlDataAdapter(comando2)
        Dim dtResultados2 As New DataTable

        dtLimpia2 = DataGridViewunit.DataSource
        If Not dtLimpia2 Is Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        adaptador2.Fill(dtResultados2)
        ConexionPrivavia.Close()

        DataGridViewunit.Columns.Clear() ' PAra que no se fastidie el datagrid y le añado las otras columnas

        DataGridViewunit.DataSource = dtResultados2

        ' Sel2 goes in at index 0 after binding, in the same way as Sel in the template grid.
        DataGridViewunit.Columns.Insert(0, celda2)


        LabelAsig2.Text = dtResultados2.Rows.Count

        Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Loads the categories whose code is above 0, ordered by name, into ComboBoxUnitarios and
    ''' preselects the first one. If the read fails, it shows a message and returns, leaving the
    ''' combo unbound and PCat unchanged.
    ''' </summary>
    Private Sub CargaCategorias()

        Dim comando As New SqlCommand("SELECT [cacodigo],[canombre] 
             FROM [no3001].[dbo].[catego] 
             WHERE cacodigo > 0 
             ORDER BY canombre", ConexionSYDANIA)

        Dim adaptador As New SqlDataAdapter(comando)

        dtCategorias = New DataTable

        Try
            adaptador.Fill(dtCategorias)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar las categorías", MsgBoxStyle.Critical)
            Return
        End Try


        With ComboBoxUnitarios
            .DataSource = dtCategorias
            .DisplayMember = "canombre"
            .ValueMember = "cacodigo"
            ' The index is cleared first. The first category is then put in place through Text,
            ' TextBoxCodUnit and PCat directly, so PCat holds a code even though the user has not
            ' picked an item.
            .SelectedIndex = -1
        End With


        ' Rows(0) needs at least one category row in the result.
        ComboBoxUnitarios.Text = Convert.ToString(dtCategorias.Rows(0).Item("canombre"))
        TextBoxCodUnit.Text = Convert.ToString(dtCategorias.Rows(0).Item("cacodigo"))


        ' PCat receives the code as text. The later PCat <= 0 test in PictureBox4_Click compares
        ' it as a number.
        PCat = Convert.ToString(dtCategorias.Rows(0).Item("cacodigo"))


    End Sub


    ''' <summary>
    ''' Inverts the tick of every template row. An empty cell converts to False in the Boolean, so a
    ''' row that was never ticked becomes ticked.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        For Each fila As DataGridViewRow In DataGridViewBase.Rows

            Dim SelCheck As Boolean = fila.Cells("Sel").Value


            If SelCheck Then
                fila.Cells("Sel").Value = False
            Else
                fila.Cells("Sel").Value = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' Applies the chosen company. It sets Pemp, shows or hides the delegation picker, refills the
    ''' picker with the delegations that company uses, and sets a default delegation and Pcen. For
    ''' example, ALDETALLE gives Pemp 5, four delegations, and Madrid with Pcen 1.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPEmp.SelectedIndexChanged

        Select Case ComboBoxPEmp.Text
            Case "ETT"
                Pemp = "1"
                LabelDel.Visible = True
                ComboBoxPcent.Visible = True
                ComboBoxPcent.Items.Clear()
                ComboBoxPcent.Items.Add("Madrid")
                ComboBoxPcent.Items.Add("Malaga")
                ComboBoxPcent.Items.Add("Sevilla")
                ComboBoxPcent.Items.Add("Bilbao")
                ComboBoxPcent.Items.Add("Barcelona")
                ComboBoxPcent.Items.Add("Valencia")
                ComboBoxPcent.Items.Add("Guadalajara")
                ComboBoxPcent.Text = "Madrid"
                Pcen = 1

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

            Case "RIARYS"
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
    ''' Keeps Pcen in step with the delegation picker, so the client searches and the grid queries
    ''' use the delegation shown.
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

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Searches clients by name once more than two characters are typed. Typing abc runs the query
    ''' with %abc%, while ab does nothing. Only unblocked clients of Pemp and Pcen are listed, and
    ''' each change to the text beyond two characters runs the query again.
    ''' </summary>
    Private Sub TextBox8VERF_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VERF.TextChanged

        If Len(TextBox8VERF.Text) > 2 Then
            Cursor = Cursors.Default
            ListBox3VERF.Visible = True
            TopMost = True

            Dim vConsulta5 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES
                                    WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @emp AND CLCENTRO = @cen 
                                    AND CLNOMBRE  LIKE @nombre ORDER BY CLNOMBRE", ConexionSYDANIA)
            vConsulta5.Parameters.AddWithValue("@emp", Pemp & "")
            vConsulta5.Parameters.AddWithValue("@cen", Pcen & "")
            vConsulta5.Parameters.AddWithValue("@nombre", "%" & TextBox8VERF.Text & "%")
            Dim vData_Table5 As New DataTable
            Dim vAdaptador5 As New SqlDataAdapter(vConsulta5)

            Try
                vAdaptador5.Fill(vData_Table5)
            Catch ex As Exception
                MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End Try

            ' The list shows names and carries client codes, which ListBox3VERF_Click reads
            ' through SelectedValue.
            With ListBox3VERF
                .DataSource = vData_Table5
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Takes the clicked client. It reloads the client with its company and delegation, writes the
    ''' name and code into the two text boxes and hides the list, then loads the client's
    ''' sub-centres into ComboBox3VPETT. If the lookup finds no row, it returns before touching the
    ''' text boxes.
    ''' </summary>
    Private Sub ListBox3VERF_Click(sender As Object, e As EventArgs) Handles ListBox3VERF.Click

        Pcli = ListBox3VERF.SelectedValue

        ' The inner join with cencli returns one row per sub-centre, and only the first row's name
        ' and code are used. A client with no cencli row gives an empty result and ends the
        ' handler.
        Dim vConsulta3 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @emp AND CLCENTRO = @cen", ConexionPrivavia)
        vConsulta3.Parameters.AddWithValue("@cli", Pcli & "")
        vConsulta3.Parameters.AddWithValue("@emp", Pemp & "")
        vConsulta3.Parameters.AddWithValue("@cen", Pcen & "")
        Dim vData_Table3 As New DataTable
        Dim vAdaptador3 As New SqlDataAdapter(vConsulta3)

        Try
            vAdaptador3.Fill(vData_Table3)
        Catch ex As Exception
            MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Return
        End Try

        If vData_Table3.Rows.Count = 0 Then
            Return
        End If

        TextBox8VERF.Text = Convert.ToString(vData_Table3.Rows(0).Item("CLNOMBRE"))

        TextBox11VERF.Text = Convert.ToString(vData_Table3.Rows(0).Item("CLCODIGO"))
        ListBox3VERF.Visible = False

        Pcli = Convert.ToString(vData_Table3.Rows(0).Item("CLCODIGO"))

        If vData_Table3.Rows.Count > 0 Then


            ' Loads the client's sub-centres that are not blocked. The long list of CCLNOMBRE
            ' conditions leaves out sub-centres by their exact literal names or the two LIKE
            ' patterns.
            Dim vConsulta4 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @emp AND CLCENTRO = @cen ) AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
            vConsulta4.Parameters.AddWithValue("@cli", Pcli & "")
            vConsulta4.Parameters.AddWithValue("@emp", Pemp & "")
            vConsulta4.Parameters.AddWithValue("@cen", Pcen & "")
            Dim vData_Table4 As New DataTable
            Dim vAdaptador4 As New SqlDataAdapter(vConsulta4)

            Try
                vAdaptador4.Fill(vData_Table4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End Try


            ' DataSource is cleared first because the Items collection cannot be changed while a
            ' data source is bound.
            ComboBox3VPETT.DataSource = Nothing
            ComboBox3VPETT.Items.Clear()
            With ComboBox3VPETT
                .DataSource = vData_Table4
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Text = ""
            End With

            ' If sub-centres were found, the first one is shown by name. If none were found, the
            ' picker stays empty.
            If vData_Table4.Rows.Count > 0 Then
                ComboBox3VPETT.Text = Convert.ToString(vData_Table4.Rows(0).Item("CCLNOMBRE"))
            End If

        End If
    End Sub


    ''' <summary>
    ''' Looks up a client by the code typed in TextBox11VERF when Enter is pressed. If no unblocked
    ''' client matches, Rows(0) throws and the outer Catch reports that the client is blocked or
    ''' does not exist. On success it fills in the name, sets Pcli, loads the sub-centres as
    ''' ListBox3VERF_Click does, and moves the focus to the name box.
    ''' </summary>
    Private Sub TextBox11VERF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VERF.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            Cursor = Cursors.WaitCursor

            ' An empty code keeps the focus in the code box and swallows the Enter.
            If TextBox11VERF.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox11VERF
            Else

                Try

                    Dim vConsulta As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES 
                        WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @emp AND CLCENTRO = @cen 
                        AND CLCODIGO = @cod ", ConexionSYDANIA)
                    vConsulta.Parameters.AddWithValue("@emp", Pemp & "")
                    vConsulta.Parameters.AddWithValue("@cen", Pcen & "")
                    vConsulta.Parameters.AddWithValue("@cod", TextBox11VERF.Text)
                    Dim vData_Table As New DataTable
                    Dim vAdaptador As New SqlDataAdapter(vConsulta)
                    Try
                        vAdaptador.Fill(vData_Table)
                    Catch ex As Exception
                        MsgBox("No se ha podido encontrar el cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Return
                    End Try

                    TextBox8VERF.Text = Convert.ToString(vData_Table.Rows(0).Item("CLNOMBRE"))

                    Pcli = Convert.ToString(vData_Table.Rows(0).Item("CLCODIGO"))

                    If vData_Table.Rows.Count > 0 Then

                        Dim vConsulta2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @emp AND CLCENTRO = @cen ) AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
                        vConsulta2.Parameters.AddWithValue("@cli", Pcli & "")
                        vConsulta2.Parameters.AddWithValue("@emp", Pemp & "")
                        vConsulta2.Parameters.AddWithValue("@cen", Pcen & "")
                        Dim vData_Table2 As New DataTable
                        Dim vAdaptador2 As New SqlDataAdapter(vConsulta2)

                        Try
                            vAdaptador2.Fill(vData_Table2)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Return
                        End Try


                        ComboBox3VPETT.DataSource = Nothing
                        ComboBox3VPETT.Items.Clear()
                        With ComboBox3VPETT
                            .DataSource = vData_Table2
                            .DisplayMember = "CCLNOMBRE"
                            .ValueMember = "cclCENTROCLIENTE"
                            .Text = ""
                        End With

                        If vData_Table2.Rows.Count > 0 Then
                            ComboBox3VPETT.Text = Convert.ToString(vData_Table2.Rows(0).Item("CCLNOMBRE"))
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Cursor = Cursors.Default
                    Return
                End Try


                Cursor = Cursors.Default
                e.Handled = True
                Me.ActiveControl = TextBox8VERF
            End If

        End If
        ' This runs for every key press, so any keystroke in the code box hides the suggestion
        ' list.
        ListBox3VERF.Visible = False

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes every row of the template grid back to UCENTROBASE2, ticked or not, matching each row
    ''' by utunitario. The first row that fails stops the loop with a message. Rows saved before it
    ''' stay saved, because each UPDATE runs on its own.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Actualizar valores del datagrid 'DataGridViewBase'

        Cursor = Cursors.WaitCursor

        For Each fila As DataGridViewRow In DataGridViewBase.Rows

            Dim Valor As Decimal
            Dim Tipo As Decimal
            Dim dem As Decimal


            ' The three numeric columns are converted to Decimal before binding, so they are sent
            ' as numbers. The other columns go as text.
            Valor = fila.Cells("utvalor").Value
            Tipo = fila.Cells("utporinc").Value
            dem = fila.Cells("utporindemn").Value

            Dim consulta = "update [privavia].[dbo].[UCENTROBASE2] set [utfinicio] = @finicio
      ,[utvalor] = @Valor
        ,[uttiposal] = @tiposal
      ,[utconcfact] = @concfact
      ,[utporinc] = @Tipo
      ,[utimpcpd] = @impcpd
      ,[utimplab] = @implab
      ,[utpropio] = @propio
      ,[utporindemn] = @dem
      where [utunitario] = @unitario"

            Dim Commando As New SqlCommand(consulta, ConexionSYDANIA)
            Dim adaptadorUc As New SqlDataAdapter(Commando)
            Dim DtUc As New DataTable

            Try
                ' Cell values become strings through & "", so a null cell is sent as an empty
                ' string.
                Commando.Parameters.AddWithValue("@finicio", fila.Cells("utfinicio").Value & "")
                Commando.Parameters.AddWithValue("@tiposal", fila.Cells("uttiposal").Value & "")
                Commando.Parameters.AddWithValue("@concfact", fila.Cells("utconcfact").Value & "")
                Commando.Parameters.AddWithValue("@impcpd", fila.Cells("utimpcpd").Value & "")
                Commando.Parameters.AddWithValue("@implab", fila.Cells("utimplab").Value & "")
                Commando.Parameters.AddWithValue("@propio", fila.Cells("utpropio").Value & "")
                Commando.Parameters.AddWithValue("@unitario", fila.Cells("utunitario").Value & "")
                Commando.Parameters.AddWithValue("@Valor", Valor)
                Commando.Parameters.AddWithValue("@Tipo", Tipo)
                Commando.Parameters.AddWithValue("@dem", dem)
                adaptadorUc.Fill(DtUc)


            Catch ex As Exception
                MsgBox("No se ha podido actualizar la base", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End Try

        Next

        Cursor = Cursors.Default
        MsgBox("Base actualizada con exito", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Saves edits to the ticked client rows in ucentr. Each UPDATE matches company, delegation,
    ''' client, sub-centre, and the row's category and code, and only rows still open with no end
    ''' date. If the row has an end date in Fin, that date is checked against the start date and
    ''' written too. The next RellenaDatagrid then leaves the row out, because the grid lists only
    ''' open rows.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Actualizar Datagrid 'DataGridViewunit'
        Cursor = Cursors.WaitCursor

        For Each fila As DataGridViewRow In DataGridViewunit.Rows

            Dim SelCheck As Boolean = fila.Cells("Sel2").Value
            Dim valor2 As Decimal
            Dim Tipo As Decimal
            Dim dem As Decimal

            If SelCheck Then

                valor2 = fila.Cells("val").Value
                Tipo = fila.Cells("utporinc").Value
                dem = fila.Cells("utporindemn").Value
                Dim Fin As String = ""

                ' Both dates are taken from the first ten characters of each value's text, so the
                ' time of day is ignored when the text starts with the date. An end date before
                ' the start date stops the whole save at that row.
                If fila.Cells("Fin").Value IsNot DBNull.Value Then

                    Dim Fin2 As Date = Mid(fila.Cells("Fin").Value, 1, 10)
                    Dim Inico2 As Date = Mid(fila.Cells("utfinicio").Value, 1, 10)

                    If Fin2 < Inico2 Then
                        MsgBox("Fecha fin no valida", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Return
                    End If

                    ' The SET clause takes this fixed fragment, and the @fin parameter is added
                    ' only when the fragment is present, so the two must change together.
                    Fin = ",[utffinal] = @fin"

                End If


                Dim consulta2 = "update [no3001].[dbo].[ucentr] set [utfinicio] = @finicio
      " & Fin & "
      ,[uttiposal] = @tiposal
      ,[utvalor] = @Valor
      ,[utconcfact] = @concfact
      ,[utporinc] = @Tipo
      ,[utimpcpd] = @impcpd
      ,[utimplab] = @implab
      ,[utpropio] = @propio
      ,[utporindemn] = @dem
      where [utempresa] = @emp and [utcentro] = @cen and [utcliente] = @cli and [utcencli] = @subc and [utcategoria] = @cat
      and [utunitario] = @unitario and utffinal is null"


                Dim Commando2 As New SqlCommand(consulta2, ConexionSYDANIA)
                Dim adaptadorUc2 As New SqlDataAdapter(Commando2)
                Dim DtUc2 As New DataTable

                Try
                    Commando2.Parameters.AddWithValue("@finicio", fila.Cells("utfinicio").Value & "")
                    If Fin <> "" Then
                        Commando2.Parameters.AddWithValue("@fin", fila.Cells("Fin").Value & "")
                    End If
                    Commando2.Parameters.AddWithValue("@tiposal", fila.Cells("tip").Value & "")
                    Commando2.Parameters.AddWithValue("@concfact", fila.Cells("fac").Value & "")
                    Commando2.Parameters.AddWithValue("@impcpd", fila.Cells("utimpcpd").Value & "")
                    Commando2.Parameters.AddWithValue("@implab", fila.Cells("utimplab").Value & "")
                    Commando2.Parameters.AddWithValue("@propio", fila.Cells("utpropio").Value & "")
                    Commando2.Parameters.AddWithValue("@emp", Pemp & "")
                    Commando2.Parameters.AddWithValue("@cen", Pcen & "")
                    Commando2.Parameters.AddWithValue("@cli", Pcli & "")
                    Commando2.Parameters.AddWithValue("@subc", PSubC & "")
                    ' Category and code come from the row, not from PCat, so each row is updated
                    ' under the category it is listed with.
                    Commando2.Parameters.AddWithValue("@cat", fila.Cells("cat").Value & "")
                    Commando2.Parameters.AddWithValue("@unitario", fila.Cells("unitario").Value & "")
                    Commando2.Parameters.AddWithValue("@Valor", valor2)
                    Commando2.Parameters.AddWithValue("@Tipo", Tipo)
                    Commando2.Parameters.AddWithValue("@dem", dem)
                    adaptadorUc2.Fill(DtUc2)


                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    ' A failure ends the loop. Rows updated before it stay updated.
                    Return
                End Try

            End If
        Next

        Cursor = Cursors.Default
        MsgBox("Ucentro del cliente actualizado con exito", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Copies each ticked template row into ucentr for the chosen company, delegation, client,
    ''' sub-centre and the category in PCat. A row is skipped with a message when ucentr already has
    ''' that category and code for the same client and sub-centre with no end date or an end date
    ''' not yet passed. After the loop, both grids are reloaded and the name filter box is cleared.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click


        'Verde
        If PCat <= 0 Then
            MsgBox("Selecciona una categoria valida", MsgBoxStyle.Information)
            Return
        End If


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

            Case Else

        End Select


        Cursor = Cursors.WaitCursor

        For Each fila As DataGridViewRow In DataGridViewBase.Rows

            Dim SelCheck As Boolean = fila.Cells("Sel").Value

            If SelCheck Then

                Dim consulta001 As String = "SELECT COUNT(*) as cuantos FROM [no3001].[dbo].[ucentr]  where [utempresa] = @emp and [utcentro] = @cen and [utcliente] = @cli and [utcencli] = @subc 
                and [utcategoria] = @cat
                and [utunitario] = @unitario and (utffinal is null or utffinal >= getdate())"

                Dim Commando001 As New SqlCommand(consulta001, ConexionSYDANIA)
                Commando001.Parameters.AddWithValue("@emp", Pemp & "")
                Commando001.Parameters.AddWithValue("@cen", Pcen & "")
                Commando001.Parameters.AddWithValue("@cli", Pcli & "")
                Commando001.Parameters.AddWithValue("@subc", PSubC & "")
                Commando001.Parameters.AddWithValue("@cat", PCat & "")
                Commando001.Parameters.AddWithValue("@unitario", fila.Cells("utunitario").Value & "")
                Dim adaptador001 As New SqlDataAdapter(Commando001)
                Dim dtResultado001 As New DataTable

                ' COUNT(*) returns exactly one row, so Rows(0) is present.
                adaptador001.Fill(dtResultado001)

                Dim Cuantos As Integer = Convert.ToInt32(dtResultado001.Rows(0).Item("cuantos"))

                If Cuantos > 0 Then
                    ' A duplicate only shows a message, and the loop goes on with the next ticked
                    ' row.
                    MessageBox.Show("¡El registro ya existe!, codigo: " & PCat & " - " & fila.Cells("utunitario").Value & "") ' Muestra un cuadro de mensaje
                Else

                    Dim Valor As Decimal
                    Dim Tipo As Decimal
                    Dim dem As Decimal


                    Valor = fila.Cells("utvalor").Value
                    Tipo = fila.Cells("utporinc").Value
                    dem = fila.Cells("utporindemn").Value

                    Dim consulta = "insert into [no3001].[dbo].[ucentr] ([utempresa],[utcentro],[utcliente],[utcencli],[utcategoria],[uttiposal],[utunitario],[utfinicio]
                        ,[utvalor],[utconcfact],[utporinc],[utimpcpd],[utimplab],[utpropio],[utporindemn])
                        values (@emp,@cen,@cli,@subc,@cat,@tiposal,@unitario
                        ,@finicio,@Valor,@concfact,@tipo,@impcpd
                        ,@implab,@propio,@dem)"

                    Dim Commando As New SqlCommand(consulta, ConexionSYDANIA)
                    Dim adaptadorUc As New SqlDataAdapter(Commando)
                    Dim DtUc As New DataTable

                    Try
                        Commando.Parameters.AddWithValue("@emp", Pemp & "")
                        Commando.Parameters.AddWithValue("@cen", Pcen & "")
                        Commando.Parameters.AddWithValue("@cli", Pcli & "")
                        Commando.Parameters.AddWithValue("@subc", PSubC & "")
                        Commando.Parameters.AddWithValue("@cat", PCat & "")
                        Commando.Parameters.AddWithValue("@tiposal", fila.Cells("uttiposal").Value & "")
                        Commando.Parameters.AddWithValue("@unitario", fila.Cells("utunitario").Value & "")
                        ' The start date is the first ten characters of the template row's
                        ' utfinicio text, which drops the time part when the text starts with the
                        ' date.
                        Commando.Parameters.AddWithValue("@finicio", Mid(fila.Cells("utfinicio").Value, 1, 10))
                        Commando.Parameters.AddWithValue("@concfact", fila.Cells("utconcfact").Value & "")
                        Commando.Parameters.AddWithValue("@impcpd", fila.Cells("utimpcpd").Value & "")
                        Commando.Parameters.AddWithValue("@implab", fila.Cells("utimplab").Value & "")
                        Commando.Parameters.AddWithValue("@propio", fila.Cells("utpropio").Value & "")
                        Commando.Parameters.AddWithValue("@Valor", Valor)
                        Commando.Parameters.AddWithValue("@Tipo", Tipo)
                        Commando.Parameters.AddWithValue("@dem", dem)
                        adaptadorUc.Fill(DtUc)


                    Catch ex As Exception
                        MsgBox("No se ha podido insertar, codigo: " & PCat & " - " & fila.Cells("utunitario").Value & "" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        ' A failed insert ends the whole copy. Rows inserted before it remain, and
                        ' the grids are not reloaded.
                        Return
                    End Try

                End If

            End If
        Next

        ' The reload builds a new dtUnitariosBase. Clearing TextBoxBUnit afterwards runs its
        ' filter handler against that new table.
        RellenaDatagrid()

        TextBoxBUnit.Text = ""

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the ticked client rows from ucentr after a Yes/No confirmation. Each DELETE matches
    ''' the current company, delegation, client and sub-centre, the row's category and code, and
    ''' only rows with no end date or an end date not yet passed.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        'Rojo

        Dim Mensaje As String

        Mensaje = "¿Seguro que quieres eliminar los registros seleccionados?"

        Dim Respuesta As MsgBoxResult = MsgBox(Mensaje, vbYesNo)

        ' Answering No leaves both the database and the grids untouched.
        If Respuesta = vbNo Then
            Return
        End If

        Cursor = Cursors.WaitCursor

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

            Case Else

        End Select


        For Each fila As DataGridViewRow In DataGridViewunit.Rows

            Dim SelCheck As Boolean = fila.Cells("Sel2").Value

            If SelCheck Then

                Dim consulta2 As String = "delete FROM [no3001].[dbo].[ucentr]  where [utempresa] = @emp and [utcentro] = @cen and [utcliente] = @cli and [utcencli] = @subc 
                and [utcategoria] = @cat
                and [utunitario] = @unitario and (utffinal is null or utffinal >= getdate())"

                Dim Commando2 As New SqlCommand(consulta2, ConexionSYDANIA)
                Commando2.Parameters.AddWithValue("@emp", Pemp & "")
                Commando2.Parameters.AddWithValue("@cen", Pcen & "")
                Commando2.Parameters.AddWithValue("@cli", Pcli & "")
                Commando2.Parameters.AddWithValue("@subc", PSubC & "")
                ' The category comes from the row, so rows of different categories can be deleted
                ' in one pass.
                Commando2.Parameters.AddWithValue("@cat", fila.Cells("cat").Value & "")
                Commando2.Parameters.AddWithValue("@unitario", fila.Cells("unitario").Value & "")
                Dim adaptador2 As New SqlDataAdapter(Commando2)
                Dim dtResultado2 As New DataTable

                Try
                    adaptador2.Fill(dtResultado2)

                Catch ex As Exception
                    MsgBox("No se ha podido Eliminar, codigo: " & fila.Cells("cat").Value & " - " & fila.Cells("unitario").Value & "" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    ' The first failure ends the loop. Rows deleted before it stay deleted, and
                    ' the grids are not reloaded.
                    Return
                End Try

            End If

        Next

        MsgBox("Registros eliminados con exito")

        RellenaDatagrid()

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Commits a click on a Sel checkbox at once. Without the commit the cell stays in edit mode
    ''' and its Value keeps the old tick, which the loops that read Sel would then see.
    ''' </summary>
    Private Sub DataGridViewBase_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewBase.CellContentClick
        ' Lógica para manejar el clic en el Datagrid 'DataGridViewBase'

        If e.ColumnIndex = DataGridViewBase.Columns("Sel").Index Then
            ' Hacer cambios en la columna "Sel"
            DataGridViewBase.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    ''' <summary>
    ''' Commits Sel2 clicks at once in the client grid, as the template grid does for Sel.
    ''' </summary>
    Private Sub DataGridViewunit_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewunit.CellContentClick
        ' Lógica para manejar el clic en el Datagrid 'DataGridViewunit'

        If e.ColumnIndex = DataGridViewunit.Columns("Sel2").Index Then

            DataGridViewunit.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If

    End Sub

    ''' <summary>
    ''' Tracks the chosen category: PCat and TextBoxCodUnit take the item's code. With no item
    ''' selected, at index -1, both keep their previous values.
    ''' </summary>
    Private Sub ComboBoxUnitarios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxUnitarios.SelectedIndexChanged
        If ComboBoxUnitarios.SelectedIndex >= 0 Then
            PCat = ComboBoxUnitarios.SelectedValue
            TextBoxCodUnit.Text = ComboBoxUnitarios.SelectedValue.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Inverts every tick in the client grid, as Button1 does for the template grid.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For Each fila As DataGridViewRow In DataGridViewunit.Rows

            Dim SelCheck As Boolean = fila.Cells("Sel2").Value


            If SelCheck Then
                fila.Cells("Sel2").Value = False
            Else
                fila.Cells("Sel2").Value = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' Selects a category by the code typed in TextBoxCodUnit when Enter is pressed. The text is
    ''' trimmed and must parse as an integer. For example, " 12 " becomes 12 and is looked up in
    ''' dtCategorias with the filter caCodigo = 12. A code not in the list clears the combo
    ''' selection, and PCat keeps its previous value.
    ''' </summary>
    Private Sub TextBoxCodUnit_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxCodUnit.KeyDown
        If e.KeyCode = Keys.Enter Then

            e.Handled = True
            ' Suppressing the key stops the Enter from reaching the text box.
            e.SuppressKeyPress = True

            Dim codigoIngresado As Integer
            If Not Integer.TryParse(TextBoxCodUnit.Text.Trim(), codigoIngresado) Then
                MsgBox("Por favor, introduce un código numérico válido.", MsgBoxStyle.Exclamation)
                Return
            End If

            Dim filaEncontrada() As DataRow = dtCategorias.Select("caCodigo = " & codigoIngresado)

            If filaEncontrada.Length > 0 Then

                ' Setting SelectedValue picks the matching item. When the index changes,
                ' ComboBoxUnitarios_SelectedIndexChanged updates PCat from it.
                ComboBoxUnitarios.SelectedValue = codigoIngresado


                Dim nombreCategoria As String = filaEncontrada(0)("caNombre").ToString()
                ComboBoxUnitarios.Text = nombreCategoria


                ComboBoxUnitarios.DroppedDown = False

            Else

                MsgBox("El código " & codigoIngresado & " no está registrado.", MsgBoxStyle.Critical)

                ComboBoxUnitarios.SelectedIndex = -1

            End If


        End If

    End Sub

    ''' <summary>
    ''' Filters the template grid by name as the user types. Single quotes are doubled, so a'b
    ''' becomes a''b and stays a valid filter literal. Before the first RellenaDatagrid,
    ''' dtUnitariosBase is Nothing, and the exception this raises is swallowed.
    ''' </summary>
    Private Sub TextBoxBUnit_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBUnit.TextChanged
        Try
            dtUnitariosBase.DefaultView.RowFilter = "vunombre LIKE '%" & TextBoxBUnit.Text.Replace("'", "''") & "%'"
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ComboBox3VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3VPETT.SelectedIndexChanged
        If ComboBox3VPETT.SelectedIndex >= 0 Then
            ' Read from the row itself: the list is bound before ValueMember is set, so
            ' SelectedValue can still be the whole row when the first item gets selected.
            PSubC = ComboBox3VPETT.SelectedItem("cclCENTROCLIENTE")
        Else
            ' With nothing selected, PSubC falls back to 1, the same value it starts with.
            PSubC = 1
        End If
    End Sub
End Class
