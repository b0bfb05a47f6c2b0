' Maintains employee logins in the EMPLEADO table and, for each employee, the client and subclient
' pairs stored in DETALLEEMPLEADOS. Employee rows and detail writes go through ConexionPrivavia,
' while the client catalog, and that catalog joined with DETALLEEMPLEADOS, is read through
' ConexionSYDANIA. Clicking an employee in DataGridView3CDEM copies its values into the edit
' controls and sets LaID, then fills DataGridView1CDEM with the clients available for the chosen
' company and city and DataGridView2CDEM with the clients already assigned to that employee. The
' company and city combos recompute valorEmpresa and valorCentro and reload the available list,
' and the picture-box buttons add or remove assignments or insert, update or delete the employee,
' each rereading the affected grid afterwards. Every write except the insert of a new employee is
' keyed by LaID, so an employee must be picked before those buttons are used.
Imports System.Drawing.Printing
Imports System.IO.File

Public Class ControlDetalleEmpleados
	''' <summary>
	''' Scratch reference to whichever DataTable a client grid is bound to, so its rows can be
	''' emptied before a reload; if the following query fails, the grid is left empty rather than
	''' showing rows from the previous employee, company or city.
	''' </summary>
	Dim dtLimpia3 As New DataTable
	''' <summary>
	''' ID of the employee last clicked in DataGridView3CDEM, kept as trimmed text. It stays ""
	''' until a row is clicked and Label16 does not clear it, and it is the key for the detail
	''' inserts, the assigned-clients list, the update and the delete.
	''' </summary>
	Dim LaID = ""
	''' <summary>
	''' Access level of the clicked row, used only to pick the matching ComboBox1CDEM text.
	''' </summary>
	Dim nIVEL = ""
	''' <summary>
	''' Both connections live as long as the form; SqlDataAdapter.Fill opens a closed connection for
	''' the call and closes it again, which is why no code here opens or closes them.
	''' </summary>
	Private ConexionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)
	Private ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)

	Dim cadenita = "WHERE NIVELACCESO = '7'"

	''' <summary>
	''' Fills the employee list once when the form opens and names the two checkbox columns that the
	''' client grids receive later.
	''' </summary>
	Private Sub ControlDetalleEmpleados_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		' Only VarAcceso "10" sees every employee and gets CheckBox2CDEM, the select-all switch
		' for the available-clients grid; everyone else stays on the level-7 filter.
		If VarAcceso = "10" Then
			cadenita = ""
			CheckBox2CDEM.Visible = True
		Else
			cadenita = "WHERE NIVELACCESO = '7'"
		End If

		' Users other than "10" can only assign level 7, so ComboBox1CDEM is reduced to that
		' single entry, which PictureBox1 and PictureBox2 map back to "7".
		If VarAcceso <> "10" Then
			ComboBox1CDEM.Items.Clear()
			ComboBox1CDEM.Items.Add("Nivel 7 (Responsables en hoteles)")
		End If

		' The formatting below addresses columns by position, so the select list order is fixed: 0
		' ID, 1 NOMBRE, 2 PASS, 3 NivelAcceso, 4 correo, 5 autorizado, 6 dpto, 7 idcliente, 8
		' convenio, 9 SYDANIA. The row-click handler reads cells by the same indices, so a change
		' here must be mirrored there and in the three refreshes.
		Dim Sqlduplicidad2 As New SqlClient.SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
		Dim TablaPostesDuplicidad2 As New DataTable
		Dim AdaptadorPostesduplicidad2 As New SqlClient.SqlDataAdapter(Sqlduplicidad2)
		AdaptadorPostesduplicidad2.Fill(TablaPostesDuplicidad2)
		DataGridView3CDEM.DataSource = TablaPostesDuplicidad2
		DataGridView3CDEM.Columns(0).HeaderText = "ID"
		DataGridView3CDEM.Columns(0).Width = 50
		DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
		DataGridView3CDEM.Columns(1).Width = 150
		DataGridView3CDEM.Columns(2).HeaderText = "PASS"
		DataGridView3CDEM.Columns(2).Width = 100
		DataGridView3CDEM.Columns(3).HeaderText = "NIV"
		DataGridView3CDEM.Columns(3).Width = 50
		DataGridView3CDEM.Columns(4).HeaderText = "Email"
		DataGridView3CDEM.Columns(4).Width = 300
		' autorizado is shown through CheckBox1CDEM instead of as a column; idcliente, convenio
		' and SYDANIA stay in the table for the row-click handler but are hidden.
		DataGridView3CDEM.Columns(5).Visible = False
		DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
		DataGridView3CDEM.Columns(6).Width = 100
		DataGridView3CDEM.Columns(7).Visible = False
		DataGridView3CDEM.Columns(8).Visible = False
		DataGridView3CDEM.Columns(9).Visible = False


		' Colors headers 0 to 7 only; 8 and 9 are hidden, as are 5 and 7.
		For I As Integer = 0 To 7
			DataGridView3CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
		Next

		If VarAcceso <> "10" Then

			' Replaces each password cell with as many asterisks as it has characters, so "abc1"
			' becomes "****". Only the bound in-memory table changes; nothing is written back.
			' That masked text reaches TextBox1CDEM on a row click, and PictureBox2 recognises an
			' all-asterisk password to leave PASS untouched.
			For Each row As DataGridViewRow In DataGridView3CDEM.Rows
				row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
			Next

		End If

		' celda and celda2 are created once and reinserted at index 0 of DataGridView1CDEM and
		' DataGridView2CDEM after each rebind; their names "Sel" and "Del" are what PictureBox4
		' and PictureBox5 read to find ticked rows.
		celda.Name = "Sel"
		celda.HeaderText = "Sel"
		celda.Width = 30


		celda2.Name = "Del"
		celda2.HeaderText = "Eli"
		celda2.Width = 30

		Me.Cursor = Cursors.Default

	End Sub

	''' <summary>
	''' The same column object is inserted again after every Columns.Clear(), which shifts the bound
	''' columns one place right; that is why the client grids' formatting treats index 1 as the
	''' first data column.
	''' </summary>
	Dim celda As New DataGridViewCheckBoxColumn
	Dim celda2 As New DataGridViewCheckBoxColumn
	''' <summary>
	''' Stays 0 until the company or city handler has run to its end once; while it is 0 those
	''' handlers skip the available-clients query, so the first selection change does not query the
	''' catalog.
	''' </summary>
	Dim primero = 0
	''' <summary>
	''' Result of ControlDeUsuarios.CentroDeCiudad for the selected city, written to CENTRO by the
	''' insert and the update.
	''' </summary>
	Dim valorcentro2

	''' <summary>
	''' Runs on a click in the content of any cell of the employee grid. It copies the current row
	''' into the edit controls, recomputes the company and city codes from the combos, then reloads
	''' both client grids: the available clients for that company and city, and the clients already
	''' assigned to LaID. Either query failing shows a message and returns, leaving that grid
	''' emptied.
	''' </summary>
	Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3CDEM.CellContentClick
		Me.Cursor = Cursors.WaitCursor
		' Cells are read by position, matching the select list built in Load and in the refreshes;
		' Trim strips surrounding spaces so the values compare and display cleanly.
		TextBox11CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(1).Value))
		TextBox1CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(2).Value))
		nIVEL = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(3).Value))
		LaID = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(0).Value))
		TextBox2CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(4).Value))
		Label12.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(1).Value))
		' SYDANIA (index 9) fills TextBox3CDEM, which PictureBox1 and PictureBox2 require to be
		' non-empty.
		TextBox3CDEM.Text = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(9).Value))
		Dim autorizado As String = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(5).Value))
		' Only the exact value "S" ticks CheckBox1CDEM; "N", null or anything else leaves it
		' cleared, matching the "S"/"N" the insert and update write.
		If autorizado = "S" Then
			CheckBox1CDEM.Checked = True
		Else
			CheckBox1CDEM.Checked = False
		End If


		' Sets the display text for the stored level; a level with no Case here, such as "9",
		' leaves the combo showing the text from the previously clicked row.
		Select Case nIVEL
			Case "1"
				ComboBox1CDEM.Text = "Nivel 1 (Cesa y recepcion)"
			Case "2"
				ComboBox1CDEM.Text = "Nivel 2 (pisosETT)"
			Case "3"
				ComboBox1CDEM.Text = "Nivel 3 (educa)"
			Case "4"
				ComboBox1CDEM.Text = "Nivel 4 (Cocina)"
			Case "5"
				ComboBox1CDEM.Text = "Nivel 5 (Administracion)"
			Case "8"
				ComboBox1CDEM.Text = "Nivel 8 (Restauracion)"
			Case "10"
				ComboBox1CDEM.Text = "Nivel 10 (SUPERVISOR)"
			Case "12"
				ComboBox1CDEM.Text = "Nivel 12 (RRHH)"
			Case "6"
				ComboBox1CDEM.Text = "Nivel 6 (Comercial)"
			Case "13"
				ComboBox1CDEM.Text = "Nivel 13 (pisosNH)"
			Case "14"
				ComboBox1CDEM.Text = "Nivel 14 (pisosPP)"
			Case "7"
				ComboBox1CDEM.Text = "Nivel 7 (Responsables en hoteles)"
			Case "15"
				ComboBox1CDEM.Text = "Nivel 15 (Mantenimiento)"
			Case "20"
				ComboBox1CDEM.Text = "Nivel 20 (Clientes)"
		End Select

		' Same city-to-code table as ComboBox5's handler: "Bilbao" gives 48, and no selection or
		' an unlisted city falls to Case Else and gives 1.
		Select Case ComboBox5CDEM.SelectedItem
			Case "Madrid"
				valorCentro = 1
			Case "Guadalajara"
				valorCentro = 19
			Case "Malaga"
				valorCentro = 2
			Case "Sevilla"
				valorCentro = 3
			Case "Barcelona"
				valorCentro = 8
			Case "Bilbao"
				valorCentro = 48
			Case "Valencia"
				valorCentro = 46
			Case Else
				valorCentro = 1
		End Select

		ComboBox6CDEM.SelectedText = ""

		' There is no Case Else here, so when no company is selected valorEmpresa keeps whatever
		' it held before, which may still be Nothing.
		Select Case ComboBox6CDEM.SelectedItem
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

		' Both client grids are emptied first, so if a query below fails the grids show no rows
		' instead of the previous employee's clients.
		dtLimpia3 = DataGridView1CDEM.DataSource
		If Not dtLimpia3 Is Nothing Then
			dtLimpia3.Rows.Clear()
		End If

		dtLimpia3 = DataGridView2CDEM.DataSource
		If Not dtLimpia3 Is Nothing Then
			dtLimpia3.Rows.Clear()
		End If


		' Clients that are not blocked for the chosen company and centre, joined to their
		' subclients, excluding blocked subclients and subclients whose name is one of the listed
		' placeholder values. Its six columns become indices 1 to 6 once celda is inserted:
		' clempresa, clcentro, clcodigo, clnombre, cclcentrocliente, cclnombre.
		Dim Sqlduplicidad As New SqlClient.SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro
                        order by clnombre", ConexionSYDANIA)
		' If substitutes "" for a company or city code that was never set, so each parameter
		' carries a value and the query simply compares against an empty string.
		Sqlduplicidad.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
		Sqlduplicidad.Parameters.AddWithValue("@centro", If(valorCentro, ""))
		Dim TablaDuplicidad As New DataTable
		Dim AdaptadorDuplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)

		Try
			AdaptadorDuplicidad.Fill(TablaDuplicidad)

			' Clearing the columns removes the previously inserted celda so it can be inserted
			' again; rebinding then regenerates the data columns from the new table.
			DataGridView1CDEM.Columns.Clear()
			DataGridView1CDEM.DataSource = TablaDuplicidad
			DataGridView1CDEM.Columns.Insert(0, celda)
			DataGridView1CDEM.Columns(1).Visible = False
			DataGridView1CDEM.Columns(2).Visible = False
			DataGridView1CDEM.Columns(3).HeaderText = "Cod"
			DataGridView1CDEM.Columns(3).Width = 40
			DataGridView1CDEM.Columns(4).HeaderText = "Cliente"
			DataGridView1CDEM.Columns(4).Width = 230
			DataGridView1CDEM.Columns(5).Visible = False
			DataGridView1CDEM.Columns(6).HeaderText = "Subcliente"
			DataGridView1CDEM.Columns(6).Width = 170

			' Seven header cells: the checkbox column plus the six data columns.
			For I As Integer = 0 To 6
				DataGridView1CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
			Next

		Catch ex As Exception
			MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
			Me.Cursor = Cursors.Default
			Exit Sub
		End Try

		Dim id_empleado = Trim(Convert.ToString(DataGridView3CDEM.CurrentRow.Cells(8).Value))

		' Clients already assigned to LaID: the catalog joined to DETALLEEMPLEADOS in the database
		' named PRIVAVIA followed by ModoSG2, matched on company, centre, client code and
		' subclient. Both joins are inner, so an assignment whose client or subclient is missing
		' from the catalog does not appear.
		Dim Sqlduplicidad2 = New SqlClient.SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre ,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
		Sqlduplicidad2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))

		Dim TablaDuplicidad2 As New DataTable
		Dim AdaptadorDuplicidad2 As New SqlClient.SqlDataAdapter(Sqlduplicidad2)

		Try
			AdaptadorDuplicidad2.Fill(TablaDuplicidad2)

			DataGridView2CDEM.Columns.Clear()
			DataGridView2CDEM.DataSource = TablaDuplicidad2
			DataGridView2CDEM.Columns.Insert(0, celda2)
			DataGridView2CDEM.Columns(1).Visible = False
			DataGridView2CDEM.Columns(2).Visible = False
			DataGridView2CDEM.Columns(3).HeaderText = "Cod"
			DataGridView2CDEM.Columns(3).Width = 40
			DataGridView2CDEM.Columns(4).HeaderText = "Cliente"
			DataGridView2CDEM.Columns(4).Width = 230
			DataGridView2CDEM.Columns(5).Visible = False
			DataGridView2CDEM.Columns(6).HeaderText = "Subcliente"
			DataGridView2CDEM.Columns(6).Width = 170
			' IDTETALLEEMPEADO, the seventh data column, stays hidden but is what PictureBox5
			' deletes by.
			DataGridView2CDEM.Columns(7).Visible = False

			For I As Integer = 0 To 7
				DataGridView2CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
			Next

		Catch ex As Exception
			MsgBox("No se ha podido obtener los clientes autorizados", MsgBoxStyle.Critical)
			Me.Cursor = Cursors.Default
			Exit Sub
		End Try

		Me.Cursor = Cursors.Default


	End Sub

	''' <summary>
	''' Company choice drives valorEmpresa, VarServicioOEtt ("T" for ETT, "S" for the rest), the
	''' city list and the department list, then reloads the available clients once primero is set.
	''' ETT lists seven cities and seven departments; OUTSOURCING and RIARYS hide the city combo and
	''' keep its old items; ALDETALLE and HORECA get their own shorter city lists.
	''' </summary>
	Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6CDEM.SelectedIndexChanged
		Me.Cursor = Cursors.WaitCursor
		' Runs before the city list is rebuilt, so it can raise ComboBox5CDEM's
		' SelectedIndexChanged, whose handler may reload the available clients using the company
		' code held from the previous choice.
		ComboBox5CDEM.SelectedItem = "Madrid"

		Select Case ComboBox6CDEM.SelectedItem

			Case "ETT"
				valorEmpresa = "1"
				Label9.Visible = True
				ComboBox5CDEM.Visible = True
				VarServicioOEtt = "T"
				ComboBox5CDEM.Items.Clear()
				ComboBox5CDEM.Items.Add("Madrid")
				ComboBox5CDEM.Items.Add("Malaga")
				ComboBox5CDEM.Items.Add("Sevilla")
				ComboBox5CDEM.Items.Add("Guadalajara")
				ComboBox5CDEM.Items.Add("Barcelona")
				ComboBox5CDEM.Items.Add("Bilbao")
				ComboBox5CDEM.Items.Add("Valencia")
				ComboBox4CDEM.Items.Clear()
				ComboBox4CDEM.Items.Add("Restauracion")
				ComboBox4CDEM.Items.Add("Cocina")
				ComboBox4CDEM.Items.Add("PisosETT")
				ComboBox4CDEM.Items.Add("PisosNH")
				ComboBox4CDEM.Items.Add("PisosPP")
				ComboBox4CDEM.Items.Add("PisosAD")
				ComboBox4CDEM.Items.Add("RRHH")
				ComboBox4CDEM.Text = "Restauracion"
			Case "OUTSOURCING"
				valorEmpresa = "3"
				Label9.Visible = False
				ComboBox5CDEM.Visible = False
				VarServicioOEtt = "S"
				ComboBox4CDEM.Items.Clear()
				ComboBox4CDEM.Items.Add("PisosETT")
				ComboBox4CDEM.Items.Add("PisosNH")
				ComboBox4CDEM.Items.Add("PisosPP")
				ComboBox4CDEM.Items.Add("PisosAD")
				ComboBox4CDEM.Text = "PisosETT"

			Case "ALDETALLE"
				valorEmpresa = "5"
				Label9.Visible = True
				ComboBox5CDEM.Visible = True
				VarServicioOEtt = "S"
				ComboBox5CDEM.Items.Clear()
				ComboBox5CDEM.Items.Clear()
				ComboBox5CDEM.Items.Add("Madrid")
				ComboBox5CDEM.Items.Add("Malaga")
				ComboBox5CDEM.Items.Add("Sevilla")
				ComboBox5CDEM.Items.Add("Valencia")
				ComboBox4CDEM.Items.Clear()
				ComboBox4CDEM.Items.Add("PisosETT")
				ComboBox4CDEM.Items.Add("PisosNH")
				ComboBox4CDEM.Items.Add("PisosPP")
				ComboBox4CDEM.Items.Add("PisosAD")
				ComboBox4CDEM.Text = "PisosETT"


			Case "RIARYS"
				valorEmpresa = "6"
				Label9.Visible = False
				ComboBox5CDEM.Visible = False
				VarServicioOEtt = "S"
				ComboBox4CDEM.Items.Clear()
				ComboBox4CDEM.Items.Add("PisosETT")
				ComboBox4CDEM.Items.Add("PisosNH")
				ComboBox4CDEM.Items.Add("PisosPP")
				ComboBox4CDEM.Items.Add("PisosAD")
				ComboBox4CDEM.Text = "PisosETT"

			Case "HORECA"
				valorEmpresa = "9"
				Label9.Visible = True
				ComboBox5CDEM.Visible = True
				VarServicioOEtt = "S"
				ComboBox5CDEM.Items.Clear()
				ComboBox5CDEM.Items.Clear()
				ComboBox5CDEM.Items.Add("Barcelona")
				ComboBox5CDEM.Items.Add("Bilbao")
				ComboBox4CDEM.Items.Clear()
				ComboBox4CDEM.Items.Add("PisosETT")
				ComboBox4CDEM.Items.Add("PisosNH")
				ComboBox4CDEM.Items.Add("PisosPP")
				ComboBox4CDEM.Items.Add("PisosAD")
				ComboBox4CDEM.Text = "PisosETT"

		End Select

		' For ETT, ALDETALLE and HORECA the city items were just cleared, which drops the
		' selection, so this falls to Case Else and valorCentro becomes 1 until a city is picked.
		Select Case ComboBox5CDEM.SelectedItem
			Case "Madrid"
				valorCentro = 1
			Case "Guadalajara"
				valorCentro = 19
			Case "Malaga"
				valorCentro = 2
			Case "Sevilla"
				valorCentro = 3
			Case "Barcelona"
				valorCentro = 8
			Case "Bilbao"
				valorCentro = 48
			Case "Valencia"
				valorCentro = 46
			Case Else
				valorCentro = 1
		End Select


		' Skipped on the first call so the initial selection does not query; the grid is emptied
		' before the query so that a failure leaves no stale rows.
		If primero <> 0 Then
			dtLimpia3 = DataGridView1CDEM.DataSource
			If Not dtLimpia3 Is Nothing Then
				dtLimpia3.Rows.Clear()
			End If
			Dim Sqlduplicidad As New SqlClient.SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro
                        order by clnombre", ConexionSYDANIA)
			Sqlduplicidad.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
			Sqlduplicidad.Parameters.AddWithValue("@centro", If(valorCentro, ""))
			Dim TablaDuplicidad As New DataTable
			Dim AdaptadorDuplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)

			Try
				AdaptadorDuplicidad.Fill(TablaDuplicidad)

				DataGridView1CDEM.Columns.Clear()
				DataGridView1CDEM.DataSource = TablaDuplicidad
				DataGridView1CDEM.Columns.Insert(0, celda)
				DataGridView1CDEM.Columns(1).Visible = False
				DataGridView1CDEM.Columns(2).Visible = False
				DataGridView1CDEM.Columns(3).HeaderText = "Cod"
				DataGridView1CDEM.Columns(3).Width = 40
				DataGridView1CDEM.Columns(4).HeaderText = "Cliente"
				DataGridView1CDEM.Columns(4).Width = 230
				DataGridView1CDEM.Columns(5).Visible = False
				DataGridView1CDEM.Columns(6).HeaderText = "Subcliente"
				DataGridView1CDEM.Columns(6).Width = 170

				For I As Integer = 0 To 6
					DataGridView1CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
				Next

			Catch ex As Exception
				MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
				Me.Cursor = Cursors.Default
				Exit Sub
			End Try
		End If

		Me.Cursor = Cursors.Default
		' Reached only when the handler gets to its end; a failed query returns earlier and leaves
		' primero as it was.
		primero = 1

	End Sub

	''' <summary>
	''' Adds each ticked row of the available-clients grid to DETALLEEMPLEADOS for LaID, then
	''' reloads the assigned-clients grid. An employee must be picked first, since every new row
	''' takes LaID as idempleado.
	''' </summary>
	Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4CDEM.Click
		PictureBox4CDEM.Select()

		For Each row As DataGridViewRow In DataGridView1CDEM.Rows

			' An unticked cell holds Nothing, which converts to False, so only ticked rows are
			' inserted.
			Dim con As Boolean = row.Cells("Sel").Value

			If con Then
				' The assigned grid is cleared here and fully rebuilt by the reload after the
				' loop.
				DataGridView2CDEM.Columns.Clear()
				' The new detail key is the current maximum plus one, read again for each ticked
				' row so consecutive inserts get consecutive keys: with a maximum of 41 the first
				' row gets 42 and the next 43. An empty table gives DBNull, treated as 0, so the
				' first key is 1.
				Dim Sqlduplicidad = New SqlClient.SqlCommand(" SELECT MAX(IDTETALLEEMPEADO) IDTETALLEEMPEADO FROM DETALLEEMPLEADOS", ConexionPrivavia)
				Dim TablaDuplicidad As New DataTable
				Dim AdaptadorDuplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)
				AdaptadorDuplicidad.Fill(TablaDuplicidad)

				Dim idDetalleNuevo As Integer
				idDetalleNuevo = If(IsDBNull(TablaDuplicidad.Rows(0).Item("IDTETALLEEMPEADO")), 0, Convert.ToInt32(TablaDuplicidad.Rows(0).Item("IDTETALLEEMPEADO")))
				idDetalleNuevo = idDetalleNuevo + 1

				' Read by column name from the hidden catalog columns, so these lookups do not
				' depend on where celda sits.
				Dim empresa = Trim(row.Cells("clempresa").Value)
				Dim centro = Trim(row.Cells("clcentro").Value)
				Dim cliente = Trim(row.Cells("clcodigo").Value)
				Dim subcliente = Trim(row.Cells("cclcentrocliente").Value)

				Try

					' The insert is executed through SqlDataAdapter.Fill; a statement that returns
					' no rows just leaves the table empty.
					Dim Sqlduplicidadma = New SqlClient.SqlCommand("INSERT INTO DETALLEEMPLEADOS (IDTETALLEEMPEADO, idempleado,  empresa,centro,idcliente,idsubcliente) 
                                                    VALUES(@id, @idempleado, @empresa, @centro, @cliente, @subcliente )", ConexionPrivavia)
					Sqlduplicidadma.Parameters.AddWithValue("@id", idDetalleNuevo)
					Sqlduplicidadma.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
					Sqlduplicidadma.Parameters.AddWithValue("@empresa", empresa)
					Sqlduplicidadma.Parameters.AddWithValue("@centro", centro)
					Sqlduplicidadma.Parameters.AddWithValue("@cliente", cliente)
					Sqlduplicidadma.Parameters.AddWithValue("@subcliente", subcliente)

					Dim TablaDuplicidadma As New DataTable
					Dim AdaptadorDuplicidadma As New SqlClient.SqlDataAdapter(Sqlduplicidadma)
					AdaptadorDuplicidadma.Fill(TablaDuplicidadma)

				Catch ex As Exception
					' The message assumes the failure is a duplicate assignment. Rows inserted
					' before the failing one stay, the remaining ticked rows are skipped, and
					' control still reaches the reload below.
					MsgBox("Ya has metido alguno de estos clientes" & vbCrLf & ex.Message)
					Me.Cursor = Cursors.Default
					Exit For
				End Try

			End If
		Next

		' Reloads so the new assignments appear together with their IDTETALLEEMPEADO, which the
		' delete button needs.
		Dim Sqlduplicidad2 = New SqlClient.SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
		Sqlduplicidad2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
		Dim TablaDuplicidad2 As New DataTable
		Dim AdaptadorDuplicidad2 As New SqlClient.SqlDataAdapter(Sqlduplicidad2)

		Try
			AdaptadorDuplicidad2.Fill(TablaDuplicidad2)

			DataGridView2CDEM.Columns.Clear()
			DataGridView2CDEM.DataSource = TablaDuplicidad2
			DataGridView2CDEM.Columns.Insert(0, celda2)
			DataGridView2CDEM.Columns(1).Visible = False
			DataGridView2CDEM.Columns(2).Visible = False
			DataGridView2CDEM.Columns(3).HeaderText = "Cod"
			DataGridView2CDEM.Columns(3).Width = 40
			DataGridView2CDEM.Columns(4).HeaderText = "Cliente"
			DataGridView2CDEM.Columns(4).Width = 230
			DataGridView2CDEM.Columns(5).Visible = False
			DataGridView2CDEM.Columns(6).HeaderText = "Subcliente"
			DataGridView2CDEM.Columns(6).Width = 170
			DataGridView2CDEM.Columns(7).Visible = False

			For I As Integer = 0 To 7
				DataGridView2CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
			Next

		Catch ex As Exception
			MsgBox("No se ha podido obtener los clientes autorizados", MsgBoxStyle.Critical)
			Me.Cursor = Cursors.Default
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' Deletes each ticked row of the assigned-clients grid by its IDTETALLEEMPEADO, then reloads
	''' that grid for LaID.
	''' </summary>
	Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5CDEM.Click
		PictureBox5CDEM.Select()

		For Each row As DataGridViewRow In DataGridView2CDEM.Rows

			' The "Del" column is celda2; unticked cells hold Nothing and read as False.
			Dim con As Boolean = row.Cells("Del").Value
			If con Then
				Dim idDetalle As String
				idDetalle = Trim(row.Cells("IDTETALLEEMPEADO").Value)

				Try
					Dim Sqlduplicidadma2 = New SqlClient.SqlCommand("delete from DETALLEEMPLEADOS where IDTETALLEEMPEADO = @id", ConexionPrivavia)
					Sqlduplicidadma2.Parameters.AddWithValue("@id", idDetalle)
					Dim TablaDuplicidadma2 As New DataTable
					Dim AdaptadorDuplicidadma2 As New SqlClient.SqlDataAdapter(Sqlduplicidadma2)
					AdaptadorDuplicidadma2.Fill(TablaDuplicidadma2)
				Catch ex As Exception
					' On the first failure the handler returns without reloading, so deletions
					' already done are committed while the grid still shows those rows until the
					' next reload.
					MsgBox("No se ha podido elimiar las empresas seleccionadas" & vbCrLf & ex.Message)
					Me.Cursor = Cursors.Default
					Exit Sub
				End Try

			End If
		Next

		' Same assigned-clients query as the row click, so the grid shows what remains for LaID.
		Dim Sqlduplicidad2 = New SqlClient.SqlCommand("SELECT    clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,IDTETALLEEMPEADO 
        FROM  cencli INNER JOIN  clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND 
        cencli.cclcodigo = clientes.clcodigo   inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEMPLEADOS on clcodigo = IDCLIENTE and
        cclcentrocliente = IDSUBCLIENTE and EMPRESA = clempresa and CENTRO = clcentro
        WHERE idempleado = @idempleado 
        order by clnombre", ConexionSYDANIA)
		Sqlduplicidad2.Parameters.AddWithValue("@idempleado", Convert.ToString(LaID))
		Dim TablaDuplicidad2 As New DataTable
		Dim AdaptadorDuplicidad2 As New SqlClient.SqlDataAdapter(Sqlduplicidad2)

		Try
			AdaptadorDuplicidad2.Fill(TablaDuplicidad2)

			DataGridView2CDEM.Columns.Clear()
			DataGridView2CDEM.DataSource = TablaDuplicidad2
			DataGridView2CDEM.Columns.Insert(0, celda2)
			DataGridView2CDEM.Columns(1).Visible = False
			DataGridView2CDEM.Columns(2).Visible = False
			DataGridView2CDEM.Columns(3).HeaderText = "Cod"
			DataGridView2CDEM.Columns(3).Width = 40
			DataGridView2CDEM.Columns(4).HeaderText = "Cliente"
			DataGridView2CDEM.Columns(4).Width = 230
			DataGridView2CDEM.Columns(5).Visible = False
			DataGridView2CDEM.Columns(6).HeaderText = "Subcliente"
			DataGridView2CDEM.Columns(6).Width = 170
			DataGridView2CDEM.Columns(7).Visible = False

			For I As Integer = 0 To 7
				DataGridView2CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
			Next

		Catch ex As Exception
			MsgBox("No se ha podido obtener los clientes autorizados", MsgBoxStyle.Critical)
			Me.Cursor = Cursors.Default
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' Creates a new employee from the edit controls. The four required fields are checked in order
	''' (SYDANIA number, name, password, email) and the first empty one stops with a message; a
	''' level must also be chosen, after which the row is inserted and the employee list is
	''' reloaded.
	''' </summary>
	Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1CDEM.Click

		If TextBox3CDEM.Text = "" Then
			MsgBox("Falta el nº SYDANIA")
			Exit Sub
		End If

		If TextBox11CDEM.Text = "" Then
			MsgBox("Falta el nombre de usuario")
			Exit Sub
		End If

		If TextBox1CDEM.Text = "" Then
			MsgBox("Falta la contraseña")
			Exit Sub
		End If

		If TextBox2CDEM.Text = "" Then
			MsgBox("Falta el correo")
			Exit Sub
		End If

		Me.Cursor = Cursors.WaitCursor

		Dim autorizadoCDEM As String = "N"

		If CheckBox1CDEM.Checked Then
			autorizadoCDEM = "S"
		End If
		'AÑADIR EL NUEVO USUARIO
		Dim Sqlduplicidad As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM EMPLEADO", ConexionPrivavia)
		Dim TablaDuplicidad As New DataTable
		Dim AdaptadorDuplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)
		AdaptadorDuplicidad.Fill(TablaDuplicidad)
		' The maximum ID comes back as text and the + 1 below is numeric addition under late
		' binding, so "57" becomes 58 and is stored back as "58".
		Dim idEmpleadoNuevo As String = Convert.ToString(TablaDuplicidad.Rows(0).Item("ID"))
		idEmpleadoNuevo = idEmpleadoNuevo + 1
		Dim nivelacceso As String = ""

		' Reverse of the level table in the row-click handler: the exact combo text maps to the
		' stored level code, and any other text leaves nivelacceso empty so the check below stops
		' the insert.
		Select Case ComboBox1CDEM.SelectedItem
			Case "Nivel 1 (Cesa y recepcion)"
				nivelacceso = "1"
			Case "Nivel 2 (pisosETT)"
				nivelacceso = "2"
			Case "Nivel 3 (educa)"
				nivelacceso = "3"
			Case "Nivel 4 (Cocina)"
				nivelacceso = "4"
			Case "Nivel 5 (Administracion)"
				nivelacceso = "5"
			Case "Nivel 8 (Restauracion)"
				nivelacceso = "8"
			Case "Nivel 10 (SUPERVISOR)"
				nivelacceso = "10"
			Case "Nivel 12 (RRHH)"
				nivelacceso = "12"
			Case "Nivel 6 (Comercial)"
				nivelacceso = "6"
			Case "Nivel 13 (pisosNH)"
				nivelacceso = "13"
			Case "Nivel 14 (pisosPP)"
				nivelacceso = "14"
			Case "Nivel 7 (Responsables en hoteles)"
				nivelacceso = "7"
			Case "Nivel 15 (Mantenimiento)"
				nivelacceso = "15"
			Case "Nivel 20 (Clientes)"
				nivelacceso = "20"
		End Select

		If nivelacceso = "" Then
			MsgBox("Nivel de acceso no seleccionado")
			Me.Cursor = Cursors.Default
			Exit Sub
		End If

		' Repeats ComboBox4's handler so Dpto matches the current selection; with nothing selected
		' Dpto keeps its previous value.
		Select Case ComboBox4CDEM.SelectedItem
			Case "Restauracion"
				Dpto = "Restauracion"
			Case "Cocina"
				Dpto = "Cocina"
			Case "PisosAD"
				Dpto = "PisosAD"
			Case "RRHH"
				Dpto = "RRHH"
			Case "PisosPP"
				Dpto = "PisosPP"
			Case "PisosNH"
				Dpto = "PisosNH"
			Case "PisosETT"
				Dpto = "PisosETT"
		End Select

		' The new employee's grado is one above the current user's VarGrado, or two above when
		' VarGrado is 1: VarGrado 1 gives 3, VarGrado 4 gives 5. Either way it is greater than
		' VarGrado, so the grado filter built below includes the new employee.
		Dim Grado As Object

		If VarGrado = 1 Then
			Grado = VarGrado + 2
		Else
			Grado = VarGrado + 1
		End If

		valorcentro2 = ControlDeUsuarios.CentroDeCiudad(ComboBox5CDEM.SelectedItem)

		' EMPRESA is fixed to '1' in the SQL text while the company code chosen in ComboBox6CDEM
		' goes to convenio; Cli, CLI2 and Dpto fall back to "" when unset so each parameter has a
		' value.
		Dim INSERTSQL = New SqlClient.SqlCommand("INSERT INTO EMPLEADO (ID, NOMBRE,PASS,NivelAcceso,correo,autorizado,idcliente,idsubcliente,empresa,centro,dpto,convenio, SYDANIA,grado ) 
        VALUES(@id,@nombre,@pass,@nivel,@correo,@autorizado,@cli,
        @cli2,'1',@centro,@dpto,@convenio,@sydania,@grado)", ConexionPrivavia)
		INSERTSQL.Parameters.AddWithValue("@id", idEmpleadoNuevo)
		INSERTSQL.Parameters.AddWithValue("@nombre", TextBox11CDEM.Text)
		INSERTSQL.Parameters.AddWithValue("@pass", TextBox1CDEM.Text)
		INSERTSQL.Parameters.AddWithValue("@nivel", nivelacceso)
		INSERTSQL.Parameters.AddWithValue("@correo", TextBox2CDEM.Text)
		INSERTSQL.Parameters.AddWithValue("@autorizado", autorizadoCDEM)
		INSERTSQL.Parameters.AddWithValue("@cli", If(Cli, ""))
		INSERTSQL.Parameters.AddWithValue("@cli2", If(CLI2, ""))
		INSERTSQL.Parameters.AddWithValue("@centro", Convert.ToString(valorcentro2))
		INSERTSQL.Parameters.AddWithValue("@dpto", If(Dpto, ""))
		INSERTSQL.Parameters.AddWithValue("@convenio", If(valorEmpresa, ""))
		INSERTSQL.Parameters.AddWithValue("@sydania", TextBox3CDEM.Text)
		INSERTSQL.Parameters.AddWithValue("@grado", Convert.ToString(Grado))

		Dim INSERTTABLA As New DataTable
		Dim INSERTADAPTADOR As New SqlClient.SqlDataAdapter(INSERTSQL)

		' A failed insert shows the database message and returns before the list is reloaded.
		Try
			INSERTADAPTADOR.Fill(INSERTTABLA)
			MsgBox("Usuario añadido con exito", MsgBoxStyle.Information)
		Catch ex As Exception
			MsgBox("No se ha podido añadir el usuario nuevo" & vbLf & ex.Message, MsgBoxStyle.Critical)
			Me.Cursor = Cursors.Default
			Exit Sub
		End Try

		' From here on cadenita is the grado filter for users other than "10": employees with a
		' grado above VarGrado, plus the row whose id equals IDEmpleado. The later update and
		' delete refreshes reuse it.
		If VarAcceso = "10" Then
			cadenita = ""
		Else
			cadenita = "where (( grado > @grado) or (id = @idempleado))"
		End If

		' Same ten columns in the same order as in Load, so the positional formatting below still
		' fits.
		Dim Sqlduplicidad2 As New SqlClient.SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
		' With an empty cadenita these two parameters are sent but not referenced by the
		' statement.
		Sqlduplicidad2.Parameters.AddWithValue("@grado", Convert.ToString(VarGrado))
		Sqlduplicidad2.Parameters.AddWithValue("@idempleado", If(IDEmpleado, ""))
		Dim TablaPostesDuplicidad2 As New DataTable
		Dim AdaptadorPostesduplicidad2 As New SqlClient.SqlDataAdapter(Sqlduplicidad2)
		AdaptadorPostesduplicidad2.Fill(TablaPostesDuplicidad2)
		DataGridView3CDEM.DataSource = TablaPostesDuplicidad2
		DataGridView3CDEM.Columns(0).HeaderText = "ID"
		DataGridView3CDEM.Columns(0).Width = 50
		DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
		DataGridView3CDEM.Columns(1).Width = 150
		DataGridView3CDEM.Columns(2).HeaderText = "PASS"
		DataGridView3CDEM.Columns(2).Width = 100
		DataGridView3CDEM.Columns(3).HeaderText = "NIV"
		DataGridView3CDEM.Columns(3).Width = 50
		DataGridView3CDEM.Columns(4).HeaderText = "Email"
		DataGridView3CDEM.Columns(4).Width = 300
		DataGridView3CDEM.Columns(5).Visible = False
		DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
		DataGridView3CDEM.Columns(6).Width = 100
		DataGridView3CDEM.Columns(7).Visible = False
		DataGridView3CDEM.Columns(8).Visible = False
		DataGridView3CDEM.Columns(9).Visible = False

		' Masked again because the grid was rebound to a freshly read table.
		If VarAcceso <> "10" Then
			For Each row As DataGridViewRow In DataGridView3CDEM.Rows
				row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
			Next
		End If

		For I As Integer = 0 To 7
			DataGridView3CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
		Next

		Me.Cursor = Cursors.Default

	End Sub

	''' <summary>
	''' Deletes the employee held in LaID after a Yes/No confirmation, then its detail rows, then
	''' reloads the list with the current cadenita. The guard checks only that a name is present in
	''' TextBox11CDEM.
	''' </summary>
	Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3CDEM.Click
		If TextBox11CDEM.Text = "" Then
			MsgBox("No hay seleccionado ningun usuario")
			Exit Sub
		End If

		' valor3 receives the MsgBox result; only Yes goes on to delete.
		valor3 = MsgBox("SE VA A ELIMINAR A " & TextBox11CDEM.Text & "", vbYesNo, "¿ ESTA SEGURO ?")

		If valor3 = vbYes Then

			' The employee row goes first; if removing its DETALLEEMPLEADOS rows then fails, the
			' employee is already gone and the handler returns without reloading the list.
			Dim Sqlduplicidad As New SqlClient.SqlCommand("DELETE FROM EMPLEADO WHERE ID = @id", ConexionPrivavia)
			Sqlduplicidad.Parameters.AddWithValue("@id", Convert.ToString(LaID))
			Dim TablaDuplicidad As New DataTable
			Dim AdaptadorDuplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)
			Try
				AdaptadorDuplicidad.Fill(TablaDuplicidad)
			Catch ex As Exception
				MsgBox("No se ha podido eliminar el usuario")
				Exit Sub
			End Try

			Dim Sqlduplicidad2 = New SqlClient.SqlCommand("DELETE FROM DETALLEEMPLEADOS WHERE IDEMPLEADO = @id", ConexionPrivavia)
			Sqlduplicidad2.Parameters.AddWithValue("@id", Convert.ToString(LaID))
			Dim TablaDuplicidad2 As New DataTable
			Dim AdaptadorDuplicidad2 As New SqlClient.SqlDataAdapter(Sqlduplicidad2)
			Try
				AdaptadorDuplicidad2.Fill(TablaDuplicidad2)
			Catch ex As Exception
				MsgBox("No se ha podido eliminar los detalles del usuario")
				Exit Sub
			End Try
			' Reuses cadenita as it stands, which may be the filter set in Load or the grado
			' filter set after an insert.
			Dim Sqlduplicidad3 As New SqlClient.SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
			Sqlduplicidad3.Parameters.AddWithValue("@grado", Convert.ToString(VarGrado))
			Sqlduplicidad3.Parameters.AddWithValue("@idempleado", If(IDEmpleado, ""))
			Dim TablaPostesDuplicidad3 As New DataTable
			Dim AdaptadorPostesduplicidad3 As New SqlClient.SqlDataAdapter(Sqlduplicidad3)
			AdaptadorPostesduplicidad3.Fill(TablaPostesDuplicidad3)
			DataGridView3CDEM.DataSource = TablaPostesDuplicidad3
			DataGridView3CDEM.Columns(0).HeaderText = "ID"
			DataGridView3CDEM.Columns(0).Width = 50
			DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
			DataGridView3CDEM.Columns(1).Width = 150
			DataGridView3CDEM.Columns(2).HeaderText = "PASS"
			DataGridView3CDEM.Columns(2).Width = 100
			DataGridView3CDEM.Columns(3).HeaderText = "NIV"
			DataGridView3CDEM.Columns(3).Width = 50
			DataGridView3CDEM.Columns(4).HeaderText = "Email"
			DataGridView3CDEM.Columns(4).Width = 300
			DataGridView3CDEM.Columns(5).Visible = False
			DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
			DataGridView3CDEM.Columns(7).Visible = False
			DataGridView3CDEM.Columns(8).Visible = False
			DataGridView3CDEM.Columns(9).Visible = False

			For I As Integer = 0 To 7
				DataGridView3CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
			Next

			If VarAcceso <> "10" Then

				For Each row As DataGridViewRow In DataGridView3CDEM.Rows
					row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
				Next

			End If

		End If

		Me.Cursor = Cursors.Default


	End Sub

	''' <summary>
	''' Keeps Dpto in step with the department combo; a selection outside these seven, or none,
	''' leaves Dpto unchanged.
	''' </summary>
	Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4CDEM.SelectedIndexChanged
		Select Case ComboBox4CDEM.SelectedItem
			Case "Restauracion"
				Dpto = "Restauracion"
			Case "Cocina"
				Dpto = "Cocina"
			Case "PisosAD"
				Dpto = "PisosAD"
			Case "RRHH"
				Dpto = "RRHH"
			Case "PisosPP"
				Dpto = "PisosPP"
			Case "PisosNH"
				Dpto = "PisosNH"
			Case "PisosETT"
				Dpto = "PisosETT"
		End Select
	End Sub

	''' <summary>
	''' Writes the edit controls back to the EMPLEADO row whose id is LaID, using the same field
	''' checks and level mapping as the insert, then reloads the list with the current cadenita.
	''' Unlike the insert, ID and grado are left as they are.
	''' </summary>
	Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2CDEM.Click

		If TextBox3CDEM.Text = "" Then
			MsgBox("Falta el nº SYDANIA")
			Exit Sub
		End If

		If TextBox11CDEM.Text = "" Then
			MsgBox("Falta el nombre de usuario")
			Exit Sub
		End If

		If TextBox1CDEM.Text = "" Then
			MsgBox("Falta la contraseña")
			Exit Sub
		End If

		If TextBox2CDEM.Text = "" Then
			MsgBox("Falta el correo")
			Exit Sub
		End If

		Me.Cursor = Cursors.WaitCursor

		Dim autorizadoCDEM As String = "N"

		If CheckBox1CDEM.Checked Then
			autorizadoCDEM = "S"
		End If

		Dim nivelacceso As String = ""

		Select Case ComboBox1CDEM.SelectedItem
			Case "Nivel 1 (Cesa y recepcion)"
				nivelacceso = "1"
			Case "Nivel 2 (pisosETT)"
				nivelacceso = "2"
			Case "Nivel 3 (educa)"
				nivelacceso = "3"
			Case "Nivel 4 (Cocina)"
				nivelacceso = "4"
			Case "Nivel 5 (Administracion)"
				nivelacceso = "5"
			Case "Nivel 8 (Restauracion)"
				nivelacceso = "8"
			Case "Nivel 10 (SUPERVISOR)"
				nivelacceso = "10"
			Case "Nivel 12 (RRHH)"
				nivelacceso = "12"
			Case "Nivel 6 (Comercial)"
				nivelacceso = "6"
			Case "Nivel 13 (pisosNH)"
				nivelacceso = "13"
			Case "Nivel 14 (pisosPP)"
				nivelacceso = "14"
			Case "Nivel 7 (Responsables en hoteles)"
				nivelacceso = "7"
			Case "Nivel 15 (Mantenimiento)"
				nivelacceso = "15"
			Case "Nivel 20 (Clientes)"
				nivelacceso = "20"
		End Select

		If nivelacceso = "" Then
			MsgBox("Nivel de acceso no seleccionado")
			Me.Cursor = Cursors.Default
			Exit Sub
		End If

		Select Case ComboBox4CDEM.SelectedItem
			Case "Restauracion"
				Dpto = "Restauracion"
			Case "Cocina"
				Dpto = "Cocina"
			Case "PisosAD"
				Dpto = "PisosAD"
			Case "RRHH"
				Dpto = "RRHH"
			Case "PisosPP"
				Dpto = "PisosPP"
			Case "PisosNH"
				Dpto = "PisosNH"
			Case "PisosETT"
				Dpto = "PisosETT"
		End Select


		' PASS is written unless the user is not VarAcceso "10" and TextBox1CDEM holds nothing but
		' asterisks, which is how the masked value from the grid arrives: "****" leaves the stored
		' password alone, "abcd" replaces it. A "10" user sees real passwords, so for them PASS is
		' written on every update.
		Dim Cadpass As String = ", PASS = @pass"

		If VarAcceso <> "10" Then
			If TextBox1CDEM.Text = New String("*"c, TextBox1CDEM.Text.Length) Then
				Cadpass = ""
			End If
		End If
		valorcentro2 = ControlDeUsuarios.CentroDeCiudad(ComboBox5CDEM.SelectedItem)

		Dim Sqlduplicidad = New SqlClient.SqlCommand("UPDATE EMPLEADO SET NOMBRE =@nombre, NivelAcceso = @nivel, correo = @correo,
        IDCLIENTE = @cli,IDSUBCLIENTE = @cli2, EMPRESA = '1', CENTRO = @centro, AUTORIZADO = @autorizado,DPTO = @dpto,convenio = @convenio, SYDANIA = @sydania  " & Cadpass & "
        where id= @id", ConexionPrivavia)
		Sqlduplicidad.Parameters.AddWithValue("@nombre", TextBox11CDEM.Text)
		Sqlduplicidad.Parameters.AddWithValue("@nivel", nivelacceso)
		Sqlduplicidad.Parameters.AddWithValue("@correo", Trim(TextBox2CDEM.Text))
		Sqlduplicidad.Parameters.AddWithValue("@cli", If(Cli, ""))
		Sqlduplicidad.Parameters.AddWithValue("@cli2", If(CLI2, ""))
		Sqlduplicidad.Parameters.AddWithValue("@centro", Convert.ToString(valorcentro2))
		Sqlduplicidad.Parameters.AddWithValue("@autorizado", autorizadoCDEM)
		Sqlduplicidad.Parameters.AddWithValue("@dpto", If(Dpto, ""))
		Sqlduplicidad.Parameters.AddWithValue("@convenio", If(valorEmpresa, ""))
		Sqlduplicidad.Parameters.AddWithValue("@sydania", TextBox3CDEM.Text)
		' Added whether or not Cadpass puts PASS into the statement.
		Sqlduplicidad.Parameters.AddWithValue("@pass", TextBox1CDEM.Text)
		Sqlduplicidad.Parameters.AddWithValue("@id", Convert.ToString(LaID))

		Dim Tabladuplicidad As New DataTable
		Dim Adaptadorduplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)

		' On failure the handler returns before the list is reloaded.
		Try
			Adaptadorduplicidad.Fill(Tabladuplicidad)
		Catch ex As Exception
			MsgBox("No se ha podido eliminar el usuario usuario")
			Exit Sub
		End Try


		Dim Sqlduplicidad3 As New SqlClient.SqlCommand("SELECT ID, NOMBRE, PASS, NivelAcceso,correo,autorizado,dpto,idcliente,convenio,SYDANIA FROM EMPLEADO " & cadenita & " ORDER BY NOMBRE", ConexionPrivavia)
		Sqlduplicidad3.Parameters.AddWithValue("@grado", Convert.ToString(VarGrado))
		Sqlduplicidad3.Parameters.AddWithValue("@idempleado", If(IDEmpleado, ""))
		Dim TablaPostesDuplicidad3 As New DataTable
		Dim AdaptadorPostesduplicidad3 As New SqlClient.SqlDataAdapter(Sqlduplicidad3)
		AdaptadorPostesduplicidad3.Fill(TablaPostesDuplicidad3)
		DataGridView3CDEM.DataSource = TablaPostesDuplicidad3
		DataGridView3CDEM.Columns(0).HeaderText = "ID"
		DataGridView3CDEM.Columns(0).Width = 50
		DataGridView3CDEM.Columns(1).HeaderText = "NOMBRE"
		DataGridView3CDEM.Columns(1).Width = 150
		DataGridView3CDEM.Columns(2).HeaderText = "PASS"
		DataGridView3CDEM.Columns(2).Width = 100
		DataGridView3CDEM.Columns(3).HeaderText = "NIV"
		DataGridView3CDEM.Columns(3).Width = 50
		DataGridView3CDEM.Columns(4).HeaderText = "Email"
		DataGridView3CDEM.Columns(4).Width = 300
		DataGridView3CDEM.Columns(5).Visible = False
		DataGridView3CDEM.Columns(6).HeaderText = "Dpto"
		DataGridView3CDEM.Columns(7).Visible = False
		DataGridView3CDEM.Columns(8).Visible = False
		DataGridView3CDEM.Columns(9).Visible = False

		For I As Integer = 0 To 7
			DataGridView3CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
		Next

		If VarAcceso <> "10" Then

			For Each row As DataGridViewRow In DataGridView3CDEM.Rows
				row.Cells("PASS").Value = New String("*"c, Convert.ToString(row.Cells("PASS").Value).Length)
			Next

		End If

		Me.Cursor = Cursors.Default

		' Reset once the update is done; the insert and the update each compute it again from the
		' city combo before use.
		valorcentro2 = ""

	End Sub

	''' <summary>
	''' Clears name, password, email, level and authorisation for a fresh entry. LaID is not
	''' cleared, so a later update still writes to the last clicked employee; TextBox3CDEM also
	''' keeps its value.
	''' </summary>
	Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
		TextBox1CDEM.Text = ""
		TextBox11CDEM.Text = ""
		TextBox2CDEM.Text = ""
		ComboBox1CDEM.Text = ""
		CheckBox1CDEM.Checked = False
	End Sub

	''' <summary>
	''' City choice sets valorCentro and, once primero is set, reloads the available clients for
	''' valorEmpresa and the new city. It also runs when the company handler selects or clears the
	''' city list.
	''' </summary>
	Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5CDEM.SelectedIndexChanged
		Select Case ComboBox5CDEM.SelectedItem
			Case "Madrid"
				valorCentro = 1
			Case "Guadalajara"
				valorCentro = 19
			Case "Malaga"
				valorCentro = 2
			Case "Sevilla"
				valorCentro = 3
			Case "Barcelona"
				valorCentro = 8
			Case "Bilbao"
				valorCentro = 48
			Case "Valencia"
				valorCentro = 46
			Case Else
				valorCentro = 1
		End Select


		' Same guard and pre-clearing as in the company handler: the first call only records the
		' code, later calls empty the grid and query again.
		If primero <> 0 Then
			dtLimpia3 = DataGridView1CDEM.DataSource
			If Not dtLimpia3 Is Nothing Then
				dtLimpia3.Rows.Clear()
			End If
			Dim Sqlduplicidad As New SqlClient.SqlCommand("SELECT        clientes.clempresa, clientes.clcentro, clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre
                        FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
                        WHERE        (clientes.clbloqueado = N'N') and cclcentrocliente > '0' AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and cclnombre not like '%centro%' and cclnombre <> 'NO'
						AND clempresa = @empresa AND clcentro = @centro
                        order by clnombre", ConexionSYDANIA)
			Sqlduplicidad.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
			Sqlduplicidad.Parameters.AddWithValue("@centro", If(valorCentro, ""))
			Dim TablaDuplicidad As New DataTable
			Dim AdaptadorDuplicidad As New SqlClient.SqlDataAdapter(Sqlduplicidad)

			Try
				AdaptadorDuplicidad.Fill(TablaDuplicidad)

				DataGridView1CDEM.Columns.Clear()
				DataGridView1CDEM.DataSource = TablaDuplicidad
				DataGridView1CDEM.Columns.Insert(0, celda)
				DataGridView1CDEM.Columns(1).Visible = False
				DataGridView1CDEM.Columns(2).Visible = False
				DataGridView1CDEM.Columns(3).HeaderText = "Cod"
				DataGridView1CDEM.Columns(3).Width = 40
				DataGridView1CDEM.Columns(4).HeaderText = "Cliente"
				DataGridView1CDEM.Columns(4).Width = 230
				DataGridView1CDEM.Columns(5).Visible = False
				DataGridView1CDEM.Columns(6).HeaderText = "Subcliente"
				DataGridView1CDEM.Columns(6).Width = 170

				For I As Integer = 0 To 6
					DataGridView1CDEM.Columns(I).HeaderCell.Style.BackColor = Color.Orange
				Next

			Catch ex As Exception
				MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
				Me.Cursor = Cursors.Default
				Exit Sub
			End Try
		End If

		Me.Cursor = Cursors.Default
		primero = 1

	End Sub

	''' <summary>
	''' Ticks or unticks the checkbox column of every row in the available-clients grid in one go;
	''' CheckBox2CDEM is made visible only for VarAcceso "10". With no rows loaded the loops do
	''' nothing.
	''' </summary>
	Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2CDEM.CheckedChanged

		If CheckBox2CDEM.Checked Then

			For Each row As DataGridViewRow In DataGridView1CDEM.Rows
				Dim chBox As DataGridViewCheckBoxCell = DirectCast(row.Cells("sel"), DataGridViewCheckBoxCell)
				chBox.Value = True
			Next

		Else

			For Each row As DataGridViewRow In DataGridView1CDEM.Rows
				Dim chBox As DataGridViewCheckBoxCell = DirectCast(row.Cells("sel"), DataGridViewCheckBoxCell)
				chBox.Value = False
			Next

		End If

	End Sub

End Class
