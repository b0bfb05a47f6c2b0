' Finds workers on daily contracts whose summed hours for a chosen day stay below 8, and shows how
' many hours each one still lacks. The department, delegation and client chosen on the form go
' into shared variables rather than fields of this form: Dpto, valorEmpresa, valorCentro, Cli and
' the filter strings Cadena1 and cADENAsiNcATE. A client is picked in two steps. Typing a name in
' TextBox8 fills ListBox3 from CLIENTES, and picking an entry or typing a code in TextBox11
' confirms it against the same table. Button1 then runs the search against Restauracion, while
' Button3 prepares the date range and filter and opens SeleccionarCategoria.
Imports System.Data.SqlClient
Public Class HorasRestantes
    Private Sub HorasRestantes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Empresa 1 and centro 1 are the same pair Button1 assigns for Madrid, so a search run
        ' before any delegation is picked uses those values; Cli starts empty, meaning no client
        ' filter.
        valorCentro = "1"
        valorEmpresa = "1"
        Cli = ""

        ' VarAcceso picks the starting department: 8 gives Restauracion, 2 and 4 both give Pisos,
        ' 12 gives RRHH. Any other value sets Dpto to Restauracion but leaves ComboBox6 untouched,
        ' so the combo can show nothing while the query still filters by Restauracion.
        Select Case VarAcceso
            Case "8"
                Dpto = "Restauracion"
                ComboBox6.Text = "Restauracion"
            Case "2"
                Dpto = "Pisos"
                ComboBox6.Text = "Pisos"
            Case "4"
                Dpto = "Pisos"
                ComboBox6.Text = "Pisos"
            Case "12"
                Dpto = "RRHH"
                ComboBox6.Text = "RRHH"
            Case Else
                Dpto = "Restauracion"
        End Select
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' If no department is selected, no case matches and Dpto keeps the value from Load or from
        ' an earlier search.
        Select Case ComboBox6.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
            Case "Pisos"
                Dpto = "Pisos"
            Case "RRHH"
                Dpto = "RRHH"
        End Select

        Cadena1 = ""
        ' An unmatched or empty selection leaves valorCentro and valorEmpresa as they were; every
        ' listed delegation uses empresa 1 and differs only in centro.
        Select Case ComboBox5.SelectedItem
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
        Cli = TextBox11.Text
        If TextBox11.Text <> "" Then
            ' The code is typed text joined into the SQL, so single quotes are doubled: a code O'K
            ' becomes and idcliente = 'O''K'.
            Cadena1 = " and idcliente = '" & Replace(Cli, "'", "''") & "'"
        End If

        Me.Cursor = Cursors.WaitCursor
        ' cADENAsiNcATE keeps only the client filter, taken before cadenaUbicaciones is appended
        ' below.
        cADENAsiNcATE = Cadena1
        ' With no client the query gets just cadenaUbicaciones; otherwise both are joined with a
        ' space so the two fragments do not run together.
        If Cadena1 = "" Then
            Cadena1 = cadenaUbicaciones
        Else
            Cadena1 = Cadena1 + " " + cadenaUbicaciones
        End If
        Dim ConexionAbierta3 As New SqlConnection(CadenaConexionPrivavia)
        Try
            USUARIOTXT = ""
            ' This rebuilds the yyyymmdd value of DateTimePicker1_ValueChanged directly from the
            ' date, independent of the culture, dropping the time.
            USUARIOTXT = DateTimePicker1.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)
            ConexionAbierta3.Open()
            If ConexionAbierta3.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' Rows are grouped per worker, client and start date; Turnos counts the rows in a
            ' group and Resto is how far the summed horas2 falls short of 8. HAVING keeps only
            ' groups under 8: sums of 3 and 2.5 give 5.5, and 5.5 - 8 = -2.5, so that group stays
            ' with Turnos 2 and Resto 2.5, while a group at 8 or more is dropped.
            Dim ADADCMS2 As New SqlCommand("select idtrabajador,TRABAJADOR, CATEGORIA, cliente,COUNT (*) as Turnos, FECHAINICIO,abs(SUM(horas2)- 8) as Resto
            from Restauracion
            where ((FECHAINICIO >= @fecha and FECHAFIN <= @fecha) ) and (TIPOCONTRATO = 'DIARIO DE CONTRATO' ) and (trabajador is not null and trabajador <> '') and DEPARTAMENTO = @dpto 
            AND (EMPRESA = @empresa AND CENTRO = @centro) 
             " & Cadena1 & "
            

            group by idtrabajador,TRABAJADOR, CATEGORIA, cliente,FECHAINICIO
            
            having (SUM(horas2)- 8) < 0
                       
            ORDER BY TRABAJADOR", ConexionAbierta3)
            ' @fecha is a yyyyMMdd string, and the same value is compared with both FECHAINICIO
            ' and FECHAFIN.
            ADADCMS2.Parameters.AddWithValue("@fecha", USUARIOTXT)
            ADADCMS2.Parameters.AddWithValue("@dpto", Dpto)
            ADADCMS2.Parameters.AddWithValue("@empresa", valorEmpresa)
            ADADCMS2.Parameters.AddWithValue("@centro", valorCentro)
            Dim dt2 As New DataTable
            Dim SDA3 As New SqlDataAdapter(ADADCMS2)
            SDA3.Fill(dt2)
            DataGridView1.DataSource = dt2

            ' Headers and widths are set by position, so they follow the column order of the
            ' SELECT above; adding or reordering columns there shifts these labels.
            DataGridView1.Columns(0).HeaderText = "SYDANIA"
            DataGridView1.Columns(0).Width = 50
            DataGridView1.Columns(1).HeaderText = "Trabajador"
            DataGridView1.Columns(1).Width = 250
            DataGridView1.Columns(2).HeaderText = "Categoria"
            DataGridView1.Columns(2).Width = 180
            DataGridView1.Columns(3).HeaderText = "Cliente"
            DataGridView1.Columns(3).Width = 250
            DataGridView1.Columns(4).HeaderText = "Turnos"
            DataGridView1.Columns(4).Width = 50
            DataGridView1.Columns(5).HeaderText = "Ultimo"
            DataGridView1.Columns(5).Width = 100
            DataGridView1.Columns(6).HeaderText = "Resto"
            DataGridView1.Columns(6).Width = 60

            ' Label14 shows how many rows the grid holds after binding.
            Label14.Text = DataGridView1.Rows.Count.ToString

            ConexionAbierta3.Close()

        Catch ex As Exception
            Throw ex
        Finally
            ' Finally runs on success and on error, so the connection is closed and the cursor
            ' reset either way; closing an already closed SqlConnection does nothing.
            ConexionAbierta3.Close()
            Me.Cursor = Cursors.Default
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is the CLCODIGO bound in TextBox8_TextChanged, or Nothing when no item is
        ' selected.
        Cli = ListBox3.SelectedValue

        'Verificar cliente en la base de datos del SYDANIA
        Dim ConexionAbierta2 As New SqlConnection(CadenaConexionSYDANIA)
        ConexionAbierta2.Open()
        If ConexionAbierta2.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim ADADCMS As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", ConexionAbierta2)
        ADADCMS.Parameters.AddWithValue("@empresa", valorEmpresa)
        ADADCMS.Parameters.AddWithValue("@centro", valorCentro)
        ' If(Cli, "") passes an empty code instead of Nothing when there is no selection.
        ADADCMS.Parameters.AddWithValue("@codigo", If(Cli, ""))

        Dim SDA2 As New SqlDataAdapter(ADADCMS)
        Dim dt As New DataTable
        SDA2.Fill(dt)
        ' A code that is blocked or belongs to another empresa or centro returns no row; the
        ' method then closes the connection and returns without changing the text boxes.
        If dt.Rows.Count = 0 Then
            ConexionAbierta2.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Writing TextBox8 raises TextBox8_TextChanged, which reruns the name search and shows
        ' ListBox3 again when the name is longer than two characters, so the list must be hidden
        ' after this line, as it is below.
        TextBox8.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))
        ListBox3.Visible = False
        ' The shared Cli gets the code read back from the database, and the filter built below
        ' uses the same quote doubling as Button1.
        AsignacionVariables.Cli = TextBox11.Text
        If TextBox11.Text <> "" Then
            cADENAsiNcATE = " and idcliente = '" & Replace(Cli, "'", "''") & "'"
        End If
        ConexionAbierta2.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress
        ' Cli follows the current selection on every key, not only Enter.
        Cli = ListBox3.SelectedValue


        ' Enter copies the selected code into TextBox11 and moves focus to Button1, and marking
        ' the key handled stops further processing of it.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            If ListBox3.SelectedValue IsNot Nothing Then TextBox11.Text = Convert.ToString(ListBox3.SelectedValue)
            Me.ActiveControl = Button1
        End If

        ' This runs for any key, so any key press in the list closes it; TextBox8 is not updated
        ' here, unlike the click path.
        ListBox3.Visible = False
        AsignacionVariables.Cli = TextBox11.Text
        If TextBox11.Text <> "" Then
            cADENAsiNcATE = " and idcliente = '" & Replace(Cli, "'", "''") & "'"
        End If
    End Sub

    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        ' Only Enter with a non-empty code starts the lookup; other keys reach the text box as
        ' typed.
        If e.KeyChar = ChrW(Keys.Enter) Then
            If TextBox11.Text <> "" Then
                ' The delegation is read again here because ComboBox5 may have changed since the
                ' last search.
                Select Case ComboBox5.SelectedItem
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


                Dim ConexionAbierta2 As New SqlConnection(CadenaConexionSYDANIA)
                ConexionAbierta2.Open()
                If ConexionAbierta2.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor 'esta linea de codigo no hace falta
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                Try

                    Dim ADADCMS As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", ConexionAbierta2)
                    ADADCMS.Parameters.AddWithValue("@empresa", valorEmpresa)
                    ADADCMS.Parameters.AddWithValue("@centro", valorCentro)
                    ADADCMS.Parameters.AddWithValue("@codigo", TextBox11.Text)
                    Dim dt As New DataTable
                    Dim SDA2 As New SqlDataAdapter(ADADCMS)
                    SDA2.Fill(dt)
                    ' When the code is blocked or unknown the table is empty and Rows(0) throws,
                    ' so the Catch below covers both a missing client and a failed query with the
                    ' same message.
                    TextBox8.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))

                    Cli = Convert.ToString(dt.Rows(0)("CLCODIGO"))

                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    ConexionAbierta2.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Me.Cursor = Cursors.Default
                ConexionAbierta2.Close()
                ' The Enter key is marked handled only after a successful lookup.
                e.Handled = True

                ' Setting TextBox8 above reran the name search and showed the list, so it is
                ' hidden again here.
                ListBox3.Visible = False

                Me.ActiveControl = Button1


            End If

        End If

    End Sub

    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        ' The search starts from the third character; shorter text leaves the list and its
        ' contents as they were.
        If Len(TextBox8.Text) > 2 Then
            ListBox3.Visible = True
            ' TopMost keeps this form above other windows once the suggestion list is shown.
            Me.TopMost = True
            Select Case ComboBox5.SelectedItem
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


            Dim ConexionAbierta2 As New SqlConnection(CadenaConexionSYDANIA)
            ConexionAbierta2.Open()
            If ConexionAbierta2.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor 'esta linea de codigo no hace falta
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' The typed text is passed as a parameter and the % signs are added in SQL, so typed
            ' text matches anywhere in CLNOMBRE: abc matches Xabcy.
            Dim ADADCMS As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionAbierta2)
            ADADCMS.Parameters.AddWithValue("@empresa", valorEmpresa)
            ADADCMS.Parameters.AddWithValue("@centro", valorCentro)
            ADADCMS.Parameters.AddWithValue("@nombre", TextBox8.Text)
            Dim dt As New DataTable
            Dim SDA2 As New SqlDataAdapter(ADADCMS)
            SDA2.Fill(dt)
            ' Binding CLNOMBRE for display and CLCODIGO as the value is what lets the Click and
            ' KeyPress handlers read the client code through SelectedValue.
            With ListBox3
                .DataSource = dt
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Me.Cursor = Cursors.Default
            ConexionAbierta2.Close()

        End If

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim dia As String
        Dim mes As String
        Dim anio As String

        ' The date is turned into text with the current culture and cut by position, taking
        ' characters 1-2, 4-5 and 7-10. These give day, month and year only when that text starts
        ' dd/mm/yyyy, in which case the result is yyyymmdd.
        dia = Mid(DateTimePicker1.Value, 1, 2)
        mes = Mid(DateTimePicker1.Value, 4, 2)
        anio = Mid(DateTimePicker1.Value, 7, 4)
        USUARIOTXT = anio & mes & dia


    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim dia As String
        Dim mes As String
        Dim anio As String

        ' Department and delegation are refreshed here as in Button1, so the shared values match
        ' the combos before SeleccionarCategoria opens.
        Select Case ComboBox6.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
            Case "Pisos"
                Dpto = "Pisos"
            Case "RRHH"
                Dpto = "RRHH"
        End Select

        Select Case ComboBox5.SelectedItem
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

        dia = Mid(DateTimePicker1.Value, 1, 2)
        mes = Mid(DateTimePicker1.Value, 4, 2)
        anio = Mid(DateTimePicker1.Value, 7, 4)
        ' USUARIOTXT is rebuilt as year, month, day here, as Button1 also does.
        USUARIOTXT = anio & mes & dia
        ' SeleccionarCategoria lists the categories of that day's daily contracts: from the day to
        ' the next one, with at least one shift.
        USUARIOTXT2 = DateTimePicker1.Value.AddDays(1).ToString("yyyyMMdd")
        Turnos = "0"

        ' cADENAsiNcATE is cleared first and then set to the client filter alone, without
        ' cadenaUbicaciones; with TextBox11 empty, both Cadena1 and cADENAsiNcATE end up empty.
        cADENAsiNcATE = ""

        Cli = TextBox11.Text

        If TextBox11.Text <> "" Then
            Cadena1 = " and idcliente = '" & Replace(Cli, "'", "''") & "'"
        Else
            Cadena1 = ""
        End If


        cADENAsiNcATE = Cadena1

        Me.Cursor = Cursors.WaitCursor

        ' Show opens SeleccionarCategoria without waiting for it, so this method returns while
        ' that form is open and the wait cursor is still set on this form.
        SeleccionarCategoria.Show()


    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        ' The help lists the intended order: pick the day, optionally a client (blank means all),
        ' then categories, then delegation and department, and finally search.
        MsgBox("Herramienta para buscar trabajadores que esten trabajando en un cliente y quieras saber cuantas horas le quedan para llegar a las 8 horas.
1º Selecciona para que dia necesitas saber las horas del trabajador
2º Selecciona en que cliente quieres buscar el historial de trabajadores (si lo dejas en blanco busca en todos)
3º Selecciona una categoria o varias para añadir a la busqueda
4º Selecciona delegacion y/o departamento
5º Dale al boton buscar y te mostrará todos los trabajadores que estan trabajando y las horas que le faltan")
    End Sub
End Class
