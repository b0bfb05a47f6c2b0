' Loads the work units for the category chosen in ComboBox1PREP into DataGridView1PREP, then
' appends two extra columns, Cantidad and Observaciones, that the user fills in. The handler opens
' one SqlConnection and empties the table that was bound before. Depending on shared form state,
' it may force the category to Complementos. It then runs one of three parameterised queries,
' whose filter values come from fields set elsewhere on the form. Each branch binds a fresh
' DataTable, hides every data column except the unit name and adds the two reusable column objects
' after the data columns.
Imports System.Data.SqlClient

Partial Public Class PresenciasPisos
    Inherits Form

    ''' <summary>
    ''' Runs on every selection change, including changes caused by code assigning SelectedItem, so
    ''' the grid is rebuilt from scratch each time rather than adjusted.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1PREP.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        ' The connection is opened explicitly and stays open across Fill, because SqlDataAdapter
        ' leaves an already open connection open; End Using closes it.
        Using conn As New SqlConnection(CadenaConexionSYDANIA)

        conn.Open()

        ' Relies on the grid's DataSource being a DataTable or Nothing; before anything has been
        ' bound it is Nothing, and the check below skips the clear.
        dtLimpia = DataGridView1PREP.DataSource

        If dtLimpia IsNot Nothing Then
            ' This empties the old table object itself, so any other reference to dtLimpia sees it
            ' empty too, not only the grid.
            dtLimpia.Rows.Clear()
        End If
        ' When VarOKEntrada is "N" and the company and client values match, only Complementos is
        ' allowed, whatever the user picked.
        If VarOKEntrada = "N" And (valorEmpresaVPP = "3" Or (CLIVPP = "199" And valorEmpresaVPP = "1")) Then
            ' Assigning SelectedItem raises SelectedIndexChanged again if the index actually
            ' changes, so the handler can run once nested with Complementos before this call
            ' continues with the same value.
            ComboBox1PREP.SelectedItem = "Complementos"
            If validarrep = 0 Then
                MsgBox("Tabajador sin fichaje de entrda, solo se le permite complementos")

            End If
            ' After the first warning, validarrep stays 1 and no further message appears, but the
            ' switch to Complementos still happens on every later selection.
            validarrep = 1
        End If


        DataGridView1PREP.Columns.Clear()
        ' A selection that matches none of the three texts runs no query and leaves the grid with
        ' its columns removed.
        Select Case ComboBox1PREP.SelectedItem
            Case "Habitaciones"

                ' Habitaciones covers codes 550–599 and 700–799. The joins keep only units priced
                ' for service line @linea, and units whose utffinal is before @fecha are dropped.
                Dim comando4 As New SqlCommand("SELECT valuni.vunombre,ucentr.utunitario, valuni.vutipo, max(ucentr.utporinc) as utporinc,max(utporindemn) as utporindemn,max(utfinicio), spflinea
                FROM            valuni INNER JOIN
                         ucentr ON valuni.vucodigo = ucentr.utunitario INNER JOIN
                         servpreciosfac ON ucentr.utempresa = servpreciosfac.spfempresa AND ucentr.utcentro = servpreciosfac.spfcentro AND ucentr.utconcfact = servpreciosfac.spfconcfact INNER JOIN
                         servlineas ON servpreciosfac.spfempresa = servlineas.sliempresa AND servpreciosfac.spfcentro = servlineas.slicentro AND servpreciosfac.spfservcontra = servlineas.sliservcontra AND 
                         servpreciosfac.spflinea = servlineas.slilinea AND ucentr.utcliente = servlineas.slicliente AND ucentr.utcencli = servlineas.slicencli    

                WHERE (ucentr.utempresa = @empresa) and utcliente = @cliente and ucentr.utcencli =@subcliente and utcentro = @centro           
                and ((vucodigo >='700' and vucodigo <='799') or  (vucodigo >='550' and vucodigo <='599')) and spflinea = @linea and utcategoria = @categoria
                and ([utffinal] is null or [utffinal] >= @fecha)
                group by valuni.vunombre,ucentr.utunitario, valuni.vutipo, spflinea
                order by vunombre", conn)
                ' Concatenating with "" turns a Nothing field into an empty string, so each
                ' parameter always has a text value.
                comando4.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
                comando4.Parameters.AddWithValue("@cliente", "" & idcliente)
                comando4.Parameters.AddWithValue("@subcliente", "" & residsubcliente)
                comando4.Parameters.AddWithValue("@centro", "" & valorCentro)
                comando4.Parameters.AddWithValue("@linea", "" & VarLinea)
                comando4.Parameters.AddWithValue("@categoria", "" & LaCat)
                ' The label text is sent as a string and compared with utffinal on the server, so
                ' it must hold a date SQL Server can parse.
                comando4.Parameters.AddWithValue("@fecha", Label18.Text)
                Dim da4 As New DataTable
                Dim sda4 As New SqlDataAdapter(comando4)
                ' Grouping collapses several ucentr rows for one unit into one row, keeping the
                ' highest utporinc, utporindemn and utfinicio. The result has seven columns in
                ' SELECT order: vunombre, utunitario, vutipo, utporinc, utporindemn, the unnamed
                ' max(utfinicio) and spflinea.
                sda4.Fill(da4)
                ' colHabita and colObserva are column objects held by the form and reused on every
                ' run; only their names and widths are set here.
                colHabita.Name = "Cantidad"
                colObserva.Name = "Observaciones"
                colObserva.Width = 220
                colHabita.Width = 70
                ' The index-based settings below assume that binding created one grid column per
                ' table column, in the query's order.
                DataGridView1PREP.DataSource = da4

                DataGridView1PREP.Columns(0).HeaderText = "Trabajo"
                DataGridView1PREP.Columns(0).Width = 200

                ' Only the unit name stays visible; the code, type, percentages, start date and
                ' line remain in each row's bound data.
                DataGridView1PREP.Columns(1).Visible = False
                DataGridView1PREP.Columns(2).Visible = False
                DataGridView1PREP.Columns(3).Visible = False
                DataGridView1PREP.Columns(4).Visible = False
                DataGridView1PREP.Columns(5).Visible = False
                DataGridView1PREP.Columns(6).Visible = False

                Dim dataGridViewCellStyle3 As New DataGridViewCellStyle
                dataGridViewCellStyle3.Font = New Font("Courier", 6.5!, FontStyle.Regular)
                DataGridView1PREP.Columns(0).DefaultCellStyle = dataGridViewCellStyle3
                ' Added after the seven data columns, Cantidad and Observaciones land at indexes 7
                ' and 8 in this branch.
                DataGridView1PREP.Columns.Add(colHabita)
                DataGridView1PREP.Columns.Add(colObserva)
                DataGridView1PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange
            Case "Horas"

                ' Horas differs from Habitaciones only in the code range, 600–699; joins, filters,
                ' grouping and the seven resulting columns are the same, so the same indexes
                ' apply.
                Dim comando4 As New SqlCommand("SELECT valuni.vunombre,ucentr.utunitario, valuni.vutipo, max(ucentr.utporinc) as utporinc,max(utporindemn) as utporindemn,max(utfinicio), spflinea
                FROM            valuni INNER JOIN
                         ucentr ON valuni.vucodigo = ucentr.utunitario INNER JOIN
                         servpreciosfac ON ucentr.utempresa = servpreciosfac.spfempresa AND ucentr.utcentro = servpreciosfac.spfcentro AND ucentr.utconcfact = servpreciosfac.spfconcfact INNER JOIN
                         servlineas ON servpreciosfac.spfempresa = servlineas.sliempresa AND servpreciosfac.spfcentro = servlineas.slicentro AND servpreciosfac.spfservcontra = servlineas.sliservcontra AND 
                         servpreciosfac.spflinea = servlineas.slilinea AND ucentr.utcliente = servlineas.slicliente AND ucentr.utcencli = servlineas.slicencli    

                WHERE (ucentr.utempresa = @empresa) and utcliente = @cliente and ucentr.utcencli =@subcliente and utcentro = @centro           
                and (vucodigo >='600' and vucodigo <='699') and spflinea = @linea and utcategoria = @categoria
                and ([utffinal] is null or [utffinal] >= @fecha)
                group by valuni.vunombre,ucentr.utunitario, valuni.vutipo, spflinea
                order by vunombre", conn)
                comando4.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
                comando4.Parameters.AddWithValue("@cliente", "" & idcliente)
                comando4.Parameters.AddWithValue("@subcliente", "" & residsubcliente)
                comando4.Parameters.AddWithValue("@centro", "" & valorCentro)
                comando4.Parameters.AddWithValue("@linea", "" & VarLinea)
                comando4.Parameters.AddWithValue("@categoria", "" & LaCat)
                comando4.Parameters.AddWithValue("@fecha", Label18.Text)
                Dim da4 As New DataTable
                Dim sda4 As New SqlDataAdapter(comando4)
                sda4.Fill(da4)
                colHabita.Name = "Cantidad"
                colObserva.Name = "Observaciones"
                colObserva.Width = 220
                colHabita.Width = 70
                DataGridView1PREP.DataSource = da4

                DataGridView1PREP.Columns(0).HeaderText = "Trabajo"
                DataGridView1PREP.Columns(0).Width = 200

                DataGridView1PREP.Columns(1).Visible = False
                DataGridView1PREP.Columns(2).Visible = False
                DataGridView1PREP.Columns(3).Visible = False
                DataGridView1PREP.Columns(4).Visible = False
                DataGridView1PREP.Columns(5).Visible = False
                DataGridView1PREP.Columns(6).Visible = False

                Dim dataGridViewCellStyle3 As New DataGridViewCellStyle
                dataGridViewCellStyle3.Font = New Font("Courier", 6.5!, FontStyle.Regular)
                DataGridView1PREP.Columns(0).DefaultCellStyle = dataGridViewCellStyle3
                ' As in Habitaciones, Cantidad sits at index 7 and Observaciones at index 8.
                DataGridView1PREP.Columns.Add(colHabita)
                DataGridView1PREP.Columns.Add(colObserva)
                DataGridView1PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange
            Case "Complementos"

                ' Complementos units, codes 800–899, are read from no3001's ucentr and valuni
                ' without the price and line joins. Service line, category and date therefore do
                ' not restrict them, and spflinea is not selected.
                Dim comando4 As New SqlCommand("SELECT valuni.vunombre,ucentr.utunitario, valuni.vutipo, max(ucentr.utporinc) as utporinc,max(utporindemn) as utporindemn,max(utfinicio)
                FROM no3001.dbo.ucentr INNER JOIN no3001.dbo.valuni ON ucentr.utunitario = valuni.vucodigo  

                WHERE (ucentr.utempresa = @empresa) and utcliente = @cliente and ucentr.utcencli =@subcliente and utcentro = @centro           
                and (vucodigo >='800' and vucodigo <='899') 

                group by valuni.vunombre,ucentr.utunitario, valuni.vutipo
                order by vunombre", conn)
                ' Only four parameters are added because this query uses no @linea, @categoria or
                ' @fecha.
                comando4.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
                comando4.Parameters.AddWithValue("@cliente", "" & idcliente)
                comando4.Parameters.AddWithValue("@subcliente", "" & residsubcliente)
                comando4.Parameters.AddWithValue("@centro", "" & valorCentro)
                Dim da4 As New DataTable
                Dim sda4 As New SqlDataAdapter(comando4)
                sda4.Fill(da4)
                colHabita.Name = "Cantidad"
                colObserva.Name = "Observaciones"
                colObserva.Width = 220
                colHabita.Width = 70
                DataGridView1PREP.DataSource = da4

                DataGridView1PREP.Columns(0).HeaderText = "Trabajo"
                DataGridView1PREP.Columns(0).Width = 200

                ' This result has six columns, so hiding stops at index 5.
                DataGridView1PREP.Columns(1).Visible = False
                DataGridView1PREP.Columns(2).Visible = False
                DataGridView1PREP.Columns(3).Visible = False
                DataGridView1PREP.Columns(4).Visible = False
                DataGridView1PREP.Columns(5).Visible = False


                Dim dataGridViewCellStyle3 As New DataGridViewCellStyle
                dataGridViewCellStyle3.Font = New Font("Courier", 6.5!, FontStyle.Regular)
                DataGridView1PREP.Columns(0).DefaultCellStyle = dataGridViewCellStyle3
                ' With six data columns, Cantidad and Observaciones end up at indexes 6 and 7, one
                ' position earlier than in the other two branches.
                DataGridView1PREP.Columns.Add(colHabita)
                DataGridView1PREP.Columns.Add(colObserva)
                DataGridView1PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
                DataGridView1PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange

        End Select
        End Using
        Me.Cursor = Cursors.Default
    End Sub
End Class
