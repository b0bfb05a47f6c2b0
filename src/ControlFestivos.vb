' Lets a user pick a company in ComboBox6 and, for some companies, a city in ComboBox5. It then
' lists the unblocked client and subclient pairs of that company and centre: DataGridView1 shows
' the pairs with no CLIFESTIVOS row and DataGridView2 shows the pairs that have one. The two
' selection handlers turn the combo texts into valorEmpresa and valorCentro, and every list query
' binds these as @empresa and @centro. PictureBox4 inserts a CLIFESTIVOS row for each ticked row
' of DataGridView1, and PictureBox5 deletes the CLIFESTIVOS row of each ticked row of
' DataGridView2. Both buttons then reload the two grids with the same pair of queries the
' selection handlers use. Reloads happen only once primero is nonzero, and the cambiandoCiudad
' flag stops the two combo handlers from running inside each other.
Imports System.Data.SqlClient

Public Class ControlFestivos
    ''' <summary>
    ''' Holds the table last bound to DataGridView1, so its rows can be emptied before a reload
    ''' binds a new table.
    ''' </summary>
    Dim dtLimpia3 As New DataTable

    Dim LaID = ""

    Dim nIVEL = ""

    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

    Dim cadenita = "WHERE NIVELACCESO = '7'"
    ''' <summary>
    ''' Checkbox column inserted at index 0 of DataGridView1 on every reload. Load gives it the name
    ''' "Sel", which PictureBox4_Click uses to read each row's tick. The same object is reinserted
    ''' after each Columns.Clear.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Checkbox column inserted at index 0 of DataGridView2 on every reload. Load gives it the name
    ''' "Del", which PictureBox5_Click uses to find the rows to delete.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Zero until a selection handler has run to its end. While it is zero, the selection handlers
    ''' and both buttons skip the grid reload, though the buttons still insert or delete.
    ''' </summary>
    Dim primero = 0
    Dim valorcentro2
    ' True while a handler rebuilds the city list and sets the city, so ComboBox5_SelectedIndexChanged
    ' returns at once instead of running inside it.
    Dim cambiandoCiudad As Boolean = False
    ''' <summary>
    ''' Runs when the company changes. It sets valorEmpresa, fills the city list for the companies
    ''' that have cities, picks a default city and maps it to valorCentro. Once primero is set, it
    ''' also reloads both grids.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged

        Me.Cursor = Cursors.WaitCursor
        cambiandoCiudad = True



        ' A company text matching no case leaves valorEmpresa and the city list as they were. For
        ' OUTSOURCING and RIARYS, the city box is hidden and emptied, so the mapping below falls
        ' to Case Else.
        Select Case ComboBox6.Text
            Case "ETT"
                valorEmpresa = "1"
                Label9.Visible = True
                ComboBox5.Visible = True
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Madrid")
                ComboBox5.Items.Add("Malaga")
                ComboBox5.Items.Add("Sevilla")
                ComboBox5.Items.Add("Guadalajara")
                ComboBox5.Items.Add("Barcelona")
                ComboBox5.Items.Add("Bilbao")
                ComboBox5.Items.Add("Valencia")
            Case "OUTSOURCING"
                valorEmpresa = "3"
                Label9.Visible = False
                ComboBox5.Visible = False
                ComboBox5.Items.Clear()
                ComboBox5.Text = ""
            Case "ALDETALLE"
                valorEmpresa = "5"
                Label9.Visible = True
                ComboBox5.Visible = True
                ' Only the ALDETALLE and HORECA cases set VarServicioOEtt to "S"; the other cases
                ' leave it unchanged.
                VarServicioOEtt = "S"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Madrid")
                ComboBox5.Items.Add("Malaga")
                ComboBox5.Items.Add("Sevilla")
                ComboBox5.Items.Add("Valencia")
            Case "RIARYS"
                valorEmpresa = "6"
                Label9.Visible = False
                ComboBox5.Visible = False
                ComboBox5.Items.Clear()
                ComboBox5.Text = ""
            Case "HORECA"
                valorEmpresa = "9"
                Label9.Visible = True
                ComboBox5.Visible = True
                VarServicioOEtt = "S"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Barcelona")
                ComboBox5.Items.Add("Bilbao")
        End Select

        ' Madrid, or the first city where the company has no Madrid. ComboBox5_SelectedIndexChanged
        ' returns at once while cambiandoCiudad is set; the mapping and reload below do its work.
        ComboBox5.SelectedItem = "Madrid"
        ' Example: for HORECA the list is Barcelona, Bilbao, so the Madrid lookup finds nothing
        ' and SelectedIndex stays -1. Index 0 then picks Barcelona, which maps to valorCentro "8"
        ' below. An empty list, as for OUTSOURCING, stays unselected.
        If ComboBox5.SelectedIndex < 0 AndAlso ComboBox5.Items.Count > 0 Then ComboBox5.SelectedIndex = 0
        ' Cleared before the mapping, so later picks the user makes in ComboBox5 run their own
        ' handler in full.
        cambiandoCiudad = False

        ' Maps the city text to the centre code bound as @centro. An empty or unknown text falls
        ' to Case Else. Example: OUTSOURCING empties the box, so its queries use centre "1".
        Select Case ComboBox5.Text

            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select

        ' Skipped on the first run of either selection handler, because primero only becomes 1 as
        ' that handler's last step.
        If primero <> 0 Then
            '// limpiar

            dtLimpia3 = DataGridView1.DataSource
            ' Emptying the bound table clears the grid before the new one is bound. On the first
            ' reload the grid has no source, so the Nothing check skips the clear.
            If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

            'CLIENTES SIN ASIGNAR FESTIVOS

            Dim comando As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo

                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro and not exists ( select * from PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS as F where f.EMPRESA= @empresa 
                        AND f.CENTRO = @centro  and f.IDCLIENTE = clcodigo
                        and f.IDSUBCLIENTE = cclcentrocliente )
                        order by clnombre", ConexionSYDANIA)
            ' The query above keeps unblocked clients whose subclient passes the name filters and
            ' has no CLIFESTIVOS row for the same company, centre, client and subclient. If(...,
            ' "") binds an empty string when the shared value is Nothing.
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt As New DataTable
            Dim sa As New SqlDataAdapter(comando)
            Try
                ' Fill opens the closed connection for the query and closes it again afterwards.
                sa.Fill(dt)

                ' Clearing first makes the generated columns come from dt alone, in SELECT order.
                ' The tick column is then inserted at index 0, which shifts every bound column up
                ' by one.
                DataGridView1.Columns.Clear()
                DataGridView1.DataSource = dt
                DataGridView1.Columns.Insert(0, celda)

                ' After the shift, the columns are clempresa 1, clcentro 2, clcodigo 3, clnombre
                ' 4, cclcentrocliente 5 and cclnombre 6. Company and centre are hidden because
                ' every row has the selected ones. Hidden cclcentrocliente still feeds the insert
                ' by name.
                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = False
                DataGridView1.Columns(3).HeaderText = "Cod"
                DataGridView1.Columns(3).Width = 40
                DataGridView1.Columns(4).HeaderText = "Cliente"
                DataGridView1.Columns(4).Width = 230
                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(6).HeaderText = "Subcliente"
                DataGridView1.Columns(6).Width = 170

                ' The range 0 To 6 covers the tick column and the six query columns. Adding a
                ' column to the SELECT means changing this bound and the indexes above.
                For I As Integer = 0 To 6
                    DataGridView1.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next
            Catch ex As Exception
                ' Leaving here skips the second query, so DataGridView2 keeps showing what it held
                ' before.
                MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            'CLIENTES CON ASIGNACION DE FESTIVOS


            Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, 
            cencli.cclnombre,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.TIPOFESTIVO,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.ID,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.MESANTERIOR
            FROM            cencli INNER JOIN
            clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
            INNER JOIN PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS ON EMPRESA= cclempresa AND CENTRO =cclcentro and IDCLIENTE = clcodigo
            and IDSUBCLIENTE = cclcentrocliente
            WHERE (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
            CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
            AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
            AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
            AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
            and clempresa = @empresa AND clcentro = @centro
            order by clnombre", ConexionSYDANIA)
            ' Both queries run on ConexionSYDANIA and reach CLIFESTIVOS through a database name built
            ' from ModoSG2. The insert and delete use ConexionPrivavia with the bare table name.
            ' Both must point at the same table, or the lists will not reflect the changes.
            comando1.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            ' This query joins CLIFESTIVOS instead of excluding it. A pair listed here is
            ' therefore missing from the first grid, and it appears once for each of its
            ' CLIFESTIVOS rows.
            comando1.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt2 As New DataTable
            Dim sa2 As New SqlDataAdapter(comando1)
            Try
                sa2.Fill(dt2)

                DataGridView2.Columns.Clear()
                DataGridView2.DataSource = dt2
                ' After the tick column, indexes 7, 8 and 9 hold TIPOFESTIVO, ID and MESANTERIOR,
                ' in the order of the SELECT list.
                DataGridView2.Columns.Insert(0, celda2)

                DataGridView2.Columns(1).Visible = False
                DataGridView2.Columns(2).Visible = False
                DataGridView2.Columns(3).HeaderText = "Cod"
                DataGridView2.Columns(3).Width = 40
                DataGridView2.Columns(4).HeaderText = "Cliente"
                DataGridView2.Columns(4).Width = 230
                DataGridView2.Columns(5).Visible = False
                DataGridView2.Columns(6).HeaderText = "Subcliente"
                DataGridView2.Columns(6).Width = 170
                DataGridView2.Columns(7).HeaderText = "F"
                DataGridView2.Columns(7).Width = 30

                ' ID stays in the grid though hidden, because PictureBox5_Click reads it by column
                ' name to pick the row to delete.
                DataGridView2.Columns(8).Visible = False

                DataGridView2.Columns(9).HeaderText = "MV"
                DataGridView2.Columns(9).Width = 30


                ' The range 0 To 9 covers the tick column and the nine query columns.
                For I As Integer = 0 To 9
                    DataGridView2.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next

            Catch ex As Exception
                ' Both grids' sources were already replaced or failed here, and the cursor is
                ' reset before leaving.
                MsgBox("No se ha podido obtener los clientes con asignacion de festivos", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        End If

        Me.Cursor = Cursors.Default

        ' From the next company or city change on, the grids are reloaded.
        primero = 1
    End Sub

    ''' <summary>
    ''' Sizes and names the two tick columns once. The names "Sel" and "Del" are the keys the button
    ''' handlers use to read each row's tick.
    ''' </summary>
    Private Sub ControlFestivos_Load(sender As Object, e As EventArgs) Handles Me.Load

        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30

        celda2.Name = "Del"
        celda2.HeaderText = "Eli"
        celda2.Width = 30

    End Sub
    ''' <summary>
    ''' Holiday-type letter stored in new CLIFESTIVOS rows. ComboBox1's handler sets it, and
    ''' PictureBox4_Click sets it again at its start.
    ''' </summary>
    Dim VartipoF
    ''' <summary>
    ''' Inserts one CLIFESTIVOS row for each ticked row of DataGridView1, using the selected type
    ''' and the month flag. It then reloads both grids for the company and city on screen.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        ' Moving focus off the grid ends any pending checkbox edit, so the last tick is seen when
        ' the rows are read.
        PictureBox4.Select()

        ' A ComboBox1 text matching no case leaves VartipoF as it was. If it was never set,
        ' Convert.ToString turns Nothing into an empty @tipo.
        Select Case ComboBox1.Text

            Case "N - Sin festivos"
                VartipoF = "N"
            Case "D - Domingos"
                VartipoF = "D"
            Case "F - Festivos"
                VartipoF = "F"
            Case "T - Domingos y festivos"
                VartipoF = "T"
        End Select

        ' The company and city are recomputed from the combo texts rather than taken from the last
        ' handler run, so the reload below matches what is on screen.
        Select Case ComboBox6.Text
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "ALDETALLE"
                valorEmpresa = "5"
            Case "RIARYS"
                valorEmpresa = "6"
            Case "HORECA"
                valorEmpresa = "9"
        End Select

        ' This is the same city mapping as in the selection handlers; a hidden or empty city box
        ' gives "1".
        Select Case ComboBox5.Text
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Unticked cells hold Nothing, which CBool turns into False, so only ticked rows are
            ' inserted.
            Dim sel = CBool(row.Cells("Sel").Value)
            If sel = True Then
                ' DataGridView2's columns are dropped before each insert; the reload below
                ' rebuilds them when primero is set.
                DataGridView2.Columns.Clear()
                ' The next ID is read fresh for each ticked row, and ISNULL makes an empty table
                ' give 0. Example: with MAX(ID) 41 the row gets 42, and the next ticked row reads
                ' 42 and gets 43.
                Dim COMANDO6 As New SqlCommand(" SELECT ISNULL(MAX(ID), 0) ID FROM CLIFESTIVOS", ConexionPrivavia)
                Dim adaptador6 As New SqlDataAdapter(COMANDO6)
                Dim dt6 As New DataTable
                adaptador6.Fill(dt6)
                ' The string from Convert.ToString becomes an Integer through the assignment's
                ' implicit conversion.
                Dim Id As Integer = Convert.ToString(dt6.Rows(0).Item("ID"))
                Id = Id + 1
                ' The keys are read from the bound columns by name, so they do not depend on where
                ' the tick column shifted them. Trim removes padding from the stored codes.
                Dim empresasql = Trim(row.Cells("clempresa").Value)
                Dim centrosql = Trim(row.Cells("clcentro").Value)
                Dim clientesql = Trim(row.Cells("clcodigo").Value)
                Dim subcliente = Trim(row.Cells("cclcentrocliente").Value)
                Dim MESVEN = 0
                ' MESANTERIOR is sent as "1" when the month box is ticked and "0" otherwise;
                ' DataGridView2 shows it in the MV column.
                If CheckBoxmesvencido.Checked = True Then
                    MESVEN = 1
                End If

                Try
                    Dim COMANDO As New SqlCommand("INSERT INTO CLIFESTIVOS (ID, empresa,centro,idcliente,idsubcliente,TIPOFESTIVO,MESANTERIOR) 
                                                    VALUES(@id,@empresa,@centro,@cliente,@subcliente,@tipo,@mesven )", ConexionPrivavia)
                    ' Every value is passed as a parameter, with ID in its string form, for
                    ' example "42".
                    COMANDO.Parameters.AddWithValue("@id", CStr(Id))
                    COMANDO.Parameters.AddWithValue("@empresa", empresasql)
                    COMANDO.Parameters.AddWithValue("@centro", centrosql)
                    COMANDO.Parameters.AddWithValue("@cliente", clientesql)
                    COMANDO.Parameters.AddWithValue("@subcliente", subcliente)
                    COMANDO.Parameters.AddWithValue("@tipo", Convert.ToString(VartipoF))
                    COMANDO.Parameters.AddWithValue("@mesven", CStr(MESVEN))
                    Dim sa As New SqlDataAdapter(COMANDO)
                    Dim dt As New DataTable
                    ' Fill runs the INSERT. The table stays empty because the statement returns no
                    ' rows.
                    sa.Fill(dt)

                Catch ex As Exception
                    ' If one insert fails, the rows inserted earlier in this loop stay in
                    ' CLIFESTIVOS, the rest are not inserted, and both grids are reloaded.
                    MsgBox("Ya has metido alguno de estos clientes" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit For
                End Try
            End If
        Next
        '// limpiar
        If primero <> 0 Then
            ' The reload runs only after a selection handler has finished once. Before that,
            ' inserted rows show only after the next company or city change.
            dtLimpia3 = DataGridView1.DataSource
            If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()


            'CLIENTES SIN ASIGNAR FESTIVOS

            Dim comando As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo

                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro and not exists ( select * from PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS as F where f.EMPRESA= @empresa 
                        AND f.CENTRO = @centro and f.IDCLIENTE = clcodigo
                        and f.IDSUBCLIENTE = cclcentrocliente )
                        order by clnombre", ConexionSYDANIA)
            ' This is the same available-clients query as in the selection handlers. The pairs
            ' just inserted now fail the NOT EXISTS test and drop out of this grid.
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt As New DataTable
            Dim sa As New SqlDataAdapter(comando)
            Try
                sa.Fill(dt)
                ' Rebinding also clears every tick, because the Sel column is removed and
                ' reinserted with empty cells.
                DataGridView1.Columns.Clear()
                DataGridView1.DataSource = dt
                DataGridView1.Columns.Insert(0, celda)

                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = False
                DataGridView1.Columns(3).HeaderText = "Cod"
                DataGridView1.Columns(3).Width = 40
                DataGridView1.Columns(4).HeaderText = "Cliente"
                DataGridView1.Columns(4).Width = 230
                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(6).HeaderText = "Subcliente"
                DataGridView1.Columns(6).Width = 170

                For I As Integer = 0 To 6
                    DataGridView1.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next
            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            'CLIENTES CON ASIGNACION DE FESTIVOS


            Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, 
            cencli.cclnombre,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.TIPOFESTIVO,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.ID,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.MESANTERIOR
            FROM            cencli INNER JOIN
            clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
            INNER JOIN PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS ON EMPRESA= cclempresa AND CENTRO =cclcentro and IDCLIENTE = clcodigo
            and IDSUBCLIENTE = cclcentrocliente
            WHERE (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
            CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
            AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
            AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
            AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
            and clempresa = @empresa AND clcentro = @centro
            order by clnombre", ConexionSYDANIA)
            ' Pairs inserted above now match the join and appear here with their new ID and type.
            comando1.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando1.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt2 As New DataTable
            Dim sa2 As New SqlDataAdapter(comando1)
            Try
                sa2.Fill(dt2)

                DataGridView2.Columns.Clear()
                DataGridView2.DataSource = dt2
                ' The Del column is reinserted empty, so no row starts ticked for deletion.
                DataGridView2.Columns.Insert(0, celda2)

                DataGridView2.Columns(1).Visible = False
                DataGridView2.Columns(2).Visible = False
                DataGridView2.Columns(3).HeaderText = "Cod"
                DataGridView2.Columns(3).Width = 40
                DataGridView2.Columns(4).HeaderText = "Cliente"
                DataGridView2.Columns(4).Width = 230
                DataGridView2.Columns(5).Visible = False
                DataGridView2.Columns(6).HeaderText = "Subcliente"
                DataGridView2.Columns(6).Width = 170
                DataGridView2.Columns(7).HeaderText = "F"
                DataGridView2.Columns(7).Width = 30

                DataGridView2.Columns(8).Visible = False

                DataGridView2.Columns(9).HeaderText = "MV"
                DataGridView2.Columns(9).Width = 30


                ' These columns get the same header colour as those of DataGridView1.
                For I As Integer = 0 To 9
                    DataGridView2.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next

            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes con asignacion de festivos", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Keeps VartipoF in step with the list, using the same text-to-letter mapping as the start of
    ''' PictureBox4_Click.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Select Case ComboBox1.Text

            Case "N - Sin festivos"
                VartipoF = "N"
            Case "D - Domingos"
                VartipoF = "D"
            Case "F - Festivos"
                VartipoF = "F"
            Case "T - Domingos y festivos"
                VartipoF = "T"
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the CLIFESTIVOS row of each ticked row of DataGridView2 by its ID. It then reloads
    ''' both grids with the valorEmpresa and valorCentro left by the last selection handler, without
    ''' rereading the combos.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        ' Focus leaves the grid so the last Del tick is committed before the rows are read.
        PictureBox5.Select()
        For Each row As DataGridViewRow In DataGridView2.Rows
            ' Deletes run one at a time as the rows are read. A failure shows the error and leaves
            ' at once, so earlier deletes stay done and the grids are not reloaded.
            Dim sel2 = CBool(row.Cells("Del").Value)
            If sel2 = True Then
                ' The ID comes from the hidden bound column. A pair with several CLIFESTIVOS rows
                ' shows one grid row for each, and only the ticked rows are deleted.
                Dim Idfes = Trim(row.Cells("ID").Value)
                Try
                    Dim COMANDO As New SqlCommand("delete from CLIFESTIVOS where ID = @id", ConexionPrivavia)
                    COMANDO.Parameters.AddWithValue("@id", Idfes)
                    Dim sa As New SqlDataAdapter(COMANDO)
                    Dim dt As New DataTable
                    ' Fill runs the DELETE; no rows come back.
                    sa.Fill(dt)

                Catch ex As Exception
                    MsgBox("No se ha podido elimiar las empresas seleccionadas" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next
        '// limpiar
        If primero <> 0 Then
            ' After the deletes, a pair left with no CLIFESTIVOS row goes back to the first grid
            ' on this reload.
            dtLimpia3 = DataGridView1.DataSource
            If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()


            'CLIENTES SIN ASIGNAR FESTIVOS

            Dim comando As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo

                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro and not exists ( select * from PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS as F where f.EMPRESA= @empresa 
                        AND f.CENTRO = @centro and f.IDCLIENTE = clcodigo
                        and f.IDSUBCLIENTE = cclcentrocliente )
                        order by clnombre", ConexionSYDANIA)
            ' The values come from the last run of a selection handler or of PictureBox4_Click.
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt As New DataTable
            Dim sa As New SqlDataAdapter(comando)
            Try
                sa.Fill(dt)
                ' The columns are rebuilt in the same order as the other reloads, so the fixed
                ' indexes below still hold.
                DataGridView1.Columns.Clear()
                DataGridView1.DataSource = dt
                DataGridView1.Columns.Insert(0, celda)

                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = False
                DataGridView1.Columns(3).HeaderText = "Cod"
                DataGridView1.Columns(3).Width = 40
                DataGridView1.Columns(4).HeaderText = "Cliente"
                DataGridView1.Columns(4).Width = 230
                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(6).HeaderText = "Subcliente"
                DataGridView1.Columns(6).Width = 170

                For I As Integer = 0 To 6
                    DataGridView1.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next
            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            'CLIENTES CON ASIGNACION DE FESTIVOS


            Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, 
            cencli.cclnombre,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.TIPOFESTIVO,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.ID,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.MESANTERIOR
            FROM            cencli INNER JOIN
            clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
            INNER JOIN PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS ON EMPRESA= cclempresa AND CENTRO =cclcentro and IDCLIENTE = clcodigo
            and IDSUBCLIENTE = cclcentrocliente
            WHERE (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
            CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
            AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
            AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
            AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
            and clempresa = @empresa AND clcentro = @centro
            order by clnombre", ConexionSYDANIA)
            ' These are the same parameters as the first query, so both grids show the same
            ' company and centre.
            comando1.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando1.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt2 As New DataTable
            Dim sa2 As New SqlDataAdapter(comando1)
            Try
                sa2.Fill(dt2)

                DataGridView2.Columns.Clear()
                DataGridView2.DataSource = dt2
                ' The reinserted Del column starts unticked for every row.
                DataGridView2.Columns.Insert(0, celda2)

                DataGridView2.Columns(1).Visible = False
                DataGridView2.Columns(2).Visible = False
                DataGridView2.Columns(3).HeaderText = "Cod"
                DataGridView2.Columns(3).Width = 40
                DataGridView2.Columns(4).HeaderText = "Cliente"
                DataGridView2.Columns(4).Width = 230
                DataGridView2.Columns(5).Visible = False
                DataGridView2.Columns(6).HeaderText = "Subcliente"
                DataGridView2.Columns(6).Width = 170
                DataGridView2.Columns(7).HeaderText = "F"
                DataGridView2.Columns(7).Width = 30

                DataGridView2.Columns(8).Visible = False

                DataGridView2.Columns(9).HeaderText = "MV"
                DataGridView2.Columns(9).Width = 30


                For I As Integer = 0 To 9
                    DataGridView2.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next

            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes con asignacion de festivos", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user picks a city. It rebuilds the list for the current company, restores the
    ''' pick, maps it to valorCentro and, once primero is set, reloads both grids.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If cambiandoCiudad Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The pick is read before the list is rebuilt, because clearing Items loses the selection.
        Dim ciudadElegida = ComboBox5.Text
        cambiandoCiudad = True



        ' This can raise this handler again, which returns at once while cambiandoCiudad is set.
        ComboBox5.SelectedItem = "Madrid"

        ' Unlike ComboBox6_SelectedIndexChanged, the OUTSOURCING and RIARYS cases here hide the
        ' city box without clearing its list.
        Select Case ComboBox6.Text
            Case "ETT"
                valorEmpresa = "1"
                Label9.Visible = True
                ComboBox5.Visible = True
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Madrid")
                ComboBox5.Items.Add("Malaga")
                ComboBox5.Items.Add("Sevilla")
                ComboBox5.Items.Add("Guadalajara")
                ComboBox5.Items.Add("Barcelona")
                ComboBox5.Items.Add("Bilbao")
                ComboBox5.Items.Add("Valencia")
            Case "OUTSOURCING"
                valorEmpresa = "3"
                Label9.Visible = False
                ComboBox5.Visible = False
            Case "ALDETALLE"
                valorEmpresa = "5"
                Label9.Visible = True
                ComboBox5.Visible = True
                VarServicioOEtt = "S"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Madrid")
                ComboBox5.Items.Add("Malaga")
                ComboBox5.Items.Add("Sevilla")
                ComboBox5.Items.Add("Valencia")
            Case "RIARYS"
                valorEmpresa = "6"
                Label9.Visible = False
                ComboBox5.Visible = False
            Case "HORECA"
                valorEmpresa = "9"
                Label9.Visible = True
                ComboBox5.Visible = True
                VarServicioOEtt = "S"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Barcelona")
                ComboBox5.Items.Add("Bilbao")
        End Select

        ' Restores the user's pick in the rebuilt list. Example: for HORECA the user picks Bilbao,
        ' the list becomes Barcelona, Bilbao, and Bilbao is selected again and maps to "48".
        ComboBox5.SelectedItem = ciudadElegida
        cambiandoCiudad = False

        ' The mapping reads the text after the restore, so it uses the user's pick rather than the
        ' Madrid set above.
        Select Case ComboBox5.Text

            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select

        If primero <> 0 Then
            '// limpiar

            dtLimpia3 = DataGridView1.DataSource
            ' The old rows are emptied before the queries run, so a failed query leaves
            ' DataGridView1 blank rather than showing the old city.
            If dtLimpia3 IsNot Nothing Then dtLimpia3.Rows.Clear()

            'CLIENTES SIN ASIGNAR FESTIVOS

            Dim comando As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo

                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro and not exists ( select * from PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS as F where f.EMPRESA= @empresa 
                        AND f.CENTRO = @centro and f.IDCLIENTE = clcodigo
                        and f.IDSUBCLIENTE = cclcentrocliente )
                        order by clnombre", ConexionSYDANIA)
            ' @empresa and @centro come from this handler's own mapping, run just above.
            comando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim dt As New DataTable
            Dim sa As New SqlDataAdapter(comando)
            Try
                sa.Fill(dt)

                DataGridView1.Columns.Clear()
                DataGridView1.DataSource = dt
                ' The tick column goes back to index 0, which keeps the 1 to 6 indexes below
                ' valid.
                DataGridView1.Columns.Insert(0, celda)

                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = False
                DataGridView1.Columns(3).HeaderText = "Cod"
                DataGridView1.Columns(3).Width = 40
                DataGridView1.Columns(4).HeaderText = "Cliente"
                DataGridView1.Columns(4).Width = 230
                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(6).HeaderText = "Subcliente"
                DataGridView1.Columns(6).Width = 170

                For I As Integer = 0 To 6
                    DataGridView1.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next
            Catch ex As Exception
                MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            'CLIENTES CON ASIGNACION DE FESTIVOS


            Dim comando1 As New SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, 
            cencli.cclnombre,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.TIPOFESTIVO,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.ID,PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS.MESANTERIOR
            FROM            cencli INNER JOIN
            clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
            INNER JOIN PRIVAVIA" & ModoSG2 & ".DBO.CLIFESTIVOS ON EMPRESA= cclempresa AND CENTRO =cclcentro and IDCLIENTE = clcodigo
            and IDSUBCLIENTE = cclcentrocliente
            WHERE (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
            CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
            AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
            AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
            AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
            and clempresa = @empresa AND clcentro = @centro
            order by clnombre", ConexionSYDANIA)
            ' The same company and centre as the first query go into the assigned-clients query.
            comando1.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            comando1.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dt2 As New DataTable
            Dim sa2 As New SqlDataAdapter(comando1)
            Try
                sa2.Fill(dt2)

                DataGridView2.Columns.Clear()
                DataGridView2.DataSource = dt2
                DataGridView2.Columns.Insert(0, celda2)

                DataGridView2.Columns(1).Visible = False
                DataGridView2.Columns(2).Visible = False
                DataGridView2.Columns(3).HeaderText = "Cod"
                DataGridView2.Columns(3).Width = 40
                DataGridView2.Columns(4).HeaderText = "Cliente"
                DataGridView2.Columns(4).Width = 230
                DataGridView2.Columns(5).Visible = False
                DataGridView2.Columns(6).HeaderText = "Subcliente"
                DataGridView2.Columns(6).Width = 170
                DataGridView2.Columns(7).HeaderText = "F"
                DataGridView2.Columns(7).Width = 30

                ' ID stays hidden but bound, for the delete button.
                DataGridView2.Columns(8).Visible = False

                DataGridView2.Columns(9).HeaderText = "MV"
                DataGridView2.Columns(9).Width = 30


                For I As Integer = 0 To 9
                    DataGridView2.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                Next

            Catch ex As Exception
                ' On failure, DataGridView1 already shows the new city while DataGridView2 keeps
                ' its earlier content.
                MsgBox("No se ha podido obtener los clientes con asignacion de festivos", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        End If
        Me.Cursor = Cursors.Default

        ' From here on, company and city changes reload the grids.
        primero = 1
    End Sub
End Class
