' Lets a user pick a company and a work centre, load the client and subclient configuration rows
' for that pair into an editable grid, and save each cell change straight back to the
' configuration table. The combo handlers turn the visible company and centre names into code
' strings kept in valorEmpresaacutcf and valorCentroacutcf. Every query in the form reads those
' two fields, so they must hold the right codes before a search, lookup or insert runs. A client
' is chosen by typing its code and pressing Enter, or by typing part of its name and clicking a
' match in the list. The code left in TextBox11NPI then narrows the grid load and drives the
' subclient insert, while grid edits flow through CellValueChanged into ActualizarBaseDeDatos, one
' UPDATE per changed cell.
Imports System.Data.SqlClient

Public Class ConfigCliente

    Dim valorEmpresaacutcf = 0
    Dim valorCentroacutcf = 0
    Dim connectionString As String = AsignacionVariables.CadenaConexionPrivavia
    ''' <summary>
    ''' Result of the last grid load. CargarDatos clears and refills it each time, and the grid rows
    ''' are copied out of it by hand rather than bound to it.
    ''' </summary>
    Dim dt As New DataTable()
    ''' <summary>
    ''' Shared by the client lookups and the subclient insert. It is never opened here, so each
    ''' SqlDataAdapter.Fill opens it for its own call and closes it again, as the adapter does with
    ''' a closed connection.
    ''' </summary>
    Dim ConexionSYDANIA As SqlConnection = New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

    Private Sub ConfigCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Configuración inicial de empresas y centros
        Select Case ComboBox4empcu.Text
            Case "ETT"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Items.Add("Bilbao")
                ' Only the text is set here. The search button recomputes the centre code from
                ' this text before it queries.
                ComboBoxcentcu.Text = "Madrid"

            '--------------OUTSOURCING--------------
            Case "OUTSOURCING"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Text = "Madrid"

            '--------------RIARYS--------------
            Case "RIARYS"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Text = "Madrid"

            '--------------HORECA--------------
            Case "HORECA"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Bilbao")
                ComboBoxcentcu.Text = "Barcelona"

            '--------------ALDETALLE--------------
            Case "ALDETALLE"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Text = "Malaga"
        End Select

        ' Maps the company text to the code string used by the queries. With no matching text the
        ' field keeps its previous value, which is 0 at the first load.
        Select Case ComboBox4empcu.Text
            Case "ETT"
                valorEmpresaacutcf = "1"
            '--------------OUTSOURCING--------------
            Case "OUTSOURCING"
                valorEmpresaacutcf = "3"
            '--------------ALDETALLE--------------
            Case "ALDETALLE"
                valorEmpresaacutcf = "5"
            '--------------RIARYS--------------
            Case "RIARYS"
                valorEmpresaacutcf = "6"
            '--------------HORECA--------------
            Case "HORECA"
                valorEmpresaacutcf = "9"
        End Select

        ' With header visual styles off, the grid draws its headers from its own header cell
        ' styles instead of the system theme.
        DataGridView1.EnableHeadersVisualStyles = False
    End Sub

    ''' <summary>
    ''' Recomputes both codes from the visible combo texts, so the query uses what is on screen even
    ''' if no selection event has run. It hides the suggestion list first, then reloads the grid.
    ''' </summary>
    Private Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles ButBuscCF.Click
        ListBox3NPI.Visible = False
        ' Same table as ComboBoxcentcu_SelectedIndexChanged. For example "Bilbao" gives "48", and
        ' any text not listed, including an empty one, gives "1".
        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacutcf = "1"
            Case "Guadalajara"
                valorCentroacutcf = "19"
            Case "Malaga"
                valorCentroacutcf = "2"
            Case "Sevilla"
                valorCentroacutcf = "3"
            Case "Servicios internos"
                valorCentroacutcf = "99"
            Case "Barcelona"
                valorCentroacutcf = "8"
            Case "Bilbao"
                valorCentroacutcf = "48"
            Case "Valencia"
                valorCentroacutcf = "46"
            Case Else
                valorCentroacutcf = "1"
        End Select

        ' There is no Case Else, so an unknown company text leaves the previous code in place.
        Select Case ComboBox4empcu.Text
            Case "ETT"
                valorEmpresaacutcf = "1"
            Case "OUTSOURCING"
                valorEmpresaacutcf = "3"
            Case "ALDETALLE"
                valorEmpresaacutcf = "5"
            Case "RIARYS"
                valorEmpresaacutcf = "6"
            Case "HORECA"
                valorEmpresaacutcf = "9"
        End Select
        CargarDatos()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. It loads the rows for the current company and centre (and
    ''' client, if a code is typed), recreates every column, then copies the rows in by hand.
    ''' Because the columns are recreated on each call, repeated searches do not stack duplicate
    ''' columns.
    ''' </summary>
    Private Sub CargarDatos()
        Dim filtro As String = ""

        ' The filter is added only when the code box has non-blank text. The same test decides
        ' below whether @cliente is added, which keeps the SQL and its parameter list in step.
        If TextBox11NPI.Text.Trim() <> "" Then
            filtro = "  And CFCIDCLIENTE = @cliente"
        End If

        Dim Conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Conexion.Open()
        If Conexion.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Return
        End If

        ' Each configuration row is joined to its client and its subclient on code, centre and
        ' company to get their names, so a row without both matches is left out. The filter is
        ' appended after the centre test; with a code typed, the WHERE clause ends "AND CFCCENTRO
        ' = @centro And CFCIDCLIENTE = @cliente".
        Dim query As String = "
            SELECT CFCID, clnombre, cclnombre, CFCEMPRESA, CFCCENTRO, 
            CFCMAXHORSEMANA, CFCDIASDESCANDOOBLG, CFCOBLIGTURNOS,  CFCTOPEDIAS, 
            CFCIDCLIENTE, CFCIDSUBCLIENTE, CFCCOCHE, CFCMESTRABAJADO, CFCUSAPROYECTO, CFCLIBRANZAS 
            FROM PRIVAVIA.dbo.CONFIGCLIENTEV2
            INNER JOIN no3001.dbo.clientes ON clcodigo = CFCIDCLIENTE AND CFCCENTRO = clcentro AND CFCEMPRESA = clempresa
            INNER JOIN no3001.dbo.cencli ON cclcodigo = CFCIDCLIENTE AND CFCCENTRO = cclcentro AND CFCEMPRESA = cclempresa AND cclcentrocliente = CFCIDSUBCLIENTE
            where CFCEMPRESA = @empresa AND CFCCENTRO = @centro" & filtro & " "

        Dim adapter As SqlDataAdapter
        Using cmd As New SqlCommand(query, Conexion)
            cmd.Parameters.AddWithValue("@empresa", valorEmpresaacutcf)
            cmd.Parameters.AddWithValue("@centro", valorCentroacutcf)
            If filtro <> "" Then
                cmd.Parameters.AddWithValue("@cliente", TextBox11NPI.Text.Trim())
            End If
            adapter = New SqlDataAdapter(cmd)
            ' Clearing the reused table stops Fill from appending this result to the previous
            ' search's rows.
            dt.Clear()
            adapter.Fill(dt)
        End Using


        ' There is no DataSource and auto-generation is off, so only the columns added below
        ' exist. They appear in the order they are added, and that order must match the value
        ' array in Rows.Add.
        DataGridView1.Columns.Clear()
        DataGridView1.Rows.Clear()
        DataGridView1.AutoGenerateColumns = False

        ' The column is hidden but kept, because CellValueChanged reads each row's CFCID cell by
        ' name to choose which row its UPDATE targets.
        Dim colId As New DataGridViewTextBoxColumn()
        colId.HeaderText = "ID"
        colId.Name = "CFCID"
        colId.DataPropertyName = "CFCID"
        colId.Visible = False
        DataGridView1.Columns.Add(colId)

        ' Each column's Name matters beyond display: CellValueChanged sends it as the database
        ' column to update, and CellFormatting matches it against its lists.
        DataGridView1.Columns.Add(New DataGridViewTextBoxColumn() With {
            .HeaderText = "Cliente",
            .Name = "clnombre",
            .DataPropertyName = "clnombre"
        })

        DataGridView1.Columns.Add(New DataGridViewTextBoxColumn() With {
            .HeaderText = "Subcliente",
            .Name = "cclnombre",
            .DataPropertyName = "cclnombre"
        })

        ' Each numeric setting gets a drop-down of a blank item plus every integer in the range.
        ' For example, 8 to 56 gives 49 numbers and the blank, 50 items in all.
        AgregarComboBoxColumnConRango("CFCMAXHORSEMANA", 8, 56, "Límite Horas/Semana")
        AgregarComboBoxColumnConRango("CFCDIASDESCANDOOBLG", 50, 150, "Días Descanso")
        AgregarComboBoxColumnConRango("CFCOBLIGTURNOS", 0, 20, "Turnos Mínimos")
        AgregarComboBoxColumnConRango("CFCTOPEDIAS", 100, 300, "Límite de Días trabajados")

        ' Yes/no settings offer "N" and "S". CellFormatting highlights the "S" cells.
        AgregarComboBoxColumnTexto("CFCCOCHE", "Uso de Coche")
        AgregarComboBoxColumnTexto("CFCMESTRABAJADO", "Mes Trabajado por 1 dia")
        AgregarComboBoxColumnTexto("CFCUSAPROYECTO", "Usa Proyecto")
        AgregarComboBoxColumnTexto("CFCLIBRANZAS", "Usar Libranzas")


        ' Mono raises CellValueChanged for each cell Rows.Add fills, and the handler would write
        ' each back (the names, empty settings as 0), so it is off while the rows are added.
        RemoveHandler DataGridView1.CellValueChanged, AddressOf DataGridView1_CellValueChanged
        For Each row As DataRow In dt.Rows
            ' Values go in column order: hidden id, client, subclient, four numeric settings, four
            ' text settings. A numeric setting that is NULL or 0 shows as the blank item, and
            ' saving the blank writes 0, so the two round-trip. CInt makes a stored 40 the Integer
            ' 40, which matches the combo's item. A NULL text setting becomes "" through DBNull's
            ' ToString.
            DataGridView1.Rows.Add(New Object() {
        row("CFCID"),
        row("clnombre"),
        row("cclnombre"),
        If(IsDBNull(row("CFCMAXHORSEMANA")) OrElse row("CFCMAXHORSEMANA").ToString() = "0", "", CInt(row("CFCMAXHORSEMANA"))),
        If(IsDBNull(row("CFCDIASDESCANDOOBLG")) OrElse row("CFCDIASDESCANDOOBLG").ToString() = "0", "", CInt(row("CFCDIASDESCANDOOBLG"))),
        If(IsDBNull(row("CFCOBLIGTURNOS")) OrElse row("CFCOBLIGTURNOS").ToString() = "0", "", CInt(row("CFCOBLIGTURNOS"))),
        If(IsDBNull(row("CFCTOPEDIAS")) OrElse row("CFCTOPEDIAS").ToString() = "0", "", CInt(row("CFCTOPEDIAS"))),
        row("CFCCOCHE").ToString(),
        row("CFCMESTRABAJADO").ToString(),
        row("CFCUSAPROYECTO").ToString(),
        row("CFCLIBRANZAS").ToString()
    })
        Next
        AddHandler DataGridView1.CellValueChanged, AddressOf DataGridView1_CellValueChanged

        Conexion.Close()
    End Sub

    ''' <summary>
    ''' Builds an Integer combo column that offers only 0 and 1, with the given string used as both
    ''' its header and its name.
    ''' </summary>
    Private Sub AgregarComboBoxColumn(columna As String)
        Dim comboCol As New DataGridViewComboBoxColumn()
        comboCol.HeaderText = columna
        comboCol.Name = columna
        comboCol.ValueType = GetType(Integer)
        comboCol.Items.AddRange(0, 1) ' Opciones 0 y 1
        comboCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
        DataGridView1.Columns.Add(comboCol)
    End Sub
    ''' <summary>
    ''' Builds an Integer combo column named after the database column and headed by the readable
    ''' label.
    ''' </summary>
    Private Sub AgregarComboBoxColumnConRango(columna As String, minValor As Integer, maxValor As Integer, nombreBonito As String)
        Dim comboCol As New DataGridViewComboBoxColumn()
        comboCol.HeaderText = nombreBonito
        comboCol.Name = columna
        comboCol.ValueType = GetType(Integer)
        comboCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton

        ' The blank item is the text "" inside an Integer column. It is what NULL or 0 settings
        ' display, and CellValueChanged turns it back into 0.
        comboCol.Items.Add("") ' Añadir opción vacía al inicio
        Dim i As Integer
        ' Both ends are inclusive, so 0 to 20 gives 21 numeric items.
        For i = minValor To maxValor
            comboCol.Items.Add(i)
        Next
        DataGridView1.Columns.Add(comboCol)
    End Sub

    ''' <summary>
    ''' Saves each committed cell change at once. The column's Name is sent as the database column,
    ''' so a cell saves only under the name its column was given in CargarDatos.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Try
            ' Negative indices come from header cells, which carry no value to save.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim nombreColumna As String = DataGridView1.Columns(e.ColumnIndex).Name
                Dim valor = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

                ' Verifica que exista la columna CFCID para evitar errores de null
                If Not DataGridView1.Columns.Contains("CFCID") Then
                    Exit Sub ' Si no existe la columna CFCID, no procesamos
                End If

                Dim idFilaObj = DataGridView1.Rows(e.RowIndex).Cells("CFCID").Value

                ' Verifica que la celda con el ID contenga un valor válido
                If idFilaObj Is Nothing OrElse IsDBNull(idFilaObj) OrElse Not IsNumeric(idFilaObj) Then
                    MessageBox.Show("CFCID no es válido, no se guardará el cambio.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Dim idFila As Int32 = Convert.ToInt32(idFilaObj)

                ' Verifica que el valor no sea nulo o vacío
                If valor Is Nothing OrElse IsDBNull(valor) OrElse valor.ToString().Trim() = "" Then
                    valor = 0
                End If

                ' Llamada a la actualización de la base de datos
                ActualizarBaseDeDatos(nombreColumna, valor, idFila)
            End If
        Catch ex As Exception
            MessageBox.Show("Error en CellValueChanged: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one value into one column of one configuration row. The column name is placed into
    ''' the SQL text, since a parameter cannot name a column; the value and the id travel as
    ''' parameters.
    ''' </summary>
    Private Sub ActualizarBaseDeDatos(columna As String, valor As Object, id As Integer)
        Try
            Dim query As String = $"UPDATE CONFIGCLIENTEV2 SET {columna} = @valor WHERE CFCID = @id"

            Dim Conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            Conexion.Open()
            If Conexion.State = ConnectionState.Open Then

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Return
            End If

            Using cmd As New SqlCommand(query, Conexion)
                ' Asegúrate de que el valor sea un entero
                If IsNumeric(valor) Then
                    cmd.Parameters.AddWithValue("@valor", Convert.ToInt32(valor))
                Else
                    cmd.Parameters.AddWithValue("@valor", valor.ToString().Trim())
                End If
                cmd.Parameters.AddWithValue("@id", id)


                ' Ejecuta la consulta
                Dim filasAfectadas = cmd.ExecuteNonQuery()

            End Using
            Conexion.Close()
        Catch ex As Exception
            MessageBox.Show("Error al guardar cambios: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handling this event replaces the grid's default error dialog, for example for a stored text
    ''' setting that is neither "N" nor "S". Setting Cancel keeps the value that failed from being
    ''' committed.
    ''' </summary>
    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True ' Ignorar errores de datos no válidos
    End Sub
    ''' <summary>
    ''' A numeric setting above 0, or a yes/no setting of "S", is drawn green and bold; other values
    ''' in those columns, and every other column, are drawn black and regular.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Lista de columnas que se muestran en negrita verde cuando tienen valor
        Dim columnasConValoresNumericos() As String = {"CFCMAXHORSEMANA", "CFCDIASDESCANDOOBLG", "CFCOBLIGTURNOS", "CFCTOPEDIAS"}
        Dim columnasSN() As String = {"CFCCOCHE", "CFCMESTRABAJADO", "CFCUSAPROYECTO", "CFCLIBRANZAS"}

        ' Verificar que no estemos en una celda fuera de rango
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim nombreColumna As String = DataGridView1.Columns(e.ColumnIndex).Name
            Dim valor = e.Value

            ' Verificar si el valor es nulo
            If valor Is Nothing OrElse IsDBNull(valor) Then
                ' Si el valor es nulo, no aplicamos ningún estilo
                Exit Sub
            End If

            ' Asegurarnos de que el valor sea una cadena antes de hacer el Trim()
            Dim cadenaValor As String = valor.ToString().Trim()

            ' Si la celda no está en edición
            If Not DataGridView1.IsCurrentCellInEditMode Then

                ' Comprobar si la columna tiene un valor positivo o "S"
                If (columnasConValoresNumericos.Contains(nombreColumna) AndAlso IsNumeric(cadenaValor) AndAlso Convert.ToInt32(cadenaValor) > 0) OrElse
           (columnasSN.Contains(nombreColumna) AndAlso cadenaValor.ToUpper() = "S") Then
                    ' Si la celda tiene valor, cambiar el color a verde y negrita
                    e.CellStyle.ForeColor = Color.Green
                    e.CellStyle.Font = New Font(DataGridView1.Font, FontStyle.Bold)
                Else
                    ' Si no, mantener el formato normal
                    e.CellStyle.ForeColor = Color.Black
                    e.CellStyle.Font = New Font(DataGridView1.Font, FontStyle.Regular)
                End If
            End If
        End If
    End Sub


    Private Sub AgregarComboBoxColumnTexto(columna As String, nombreBonito As String)
        Dim comboCol As New DataGridViewComboBoxColumn()
        comboCol.HeaderText = nombreBonito
        comboCol.Name = columna
        comboCol.ValueType = GetType(String)
        comboCol.Items.AddRange("N", "S") ' Opciones N y S
        comboCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton

        DataGridView1.Columns.Add(comboCol)
    End Sub
    ''' <summary>
    ''' Repaints the edited row so CellFormatting, skipped during the edit, applies the highlight to
    ''' the new value.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                DataGridView1.InvalidateRow(e.RowIndex)
            End If
        Catch ex As Exception
            MessageBox.Show("Error en CellEndEdit: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' The editing combo always shows in black regular text, even when the cell itself is drawn
    ''' green and bold.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        ' Si el controlador que se muestra es un ComboBox, cambia el estilo de fuente
        If TypeOf e.Control Is ComboBox Then
            Dim combo As ComboBox = CType(e.Control, ComboBox)
            combo.ForeColor = Color.Black
            combo.Font = New Font(DataGridView1.Font, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the centre list with the centres for the chosen company, then sets the first one as
    ''' the text. Clearing first drops the previous company's centres.
    ''' </summary>
    Private Sub ComboBox4empcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4empcu.SelectedIndexChanged
        Select Case ComboBox4empcu.Text
            Case "ETT"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Items.Add("Bilbao")
                ComboBoxcentcu.Text = "Madrid"

            '--------------OUTSOURCING--------------
            Case "OUTSOURCING"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Text = "Madrid"

            '--------------RIARYS--------------
            Case "RIARYS"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Madrid")
                ComboBoxcentcu.Text = "Madrid"

            '--------------HORECA--------------
            Case "HORECA"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Barcelona")
                ComboBoxcentcu.Items.Add("Bilbao")
                ComboBoxcentcu.Text = "Barcelona"

            '--------------ALDETALLE--------------
            Case "ALDETALLE"
                ComboBoxcentcu.Items.Clear()
                ComboBoxcentcu.Items.Add("Malaga")
                ComboBoxcentcu.Items.Add("Sevilla")
                ComboBoxcentcu.Items.Add("Valencia")
                ComboBoxcentcu.Text = "Malaga"
        End Select
    End Sub

    ''' <summary>
    ''' Maps the centre name to its code; for example "Sevilla" gives "3", and a name not in the
    ''' table gives "1".
    ''' </summary>
    Private Sub ComboBoxcentcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentcu.SelectedIndexChanged
        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacutcf = "1"

            Case "Guadalajara"
                valorCentroacutcf = "19"

            Case "Malaga"
                valorCentroacutcf = "2"

            Case "Sevilla"
                valorCentroacutcf = "3"

            Case "Servicios internos"
                valorCentroacutcf = "99"

            Case "Barcelona"
                valorCentroacutcf = "8"

            Case "Bilbao"
                valorCentroacutcf = "48"

            Case "Valencia"
                valorCentroacutcf = "46"
            Case Else
                valorCentroacutcf = "1"
        End Select

    End Sub

    ''' <summary>
    ''' Takes the CLCODIGO of the clicked match (the list's ValueMember) and reads that client again
    ''' by code, company and centre. It fills the name and code boxes and hides the list.
    ''' </summary>
    Private Sub ListBox3NPI_Click(sender As Object, e As EventArgs) Handles ListBox3NPI.Click
        Cursor = Cursors.WaitCursor
        Dim CodCliente As Object = ListBox3NPI.SelectedValue
        Dim consulta As New SqlCommand("select clcodigo,clcentro, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
               where  clcodigo = @codigo and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionSYDANIA)
        consulta.Parameters.AddWithValue("@codigo", Convert.ToString(CodCliente))
        consulta.Parameters.AddWithValue("@empresa", valorEmpresaacutcf)
        consulta.Parameters.AddWithValue("@centro", valorCentroacutcf)

        Dim da As New SqlDataAdapter(consulta)

        Dim dt As New DataTable

        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("Error al asignar el cliente", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub

        End Try
        ' With no matching row, both boxes are left as they were.
        If dt.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Setting the name fires TextBox8NPI_TextChanged, which searches again and can show the
        ' list, so the list is hidden only after both boxes are filled.
        TextBox8NPI.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
        TextBox11NPI.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))
        ListBox3NPI.Visible = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' When Enter is pressed in an empty code box, focus moves to the name box to search by name.
    ''' Otherwise the typed code is checked against the unblocked clients of the current company and
    ''' centre, its name is filled in, and focus moves to the search button.
    ''' </summary>
    Private Sub TextBox11NPI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            Cursor = Cursors.WaitCursor

            If TextBox11NPI.Text = "" Then
                ' Marking the key as handled stops the text box from processing the Enter key
                ' itself.
                e.Handled = True
                ActiveControl = TextBox8NPI
            Else
                Try

                    ' Only rows with CLBLOQUEADO = 'N' match, so a blocked code and an unknown
                    ' code both end in the no-rows message.
                    Dim ConsultaDesbloquear As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                    ConsultaDesbloquear.Parameters.AddWithValue("@empresa", valorEmpresaacutcf)
                    ConsultaDesbloquear.Parameters.AddWithValue("@centro", valorCentroacutcf)
                    ConsultaDesbloquear.Parameters.AddWithValue("@codigo", TextBox11NPI.Text)
                    Dim Tabla As New DataTable
                    Dim Adap As New SqlDataAdapter(ConsultaDesbloquear)
                    Try
                        Adap.Fill(Tabla)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub

                    End Try


                    Try
                        If Tabla.Rows.Count > 0 Then

                            ' Setting the name also fires TextBox8NPI_TextChanged, which runs a
                            ' name search and may show the list.
                            TextBox8NPI.Text = Convert.ToString(Tabla.Rows(0)("CLNOMBRE"))
                        Else
                            MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                            Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try


                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Cursor = Cursors.Default
                    Exit Sub

                End Try
                Cursor = Cursors.Default
                e.Handled = True
                ActiveControl = ButBuscCF
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Once more than two characters are in the box, this searches the unblocked clients whose name
    ''' contains the text; "abc" matches names containing abc anywhere. The matches fill the list
    ''' with CLNOMBRE shown and CLCODIGO as the value read by ListBox3NPI_Click.
    ''' </summary>
    Private Sub TextBox8NPI_TextChanged(sender As Object, e As EventArgs) Handles TextBox8NPI.TextChanged
        If Len(TextBox8NPI.Text) > 2 Then
            Try

                Dim ConsultaDesbloquear As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLnombre like '%' + @nombre + '%' ", ConexionSYDANIA)
                ConsultaDesbloquear.Parameters.AddWithValue("@empresa", valorEmpresaacutcf)
                ConsultaDesbloquear.Parameters.AddWithValue("@centro", valorCentroacutcf)
                ' The text is a parameter and the wildcards are added in SQL, so a typed % or _
                ' still acts as a LIKE wildcard.
                ConsultaDesbloquear.Parameters.AddWithValue("@nombre", TextBox8NPI.Text)
                Dim Tabla As New DataTable
                Dim Adap As New SqlDataAdapter(ConsultaDesbloquear)
                Try
                    Adap.Fill(Tabla)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub

                End Try


                Try
                    If Tabla.Rows.Count > 0 Then
                        ListBox3NPI.Visible = True
                        With ListBox3NPI
                            .DataSource = Tabla
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With
                    Else
                        ' Each text change that finds no match shows this message, including
                        ' changes made by the code and list handlers.
                        MsgBox("Cliente no encontrado", MsgBoxStyle.Information)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try




            Catch ex As Exception
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Cursor = Cursors.Default
                Exit Sub

            End Try
            Cursor = Cursors.Default
            ActiveControl = ButBuscCF
        End If
    End Sub

    ''' <summary>
    ''' Inserts a configuration row, with only company, centre, client and subclient filled, for
    ''' each unblocked subclient of the typed client. CargarDatos lists only rows that already
    ''' exist, so this has to run before a client's settings can be edited.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox11NPI.Text.Trim() = "" Then
            MsgBox("No se ha puesto cliente", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' A subclient counts as unblocked when CCLBLOQUEADO is anything but 'S'. NULL needs its
        ' own test because NULL <> 'S' is not true. Rows with cclnombre '0' are left out.
        Dim CargarSubclientes As New SqlCommand("SELECT cclcentrocliente FROM [no3001].[dbo].[cencli] WHERE (CCLBLOQUEADO <> 'S' or CCLBLOQUEADO is NULL) AND cCLEMPRESA = @empresa AND cCLCENTRO = @centro 
                                    AND cclcodigo = @codigo and cclnombre <> '0' ", ConexionSYDANIA)
        CargarSubclientes.Parameters.AddWithValue("@empresa", valorEmpresaacutcf)
        CargarSubclientes.Parameters.AddWithValue("@centro", valorCentroacutcf)
        CargarSubclientes.Parameters.AddWithValue("@codigo", TextBox11NPI.Text)

        Dim TablaSubcliente As New DataTable
        Dim AdaSubcliente As New SqlDataAdapter(CargarSubclientes)

        Try
            AdaSubcliente.Fill(TablaSubcliente)
        Catch ex As Exception
            MsgBox("No se ha podido buscar los subclientes", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' A failed insert shows its message and the loop goes on to the next subclient. A run can
        ' therefore add some rows and skip others, for example ones the message treats as already
        ' existing.
        For i = 0 To TablaSubcliente.Rows.Count - 1
            Dim valorSubcliente = Convert.ToString(TablaSubcliente.Rows(i)("cclcentrocliente"))

            ' The database is named in full because the statement runs on the shared client
            ' connection. Fill executes the INSERT, and with no result set the table stays empty.
            Dim CargadeConfigcliente As New SqlCommand("insert into PRIVAVIA.dbo.CONFIGCLIENTEV2 (CFCEMPRESA,CFCCENTRO,CFCIDCLIENTE,CFCIDSUBCLIENTE)
        values (@empresa,@centro,@cliente,@subcliente)", ConexionSYDANIA)
            CargadeConfigcliente.Parameters.AddWithValue("@empresa", valorEmpresaacutcf)
            CargadeConfigcliente.Parameters.AddWithValue("@centro", valorCentroacutcf)
            CargadeConfigcliente.Parameters.AddWithValue("@cliente", TextBox11NPI.Text)
            CargadeConfigcliente.Parameters.AddWithValue("@subcliente", valorSubcliente)

            Dim TablaConfigCliente As New DataTable
            Dim AdaConfigCliente As New SqlDataAdapter(CargadeConfigcliente)

            Try
                AdaConfigCliente.Fill(TablaConfigCliente)
            Catch ex As Exception
                MsgBox("No se ha podido insertar el subcliente " & valorSubcliente & " o ya existe", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
            End Try

        Next

        ' This message appears once the loop ends, whether or not any insert failed.
        MsgBox("Operación finalizada", MsgBoxStyle.OkOnly)
        Exit Sub

    End Sub

End Class
