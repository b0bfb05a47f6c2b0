' Builds staff requests for the client and sub-client linked to the employee in
' AsignacionVariables.IDEmpleado, stores each one as a row in the Restauracion table and lists the
' rows whose CPD is NULL in DataGridViewNueva. Load reads the server clock and the client,
' company, centre and department into shared AsignacionVariables values, fills the category combo
' and loads the grid. The Enter key then walks the user through start date, end date, entry time,
' exit time, contract type, observations, category, worker search and PictureBox2, whose Click
' handler saves. The date and time handlers keep the pickers in order, keep USUARIOTXT and
' USUARIOTXT2 as dd/MM/yyyy text and compute the daily hours, which the save computes and checks
' again before taking the next ID, IDPADRE and NEXO from table maxima and inserting the row. Every
' date split with Mid assumes the current culture writes dates as dd/MM/yyyy.
Imports System.Drawing.Color
Public Class NuevaPeticionUsuario
    ''' <summary>
    ''' FechaSalida2 and FechaSalida3 are scratch strings for DateTimePicker1_ValueChanged: first
    ''' the start and end as yyyyMMdd text for comparing, then FechaSalida2 is reused as dd/MM/yyyy
    ''' text to move the end picker.
    ''' </summary>
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    ''' <summary>
    ''' FechaSalida2B and FechaSalida3B play the same roles in DateTimePicker2_ValueChanged, where
    ''' FechaSalida3B is reused to move the start picker.
    ''' </summary>
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim nuevaIDP As Integer
    ''' <summary>
    ''' nuevaID, nuevaIDP2 and nuevaIDX2 hold the next ID, IDPADRE and NEXO for the multi-day insert
    ''' in PictureBox2_Click, each one more than the table maximum read just before that insert.
    ''' </summary>
    Dim nuevaID As Integer
    Dim nuevaIDP2 As Integer
    Dim nuevaID2 As Integer
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    ''' <summary>
    ''' Guardia is set to empty text at the start of each save and sent as the GUARDIA column, so
    ''' every row inserted from this form gets empty text there.
    ''' </summary>
    Dim Guardia As Object = ""
    Dim PrimerPed As Object = "1"
    Dim nuevaIDX As Integer
    Dim nuevaIDX2 As Integer
    ''' <summary>
    ''' dt8 is pointed at whatever DataTable is bound to DataGridViewNueva, so clearing its rows
    ''' empties the grid before it is filled again.
    ''' </summary>
    Dim dt2 As New DataTable
    Dim dt8 As New DataTable
    Dim dtX As New DataTable
    Dim dt4R As New DataTable

    ''' <summary>
    ''' valorDoble is sent as DOBLA; the save empties it and only the multi-day branch sets it to
    ''' "I", so single-day rows get empty text.
    ''' </summary>
    Dim valorDoble As Object = ""
    Private TotalHoras As New DataGridViewTextBoxColumn

    ''' <summary>
    ''' LETRA is the one-letter contract code chosen in PictureBox2_Click from ComboBox1 and sent as
    ''' LETRACONTRATO; being a form field, it keeps the previous letter when the item matches none
    ''' of the four cases.
    ''' </summary>
    Dim LETRA As Object = ""
    Dim HorasDiaCalculo As Object
    ''' <summary>
    ''' FECHASERVER holds the database server clock, read in Load and again on each save, so the
    ''' "not before today" and 30-minute checks compare against the server and not the local
    ''' machine.
    ''' </summary>
    Dim FECHASERVER As Date
    ''' <summary>
    ''' These connections are opened and closed by the SqlDataAdapter.Fill calls that use them,
    ''' since Fill opens a closed connection and closes it again afterwards.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Private Sub NuevaPeticionUsuario_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Clears the worker and client values shared through AsignacionVariables so the checks
        ' below start from empty values.
        AsignacionVariables.ResTrabajador = ""
        AsignacionVariables.ResTrabajadorSYDANIA = ""
        Label23.Text = ""
        AsignacionVariables.Cli = ""


        Me.Cursor = Cursors.WaitCursor

        ' FORMAPEDIDO is sent as the FORMAPEDIDO column of each insert from this form.
        AsignacionVariables.FORMAPEDIDO = "Respon"


        Try
            ' GETDATE() is evaluated by the server; TOP 1 from CLIENTES only gives it one row to
            ' come back in, so the table must hold at least one client.
            Dim sqlc As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM CLIENTES ", ConexionSYDANIA)
            Dim FECSERVER As New DataTable
            Dim adpSQLX2 As New SqlClient.SqlDataAdapter(sqlc)
            adpSQLX2.Fill(FECSERVER)
            ' The server time goes through text into the Date field, so the conversion relies on
            ' the current culture reading back the text it wrote.
            FECHASERVER = Convert.ToString(FECSERVER.Rows(0)("FECHASERVER"))

            ' The employee in IDEmpleado is joined to their client in CLIENTES and to the client's
            ' centre in cencli; the Empleado table lives in a database whose name is privavia
            ' followed by ModoSG2.
            Dim ConexionClientes As New SqlClient.SqlCommand(("SELECT CLCODIGO, CLNOMBRE, cclcentrocliente, cclnombre,clcentro,clempresa,DPTO 
            FROM CLIENTES inner join privavia" & AsignacionVariables.ModoSG2 & ".[dbo].[Empleado] on CLCODIGO = idcliente and clempresa = empresa and clcentro = centro inner join cencli on idcliente = cclcodigo and 
            idsubcliente = cclcentrocliente  and empresa = cclempresa and centro = cclcentro WHERE id = @idempleado"), ConexionSYDANIA)
            AgregarParametro(ConexionClientes, "@idempleado", AsignacionVariables.IDEmpleado)
            Dim Cliente As New DataTable
            Dim AdpClientes As New SqlClient.SqlDataAdapter(ConexionClientes)
            AdpClientes.Fill(Cliente)
            ' Only the first row is used. With no row, Rows(0) throws, the user is told no client
            ' is assigned and the exception is thrown on out of Load.
            LabelCliente.Text = Convert.ToString(Cliente.Rows(0)("CLNOMBRE"))

            LabelSubcliente.Text = Convert.ToString(Cliente.Rows(0)("CCLNOMBRE"))
            ' Cli, CLI2, valorEmpresa, valorCentro and Dpto are the keys the later queries and
            ' inserts on this form filter or write by.
            AsignacionVariables.Cli = Convert.ToString(Cliente.Rows(0)("CLCODIGO"))
            AsignacionVariables.CLI2 = Convert.ToString(Cliente.Rows(0)("cclcentrocliente"))

            AsignacionVariables.valorEmpresa = Convert.ToString(Cliente.Rows(0)("clempresa"))

            AsignacionVariables.valorCentro = Convert.ToString(Cliente.Rows(0)("clcentro"))
            AsignacionVariables.Dpto = Convert.ToString(Cliente.Rows(0)("DPTO"))

        Catch ex As Exception
            MsgBox("No hay cliente asignado a este usuario")
            Throw ex
        End Try

        Try
            ' Categories are those linked to this client, sub-client, company and centre in
            ' fcentr, with DISTINCT dropping repeats. Any error in this block is swallowed and the
            ' combo stays unbound.
            Dim ConexionCat As New SqlClient.SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cli2) AND (fcentr.ftcliente = @cli) AND 
                                    (fcentr.ftempresa = @empresa) AND (fcentr.ftcentro = @centro)", ConexionSYDANIA)
            AgregarParametro(ConexionCat, "@cli2", AsignacionVariables.CLI2)
            AgregarParametro(ConexionCat, "@cli", AsignacionVariables.Cli)
            AgregarParametro(ConexionCat, "@empresa", AsignacionVariables.valorEmpresa)
            AgregarParametro(ConexionCat, "@centro", AsignacionVariables.valorCentro)

            Dim AdpCategoria As New SqlClient.SqlDataAdapter(ConexionCat)
            Dim Categoria As New DataTable
            AdpCategoria.Fill(Categoria)
            With ComboBox2
                .DataSource = Categoria
                .DisplayMember = "canombre"

                .ValueMember = "cacodigo"

            End With
            ' The wait cursor is reset here and again at the end of Load, so a failure in this
            ' block still ends with the normal cursor.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
        End Try
        ' Rows are cleared only when the grid already has a DataTable as its source.
        dt8 = DataGridViewNueva.DataSource

        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If

        ' Lists the requests of this client, sub-client, centre, company and department whose CPD
        ' is still NULL, newest ID first; the twelve columns are laid out by position below.
        Dim ConsultaPrivavia As New SqlClient.SqlCommand("SELECT  ID,  CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, horas, observaciones, pedidopor,TIPOCONTRATO, IDCATEGORIA,GUARDIA
                                    FROM Restauracion where CPD IS NULL AND IDCLIENTE = @cli AND IDSUBCLIENTE = @cli2 AND 
                                    CENTRO = @centro AND EMPRESA = @empresa and departamento = @dpto ORDER BY id desc", ConexionPrivavia)
        AgregarParametro(ConsultaPrivavia, "@cli", AsignacionVariables.Cli)
        AgregarParametro(ConsultaPrivavia, "@cli2", AsignacionVariables.CLI2)
        AgregarParametro(ConsultaPrivavia, "@centro", AsignacionVariables.valorCentro)
        AgregarParametro(ConsultaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
        AgregarParametro(ConsultaPrivavia, "@dpto", Trim(AsignacionVariables.Dpto))

        Dim Adp8 As New SqlClient.SqlDataAdapter(ConsultaPrivavia)
        Adp8.Fill(dt4R)
        Dim ROWS8 = dt4R.Rows.Count

        DataGridViewNueva.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewNueva.DataSource = dt4R

        DataGridViewNueva.Columns(0).HeaderText = "Peticion"
        DataGridViewNueva.Columns(0).Width = 70
        DataGridViewNueva.Columns(1).HeaderText = "Categoria"
        DataGridViewNueva.Columns(1).Width = 180
        DataGridViewNueva.Columns(2).HeaderText = "Inicio"
        DataGridViewNueva.Columns(2).Width = 180
        DataGridViewNueva.Columns(3).HeaderText = "Fin"
        DataGridViewNueva.Columns(3).Width = 160
        DataGridViewNueva.Columns(4).HeaderText = "Entrada"
        DataGridViewNueva.Columns(4).Width = 80
        DataGridViewNueva.Columns(5).HeaderText = "Salida"
        DataGridViewNueva.Columns(5).Width = 80
        DataGridViewNueva.Columns(6).HeaderText = "Horas"
        DataGridViewNueva.Columns(6).Width = 50
        DataGridViewNueva.Columns(7).HeaderText = "Observaciones"

        DataGridViewNueva.Columns(7).Width = 50

        ' The last four columns (pedidopor, TIPOCONTRATO, IDCATEGORIA and GUARDIA) stay in the
        ' table but are hidden from the user.
        DataGridViewNueva.Columns(8).Visible = False
        DataGridViewNueva.Columns(9).Visible = False
        DataGridViewNueva.Columns(10).Visible = False
        DataGridViewNueva.Columns(11).Visible = False

        ' CAT takes the category first shown in the combo, so a save without touching the combo
        ' still has a category code.
        AsignacionVariables.CAT = ComboBox2.SelectedValue


        Me.Cursor = Cursors.Default

    End Sub
    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2.KeyPress
        ' Handled swallows the Enter so the control does not act on it, and focus moves to the
        ' worker search box, the next step of the Enter chain.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = TextBox7

        End If
    End Sub

    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim HORASADDED As String = Trim(MaskedTextBox1.Text)
            Dim CARACTERESADDED As Integer = HORASADDED.Length
            ' Trim drops padding, and the hour at positions 1-2 and minutes at 4-5 need five
            ' characters such as 08:30, so anything shorter sends focus back to the entry time.
            If CARACTERESADDED < 5 Or CARACTERESADDED = 1 Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox1
            Else
                Me.ActiveControl = MaskedTextBox2
            End If
        End If
    End Sub

    Private Sub MaskedTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True

            Dim HORASADDED As String = Trim(MaskedTextBox2.Text)
            Dim CARACTERESADDED As Integer = HORASADDED.Length
            If CARACTERESADDED < 5 Or CARACTERESADDED = 1 Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox2
            Else
                Dim SUMA As Double

                ' When either mask is incomplete the hours are not computed, SUMA stays 0 and
                ' focus simply moves on; the save repeats the calculation anyway.
                If MaskedTextBox2.MaskFull = True And MaskedTextBox1.MaskFull = True Then
                    Dim SHORAENTRADA As String = Microsoft.VisualBasic.Mid(MaskedTextBox1.Text, 1, 2)
                    Dim SHORASALIDA As String = Microsoft.VisualBasic.Mid(MaskedTextBox2.Text, 1, 2)
                    Dim minutose As String = Microsoft.VisualBasic.Mid(MaskedTextBox1.Text, 4, 2)
                    ' Each time text is converted to a time-only Date on the same default day, so
                    ' comparing Salida with Entrada compares times of day.
                    Dim Entrada As Date = Format(MaskedTextBox1.Text, "Short Time")
                    Dim Salida As Date = Format(MaskedTextBox2.Text, "Short Time")

                    If Salida > Entrada Then
                        ' TextBox2 shows the hours with the current culture's decimal separator;
                        ' ListBox5_Click and the save read it back with the same culture.
                        TextBox2.Text = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
                        ' SUMA is a local Double that hides the form field, so the hours keep
                        ' their fraction: 8.5 fails the 8-hour limit.
                        SUMA = DateDiff(DateInterval.Minute, Entrada, Salida) / 60

                    Else
                        ' Overnight shift starting after 12, compared as two-digit text. The hours
                        ' up to midnight are 24 minus the start hour, and the start is moved to
                        ' the same minutes after midnight. Example: 22:30 to 06:00 gives 2 plus
                        ' 5.5, so 7.5 hours.
                        If SHORAENTRADA > "12" Then

                            ' The two-digit hour text converts to a number here: a start at 22
                            ' leaves 2 hours before midnight.
                            Dim H24 As Double = 24 - SHORAENTRADA
                            If minutose = "00" Then
                                ' Each branch leaves Entrada at midnight plus the start minutes,
                                ' so the minutes are counted by the DateDiff below and not in H24.
                                Entrada = "00:00"
                            ElseIf minutose = "15" Then
                                Entrada = "00:15"
                            ElseIf minutose = "30" Then
                                Entrada = "00:30"
                            ElseIf minutose = "45" Then
                                Entrada = "00:45"
                            Else
                                Entrada = "00:" & minutose
                            End If

                            TextBox2.Text = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24
                            SUMA = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24
                        Else
                            ' End not after start, with a start hour up to 12: the end falls on
                            ' the next day, so the span runs past midnight.
                            TextBox2.Text = (1440 - DateDiff(DateInterval.Minute, Salida, Entrada)) / 60
                            ' Start 08:00 and end 06:00 give 1440 - 120 = 1320 minutes, so 22
                            ' hours, which the 8-hour check then refuses; equal times give a full
                            ' 24 hours.
                            SUMA = (1440 - DateDiff(DateInterval.Minute, Salida, Entrada)) / 60
                        End If

                    End If


                End If
                ' Over 8 hours the hours box turns coral and focus returns to the entry time; up
                ' to 8 passes focus on to the contract type.
                If SUMA > 8 Then

                    TextBox2.BackColor = Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox1.Select()
                Else
                    Me.ActiveControl = ComboBox1

                End If
            End If
        End If
    End Sub

    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True

            ' Mid on a Date converts it to text first, so day, month and year come from positions
            ' 1, 4 and 7 of the current culture's short date, expected as dd/MM/yyyy.
            Dim Dia As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 1, 2)
            Dim Mes As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 4, 2)
            Dim Año As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 7, 4)
            AsignacionVariables.USUARIOTXT = ""
            ' Year, month and day concatenate as text into an eight-digit yyyyMMdd value, which
            ' also fits in an Integer.
            Dim FechaEntero As Integer = (Año + Mes + Dia)
            AsignacionVariables.USUARIOTXT = Dia & "/" & Mes & "/" & Año
            Dim a3 = Año + Mes + Dia

            Dim Dia2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 1, 2)
            Dim Mes2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 4, 2)
            Dim Año2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 7, 4)
            Dim FechaEntero2 As Integer = (Año2 + Mes2 + Dia2)
            AsignacionVariables.USUARIOTXT2 = ""
            AsignacionVariables.USUARIOTXT2 = Dia2 & "/" & Mes2 & "/" & Año2
            Dim a4 = Año2 + Mes2 + Dia2

            ' Both strings are eight zero-padded digits in year, month, day order, so comparing
            ' them as text orders them like the dates. An earlier end stops here with focus left
            ' on the end picker.
            If a4 < a3 Then
                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Exit Sub

            End If

            ' DateDiff parses the two dd/MM/yyyy texts back into dates; adding 1 counts both ends,
            ' so a start and end two days apart give 3 days.
            AsignacionVariables.DiasSemanal = DateDiff("d", AsignacionVariables.USUARIOTXT, AsignacionVariables.USUARIOTXT2) + 1


            Me.ActiveControl = MaskedTextBox1
        End If
    End Sub

    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = ComboBox2

        End If
    End Sub

    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True

            Me.ActiveControl = TextBox6

        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' ResTipoContrato is the contract type the save checks and stores; the tabla reset in
        ' PictureBox2_Click sets the combo back to DIARIO, which runs this handler again.
        AsignacionVariables.ResTipoContrato = ComboBox1.SelectedItem
        ' The span gets 2 added, as in PictureBox2_Click, so pickers 24 days apart give 26. Here
        ' MENSUAL below 26 only warns; the save refuses MENSUAL below 24.
        Dim Dia23 As Long = DateDiff(DateInterval.Day, DateTimePicker1.Value, DateTimePicker2.Value) + 2
        If Trim(AsignacionVariables.ResTipoContrato) = "MENSUAL" Then
            If Dia23 < 26 Then
                MsgBox("No puede ser un mensual (solo el mes completo), ponlo como semanal")
            End If
        Else
        End If

    End Sub

    Private Sub DateTimePicker2_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker2.LostFocus
        ' Repeats the refresh of USUARIOTXT and USUARIOTXT2 from the Enter handler whenever the
        ' end picker loses focus by mouse or Tab, so ListBox5_Click sees the current dates; it
        ' only warns and does not move focus.
        Dim Dia As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 1, 2)
        Dim Mes As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 4, 2)
        Dim Año As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 7, 4)
        AsignacionVariables.USUARIOTXT = ""
        Dim FechaEntero As Integer = (Año + Mes + Dia)
        AsignacionVariables.USUARIOTXT = Dia & "/" & Mes & "/" & Año
        Dim a3 = Año + Mes + Dia

        Dim Dia2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 1, 2)
        Dim Mes2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 4, 2)
        Dim Año2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 7, 4)
        Dim FechaEntero2 As Integer = (Año2 + Mes2 + Dia2)
        AsignacionVariables.USUARIOTXT2 = ""
        AsignacionVariables.USUARIOTXT2 = Dia2 & "/" & Mes2 & "/" & Año2
        Dim a4 = Año2 + Mes2 + Dia2


        If a4 < a3 Then
            MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
            Exit Sub

        End If

    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        ' TopMost keeps this form above other windows once the user starts typing a worker name.
        TopMost = True

        ' Searching starts at four characters; shorter text leaves the list as it was.
        If Len(TextBox7.Text) > 3 Then
            ListBox5.Visible = True
            ' Workers must belong to the form's company, have an id, not be flagged trestructura
            ' 'S' and not be blocked, with NULL counting as not flagged. The name matches
            ' anywhere, so a % or _ typed by the user acts as a LIKE wildcard.
            Dim ConexionTra = New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND (trTRABAJADOR is NOT null)  AND 
                                          (trbloqueado = 'N' or trbloqueado is null) and trempresa = @empresa and (trabajador.trnombrecompleto like N'%' + @nombre + '%') ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            AgregarParametro(ConexionTra, "@empresa", AsignacionVariables.valorEmpresa)
            ConexionTra.Parameters.AddWithValue("@nombre", TextBox7.Text)
            Dim ComboConsulta2 = New DataTable
            Dim AdpCombo2 As New SqlClient.SqlDataAdapter(ConexionTra)
            AdpCombo2.Fill(ComboConsulta2)

            With ListBox5

                ' The list shows full names and its SelectedValue is the worker id read by
                ' ListBox5_Click.
                .DataSource = ComboConsulta2
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"

                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default


        End If
    End Sub
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Enter here ends the chain at PictureBox2; saving itself happens on its Click.
            Me.ActiveControl = PictureBox2
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        Dim Dia As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 1, 2)
        Dim Dia2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 1, 2)
        Dim Mes As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 4, 2)
        Dim Mes2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 4, 2)
        Dim Año As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 7, 4)
        Dim Año2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 7, 4)

        Dim FechaEntero As Integer = (Año + Mes + Dia)
        AsignacionVariables.USUARIOTXT = ""
        AsignacionVariables.USUARIOTXT = Dia & "/" & Mes & "/" & Año

        'DATA INICIOS P
        FechaSalida2 = (Año + Mes + Dia)
        FechaSalida3 = (Año2 + Mes2 + Dia2)

        ' A start after the end drags the end picker to the same day; that raises
        ' DateTimePicker2_ValueChanged, which then finds the dates equal and leaves the start
        ' alone.
        If FechaSalida2 > FechaSalida3 Then

            FechaSalida2 = Dia & "/" & Mes & "/" & Año

            ' The dd/MM/yyyy text is converted back to a Date for the picker under the current
            ' culture.
            DateTimePicker2.Value = FechaSalida2

        End If


        ' Today is read from the server clock with the same positions; a start before today only
        ' warns here, and the save is where it is refused.
        Dia = Microsoft.VisualBasic.Mid(FECHASERVER, 1, 2)
        Mes = Microsoft.VisualBasic.Mid(FECHASERVER, 4, 2)
        Año = Microsoft.VisualBasic.Mid(FECHASERVER, 7, 4)
        Dim FechaEntero2 As Integer = (Año + Mes + Dia)

        If FechaEntero < FechaEntero2 Then
            MsgBox("La fecha no puede ser inferior a la de hoy")
        End If
        'DATA FIN

    End Sub

    Private Sub ListBox5_Click(sender As Object, e As EventArgs) Handles ListBox5.Click
        ' The clicked worker id goes into ResTrabajadorSYDANIA before anything is checked, so it
        ' stays set even when the lookup returns no row and the handler leaves early.
        AsignacionVariables.ResTrabajadorSYDANIA = ListBox5.SelectedValue
        Dim ConexionTra As New SqlClient.SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and 
        trempresa = @empresa ", ConexionSYDANIA)
        AgregarParametro(ConexionTra, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
        AgregarParametro(ConexionTra, "@empresa", AsignacionVariables.valorEmpresa)
        Dim AdpTraN As New SqlClient.SqlDataAdapter(ConexionTra)
        Dim ComboConsultaN = New DataTable
        AdpTraN.Fill(ComboConsultaN)
        If ComboConsultaN.Rows.Count = 0 Then
            Exit Sub
        End If

        If Convert.ToString(ComboConsultaN.Rows(0)("TRNUMSS")) IsNot DBNull.Value Then
            AsignacionVariables.NumSS = Convert.ToString(ComboConsultaN.Rows(0)("TRNUMSS"))
            Label23.Text = Convert.ToString(ComboConsultaN.Rows(0)("TRNOMBRECOMPLETO"))
            AsignacionVariables.ResTrabajador = Convert.ToString(ComboConsultaN.Rows(0)("TRNOMBRECOMPLETO"))
            AsignacionVariables.DNI = Convert.ToString(ComboConsultaN.Rows(0)("TRNIF"))
        End If

        ' Answering No skips the overlap check and keeps the worker in Label23 and
        ' AsignacionVariables for the save.
        Dim Result3 As MsgBoxResult = MsgBox("SE VA A ASIGNAR A " + AsignacionVariables.ResTrabajador + " A ESTA PETICION", vbYesNo, "ESTA SEGURO ?")

        If Result3 = MsgBoxResult.Yes Then

            'FECHA COMO LA MIA A COMPARAR EN TEXTO

            Dim ProbaPrivavia4 As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                            idtrabajador =@trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                            (tipocontrato = 'DIARIO DE CONTRATO' ) and empresa = @empresa and centro  = @centro and 
                                             ((FECHAINICIO >=@desde and FECHAinicio <=@hasta) or (FECHAfin >=@desde and FECHAfin <=@hasta))
                                            group by idtrabajador, FECHAINICIO,TIPOCONTRATO", ConexionPrivavia)
            AgregarParametro(ProbaPrivavia4, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
            AgregarParametro(ProbaPrivavia4, "@empresa", AsignacionVariables.valorEmpresa)
            AgregarParametro(ProbaPrivavia4, "@centro", AsignacionVariables.valorCentro)
            AgregarParametro(ProbaPrivavia4, "@desde", AsignacionVariables.USUARIOTXT)
            AgregarParametro(ProbaPrivavia4, "@hasta", AsignacionVariables.USUARIOTXT2)

            Dim AdpProbaPrivavia4 As New SqlClient.SqlDataAdapter(ProbaPrivavia4)

            Dim dt4 As New DataTable

            AdpProbaPrivavia4.Fill(dt4)

            Dim ProbaPrivavia As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas, idcliente,idcategoria,HORASCONTRATO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                            idtrabajador =@trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                            empresa = @empresa and centro  = @centro and
                                            ((FECHAINICIO >=@desde and FECHAinicio <=@hasta) or (FECHAfin >=@desde and FECHAfin <=@hasta))
                                            group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", ConexionPrivavia)
            AgregarParametro(ProbaPrivavia, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
            AgregarParametro(ProbaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
            AgregarParametro(ProbaPrivavia, "@centro", AsignacionVariables.valorCentro)
            AgregarParametro(ProbaPrivavia, "@desde", AsignacionVariables.USUARIOTXT)
            AgregarParametro(ProbaPrivavia, "@hasta", AsignacionVariables.USUARIOTXT2)

            Dim AdpProbaPrivavia As New SqlClient.SqlDataAdapter(ProbaPrivavia)

            Dim dt As New DataTable

            AdpProbaPrivavia.Fill(dt)

            ' Only the first group's total is used, and only when at least one overlapping request
            ' was found.
            If dt4.Rows.Count > 0 Then

                Dim RES As Double = Convert.ToDouble(dt4.Rows(0)("totalhoras"))

                Dim RESHORAS As Double
                ' TextBox2 holds the hours from the exit-time Enter; if it is empty or not a
                ' number the user is told and the list stays open.
                If Not Double.TryParse(TextBox2.Text, RESHORAS) Then
                    MsgBox("Introduce un numero de horas valido", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                RES = RES + RESHORAS
                ' Existing 4 hours plus 3 new give 7, which is above 0, so the worker is refused
                ' whatever the 8-hour limit; VarAcceso 5, 10 and 8 skip the refusal.
                If RES > "0" And AsignacionVariables.VarAcceso <> "5" And AsignacionVariables.VarAcceso <> "10" And AsignacionVariables.VarAcceso <> "8" Then
                    Dim RESTOTAL3 As Double = RES - 8

                    ' The refusal clears the worker, both times and the contract type back to
                    ' DIARIO, so another worker must be picked.
                    MsgBox("EL TRABAJADOR " + AsignacionVariables.ResTrabajador + " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA, SELECCIONA OTRO TRABAJADOR", MsgBoxStyle.Critical)
                    TextBox7.Text = ""

                    Label23.Text = ""

                    TextBox7.Select()
                    ComboBox1.SelectedItem = "DIARIO"
                    AsignacionVariables.ResTrabajador = ""
                    AsignacionVariables.ResTrabajadorSYDANIA = ""

                    MaskedTextBox2.Text = ""
                    MaskedTextBox1.Text = ""
                    valorDoble = ""
                    AsignacionVariables.HorasContrato = "0"

                    valorDoble = ""

                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If
                TextBox7.Text = ""

                Label23.Text = ""

            End If

        End If

        ' Both a No answer and a check that lets the worker through end here with the list hidden.
        Me.Cursor = Cursors.Default
        ListBox5.Visible = False
    End Sub

    ''' <summary>
    ''' Compares the end date with the start date, which FechaSalida2B holds here. An earlier end
    ''' moves the start picker onto it. USUARIOTXT2 takes the end date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        Dim Dia As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 1, 2)
        Dim Dia2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 1, 2)
        Dim Mes As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 4, 2)
        Dim Mes2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 4, 2)
        Dim Año As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 7, 4)
        Dim Año2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 7, 4)

        Dim FechaEntero As Integer = (Dia + Mes + Año)
        FechaSalida2B = (Año + Mes + Dia)

        Dia = Microsoft.VisualBasic.Mid(FECHASERVER, 1, 2)
        Mes = Microsoft.VisualBasic.Mid(FECHASERVER, 4, 2)
        Año = Microsoft.VisualBasic.Mid(FECHASERVER, 7, 4)
        Dim FechaEntero2 As Integer = (Dia + Mes + Año)
        AsignacionVariables.USUARIOTXT2 = ""
        AsignacionVariables.USUARIOTXT2 = Dia2 & "/" & Mes2 & "/" & Año2
        'DATA INICIOS P
        FechaSalida3B = (Año2 + Mes2 + Dia2)

        If FechaSalida3B < FechaSalida2B Then

            FechaSalida3B = Dia2 & "/" & Mes2 & "/" & Año2

            ' Setting the start picker raises DateTimePicker1_ValueChanged, which finds the dates
            ' equal and only checks the start against today.
            DateTimePicker1.Value = FechaSalida3B

        End If

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' This fires while the combo is being bound as well as on a user choice; any failure to
        ' assign is ignored and CAT keeps its previous value.
        Try
            AsignacionVariables.CAT = ComboBox2.SelectedValue
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        ' Days between the pickers plus 2: the same day gives 2 and one day apart gives 3. DIARIO
        ' is refused from 4, so it covers at most two consecutive days; MENSUAL needs at least 24,
        ' that is 22 days apart.
        Dim DIAS As Long = DateDiff(DateInterval.Day, DateTimePicker1.Value, DateTimePicker2.Value) + 2

        ' Observations are stored in upper case; the insert reads TextBox6 again after this.
        TextBox6.Text = TextBox6.Text.ToUpper

        Dim ConexionDpto As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)


        ConexionDpto.Open()
        ' The grid's rows are emptied before any check; only a save that reaches the reload after
        ' "Registro Añadido Correctamente" fills it again.
        dt8 = DataGridViewNueva.DataSource

        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If
        ' Looks up the department linked to the chosen category in EnlaceDptoCat, joined to catego
        ' in a database whose name is no3 followed by ModoSG, and reads the server clock in the
        ' same query.
        Dim ConsultaDpto As New SqlClient.SqlCommand(("SELECT EnlaceDptoCat.IDDPTO, GETDATE() AS FECHASERVER FROM EnlaceDptoCat INNER JOIN no3" & AsignacionVariables.ModoSG & ".dbo.catego ON no3" & AsignacionVariables.ModoSG & ".dbo.catego.cacodigo = EnlaceDptoCat.IDCATEGORIA where IDCATEGORIA = @cat"), ConexionDpto)
        AgregarParametro(ConsultaDpto, "@cat", AsignacionVariables.CAT)
        Dim AdpDpto As New SqlClient.SqlDataAdapter(ConsultaDpto)
        Dim dtDpto As New DataTable
        AdpDpto.Fill(dtDpto)
        Dim ROWSDpto = dtDpto.Rows.Count

        ' Only the first link is used, and the category needs at least one since Rows(0) is read
        ' without a check. IDDPTO goes into the IDDPTO column; FECHASERVER is refreshed for the
        ' time checks and FECHARECEPCION.
        AsignacionVariables.IDDPTO = Convert.ToString(dtDpto.Rows(0)("IDDPTO"))
        FECHASERVER = Convert.ToString(dtDpto.Rows(0)("FECHASERVER"))
        ConexionDpto.Close()
        If Trim(AsignacionVariables.ResTipoContrato) = "MENSUAL" Then
            If DIAS < 24 Then
                MsgBox("¡¡ OPERACION CANCELADA !! No puede ser un mensual (solo el mes completo), ponlo como semanal")
                Exit Sub
            End If
        End If

        If Trim(AsignacionVariables.ResTipoContrato) = "DIARIO" Then
            If DIAS >= 4 Then
                MsgBox("¡¡ OPERACION CANCELADA !! Deberia ser un semanal como minimo")
                Exit Sub
            End If
        End If
        ' This local connection hides the form's ConexionSYDANIA for the rest of the method; it is
        ' opened by hand, so both ways out of the category lookup close it.
        Dim ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)


        ConexionSYDANIA.Open()
        If ConexionSYDANIA.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try


            ' A category code with no row in CATEGO makes Rows(0) fail and lands in the catch,
            ' which asks for a category.
            Dim consul = New SqlClient.SqlCommand("SELECT canombre FROM CATEGO WHERE (cacodigo = @cat)", ConexionSYDANIA)
            AgregarParametro(consul, "@cat", AsignacionVariables.CAT)
            Dim adp = New SqlClient.SqlDataAdapter(consul)
            Dim dt2 = New DataTable
            adp.Fill(dt2)

            AsignacionVariables.CATE = Convert.ToString(dt2.Rows(0)("canombre"))

        Catch ex As Exception
            MsgBox("SELECCIONA UNA CARTEGORIA")
            ConexionSYDANIA.Close()
            Exit Sub
        End Try



        ConexionSYDANIA.Close()



        ' The four contract types map to the letters sent as LETRACONTRATO.
        Select Case ComboBox1.SelectedItem

            Case "SEMANAL"
                LETRA = "S"
            Case "MENSUAL"
                LETRA = "M"
            Case "DIARIO DE 2 A 4 DIAS"
                LETRA = "X"
            Case "DIARIO"
                LETRA = "D"
        End Select

        Dim NOMBRECHORIZO As String = ""
        Guardia = ""

        ' Label23 is filled only by ListBox5_Click, so a worker must have been looked up before
        ' anything is saved.
        If Label23.Text = "" Then
            MsgBox("Falta el trabajador")
            Me.Cursor = Cursors.Default

            Exit Sub
        End If


        Dim String1 As String = MaskedTextBox1.Text
        Dim LongString As Integer = String1.Length
        Dim String2 As String = MaskedTextBox2.Text
        Dim LongString2 As Integer = String2.Length

        ' The length is an Integer and "5" converts to a number for the comparison; the text is
        ' not trimmed here, unlike the Enter checks.
        If LongString < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox1
            Exit Sub
        End If

        If LongString2 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")

            Me.ActiveControl = MaskedTextBox2
            Exit Sub
        End If
        Dim Dia As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 1, 2)
        Dim Mes As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 4, 2)
        Dim Año As String = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 7, 4)

        Dim FechaEntero As Integer = (Año + Mes + Dia)

        Dim ht2 As Integer = 0
        Dim ht3 As Integer = 0
        Dim ht4 As Integer = 0
        Dim ht5 As Integer = 0

        Dia = Microsoft.VisualBasic.Mid(FECHASERVER, 1, 2)
        Mes = Microsoft.VisualBasic.Mid(FECHASERVER, 4, 2)
        Año = Microsoft.VisualBasic.Mid(FECHASERVER, 7, 4)

        ' Hour and minutes of the entry time, and of the server clock below, are taken as text and
        ' converted to Integers.
        ht4 = Microsoft.VisualBasic.Mid(MaskedTextBox1.Text, 1, 2)
        ht5 = Microsoft.VisualBasic.Mid(MaskedTextBox1.Text, 4, 2)

        Dim horali1 As String = FECHASERVER.ToString("HH:mm")

        ht3 = Microsoft.VisualBasic.Mid(horali1, 4, 2)
        ht2 = Microsoft.VisualBasic.Mid(horali1, 1, 2)
        'Validacion FechaEntero para el dia dd/mes/iiii y dia dd /mes/iii
        Dim FechaEntero2 As Integer = (Año + Mes + Dia)

        ' VarAcceso 10 and 5 skip both the date and the time checks below; anyone else cannot
        ' start before the server's today.
        If AsignacionVariables.VarAcceso <> "10" And AsignacionVariables.VarAcceso <> "5" Then
            If FechaEntero < FechaEntero2 Then
                MsgBox("La fecha no puede ser inferior a la de hoy")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        If AsignacionVariables.VarAcceso <> "10" And AsignacionVariables.VarAcceso <> "5" Then
            If FechaEntero = FechaEntero2 Then
                ' On the same day the entry hour must not be before the server hour: a start at
                ' 09:50 with the server at 10:05 is refused here before the minute check.
                If ht2 > ht4 Then
                    MsgBox("La hora no puede ser inferior a la de entrada")
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If


                ' Refuses a start less than 30 minutes after the server time, counted in minutes
                ' of the day. Server 10:40 with start 11:00 gives 660 - 640 = 20, so the request
                ' is refused; start 11:15 gives 35 and passes.
                If (ht4 * 60 + ht5) - (ht2 * 60 + ht3) < 30 Then
                    MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN")
                    Me.Cursor = Cursors.Default
                    Exit Sub

                Else
                    ' With at least 30 minutes of margin, a start in the current or next hour is
                    ' accepted with an urgent warning: server 10:05 and start 10:40 give 35
                    ' minutes and the warning.
                    If ht4 = ht2 + 1 Or ht4 = ht2 Then
                        MsgBox("PETICION ACEPTADA PERO AVISA URGENTE A ADMINISTRACION PARA QUE HAGA EL CONTRATO RAPIDAMENTE", MsgBoxStyle.Exclamation)
                    Else

                    End If
                End If

            Else

            End If
        Else

        End If

        ' TextBox2 holds the hours computed when Enter was pressed in the exit time, or nothing
        ' before that; Horas5 further down is computed again either way.
        If TextBox2.Text <> "" AndAlso CDec(TextBox2.Text) > 8 Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Me.Cursor = Cursors.Default

            Exit Sub

        End If

        Dim String12 As String = MaskedTextBox1.Text
        Dim LongString55 As Integer = String1.Length
        Dim String23 As String = MaskedTextBox2.Text
        Dim LongString26 As Integer = String23.Length

        If LongString55 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox1
            Exit Sub
        End If

        If LongString26 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")

            Me.ActiveControl = MaskedTextBox2
            Exit Sub
        End If
        Dim Horas5 As Double
        ' Same calculation as MaskedTextBox2_KeyPress, repeated so the hours are filled even when
        ' Enter was never pressed in the exit time. Horas5 keeps the fraction the same way.
        If MaskedTextBox2.MaskFull = True And MaskedTextBox1.MaskFull = True Then
            Dim SHORAENTRADA As String = Microsoft.VisualBasic.Mid(MaskedTextBox1.Text, 1, 2)
            Dim SHORASALIDA As String = Microsoft.VisualBasic.Mid(MaskedTextBox2.Text, 1, 2)
            Dim minutose As String = Microsoft.VisualBasic.Mid(MaskedTextBox1.Text, 4, 2)
            Dim Entrada As Date = Format(MaskedTextBox1.Text, "Short Time")
            Dim Salida As Date = Format(MaskedTextBox2.Text, "Short Time")

            If Salida > Entrada Then
                TextBox2.Text = DateDiff(DateInterval.Minute, Entrada, Salida) / 60

                Horas5 = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
            Else
                If SHORAENTRADA > "12" Then

                    ' H24 ignores the start minutes, which the DateDiff carries: 22:45 to 06:00
                    ' gives 2 plus 315 minutes, so 2 + 5.25 = 7.25 hours, the true 7 h 15 m.
                    Dim H24 As Double = 24 - SHORAENTRADA
                    If minutose = "00" Then
                        Entrada = "00:00"
                    ElseIf minutose = "15" Then
                        Entrada = "00:15"
                    ElseIf minutose = "30" Then
                        Entrada = "00:30"
                    ElseIf minutose = "45" Then
                        Entrada = "00:45"
                    Else
                        Entrada = "00:" & minutose
                    End If

                    TextBox2.Text = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24

                    Horas5 = DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + H24
                Else
                    TextBox2.Text = (1440 - DateDiff(DateInterval.Minute, Salida, Entrada)) / 60
                    Horas5 = (1440 - DateDiff(DateInterval.Minute, Salida, Entrada)) / 60

                End If


            End If
        End If
        'Maxima cantidad de HORAS ENTRE 0 Y 8
        If Horas5 > "8" Then

            TextBox2.BackColor = Coral
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            MaskedTextBox1.Select()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        ' HorasDia is set again from TextBox2 before each insert.
        AsignacionVariables.HorasDia = Horas5

        ' Start and end are read from the pickers again so the saved dates do not depend on which
        ' date handler ran last.
        Dia = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 1, 2)
        Mes = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 4, 2)
        Año = Microsoft.VisualBasic.Mid(DateTimePicker1.Value, 7, 4)
        AsignacionVariables.USUARIOTXT = ""
        Dim Fechaentrada As Integer = (Año + Mes + Dia)

        AsignacionVariables.USUARIOTXT = Dia & "/" & Mes & "/" & Año

        Dim FechaIni As String = (Año + Mes + Dia)

        Dim Dia2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 1, 2)
        Dim Mes2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 4, 2)
        Dim Año2 As String = Microsoft.VisualBasic.Mid(DateTimePicker2.Value, 7, 4)
        Dim Fechasalida As Integer = (Año2 + Mes2 + Dia2)
        AsignacionVariables.USUARIOTXT2 = ""
        AsignacionVariables.USUARIOTXT2 = Dia2 & "/" & Mes2 & "/" & Año2
        Dim FechaFin As String = (Año2 + Mes2 + Dia2)

        ' The same eight-digit text comparison as in DateTimePicker2_KeyPress; an end before the
        ' start stops the save here.
        If FechaFin < FechaIni Then
            MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
            Exit Sub

        End If

        AsignacionVariables.DiasSemanal = Fechasalida - Fechaentrada
        ' The first assignment is replaced at once; DiasSemanal is the inclusive day count, so a
        ' single day gives 1 and decides the branch below.
        AsignacionVariables.DiasSemanal = DateDiff("d", AsignacionVariables.USUARIOTXT, AsignacionVariables.USUARIOTXT2) + 1
        ' Contract hours: five days of daily hours, scaled by DiasSemanal / 7, then raised a whole
        ' day at a time until they reach the scaled figure. 6 hours over 10 days: 30, scaled
        ' 42.86, loop 36, 42, 48, so COntratoReal is 48; up to 7 days it stays at 30.
        Dim conSem As Double = TextBox2.Text * 5
        Dim ContratoSemanaCalculo As Double = (conSem * AsignacionVariables.DiasSemanal / 7)
        HorasDiaCalculo = "5"

        Do While ContratoSemanaCalculo > conSem
            conSem = conSem + TextBox2.Text
        Loop

        AsignacionVariables.COntratoReal = conSem
        'CALCULO INICIO FINAL
        Dim FIN1 As Date = DateTimePicker1.Value

        Dim FIN2 As Date = FECHASERVER

        'FIN CALCULO

        If AsignacionVariables.ResTipoContrato = "" Then
            MsgBox("Te falta poner el tipo de contrato")


            Exit Sub
        End If

        If ComboBox1.SelectedItem Is Nothing Or AsignacionVariables.ResTipoContrato = "" Then
            MsgBox("Te falta poner el tipo de contrato")
            TextBox7.Visible = False
            Label20.Visible = False
            Exit Sub

        End If
        AsignacionVariables.ResTipoContrato = ComboBox1.SelectedItem
        ' DiasSemanal above 1, a request over several days, takes this branch, which may open
        ' DatosContrato2; a single day takes the Else branch further down.
        If AsignacionVariables.DiasSemanal > "1" Then

            valorDoble = ""

            'PARA UNA EXTRA CON PEDIDO SIN TRABAJADOR
            Dim Result4 As MsgBoxResult
            ' An empty shared name means no worker is attached; the user confirms saving without
            ' one, and No jumps to the reset at tabla.
            If Trim(AsignacionVariables.ResTrabajador) = "" Then
                Result4 = MsgBox("SE VA A ASIGNAR A ESTA PETICION SIN TRABAJADOR", vbYesNo, "¿ESTA SEGUR@?")
                If Result4 = MsgBoxResult.No Then
                    GoTo tabla
                End If
            Else
                Result4 = MsgBox("SE VA A ASIGNAR A " + AsignacionVariables.ResTrabajador + " A ESTA PETICION", vbYesNo, "¿ESTA SEGUR@?")

                If Result4 = MsgBoxResult.Yes Then

                    ' The same overlap check as ListBox5_Click, run again so a change of dates or
                    ' hours after picking the worker is checked too; DataGridView1 shows the
                    ' worker's requests in the range when one is found.
                    Dim ProbaPrivavia4 As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                            idtrabajador =@trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                            (tipocontrato = 'DIARIO DE CONTRATO') and empresa = @empresa and centro  = @centro and
                                             ((FECHAINICIO >=@desde and FECHAinicio <=@hasta) or (FECHAfin >=@desde and FECHAfin <=@hasta))
                                            group by idtrabajador, FECHAINICIO,TIPOCONTRATO", ConexionPrivavia)
                    AgregarParametro(ProbaPrivavia4, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
                    AgregarParametro(ProbaPrivavia4, "@empresa", AsignacionVariables.valorEmpresa)
                    AgregarParametro(ProbaPrivavia4, "@centro", AsignacionVariables.valorCentro)
                    AgregarParametro(ProbaPrivavia4, "@desde", AsignacionVariables.USUARIOTXT)
                    AgregarParametro(ProbaPrivavia4, "@hasta", AsignacionVariables.USUARIOTXT2)

                    Dim AdpProbaPrivavia4 As New SqlClient.SqlDataAdapter(ProbaPrivavia4)

                    Dim dt4 As New DataTable

                    AdpProbaPrivavia4.Fill(dt4)

                    Dim ProbaPrivavia As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, sum(horas) as totalhoras, horas, idcliente,idcategoria,horascontrato
                                            FROM Restauracion WHERE empresa = @empresa and centro  = @centro and
                                            idtrabajador =@trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                             ((FECHAINICIO >=@desde and FECHAinicio <=@hasta) or (FECHAfin >=@desde and FECHAfin <=@hasta))
                                            group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", ConexionPrivavia)
                    AgregarParametro(ProbaPrivavia, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
                    AgregarParametro(ProbaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
                    AgregarParametro(ProbaPrivavia, "@centro", AsignacionVariables.valorCentro)
                    AgregarParametro(ProbaPrivavia, "@desde", AsignacionVariables.USUARIOTXT)
                    AgregarParametro(ProbaPrivavia, "@hasta", AsignacionVariables.USUARIOTXT2)

                    Dim AdpProbaPrivavia As New SqlClient.SqlDataAdapter(ProbaPrivavia)

                    Dim dt As New DataTable

                    AdpProbaPrivavia.Fill(dt)

                    If dt4.Rows.Count > 0 Then

                        DataGridView1.DataSource = dt
                        Dim RES As Double = Convert.ToDouble(dt4.Rows(0)("totalhoras"))

                        RES = RES + Convert.ToDouble(TextBox2.Text)
                        ' A refusal here ends the click without clearing the form.
                        If RES > "0" And AsignacionVariables.VarAcceso <> "5" And AsignacionVariables.VarAcceso <> "10" And AsignacionVariables.VarAcceso <> "8" Then
                            Dim RESTOTAL3 As Double = RES - 8

                            MsgBox("EL TRABAJADOR " + AsignacionVariables.ResTrabajador + " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA , SELECCIONA OTRO TRABAJADOR", MsgBoxStyle.Critical)
                            Exit Sub

                        End If

                    End If

                End If
                ' Declining the named worker jumps to the reset without saving.
                If Result4 = MsgBoxResult.No Then
                    GoTo tabla
                End If
            End If
            Try
                ' Each new key is one more than the current maximum in Restauracion. On an empty
                ' table MAX returns NULL, Convert.ToString gives empty text, the Integer
                ' conversion fails and the catch abandons the save.
                Dim ProbaPrivavia4 As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)

                Dim AdpProbaPrivavia4 As New SqlClient.SqlDataAdapter(ProbaPrivavia4)

                Dim dt4 As New DataTable

                AdpProbaPrivavia4.Fill(dt4)
                nuevaID = Convert.ToString(dt4.Rows(0)("ID"))
                nuevaID = nuevaID + 1
                ' valorDoble was emptied at the start of this branch, so multi-day rows are always
                ' stored with DOBLA "I".
                If valorDoble = "" Then
                    valorDoble = "I"
                End If

                AsignacionVariables.Can = "1"
                Dim ProbaPrivavia8 As New SqlClient.SqlCommand(" SELECT MAX(IDPADRE) IDPADRE FROM Restauracion", ConexionPrivavia)

                Dim AdpProbaPrivavia8 As New SqlClient.SqlDataAdapter(ProbaPrivavia8)
                Dim dt8 As New DataTable
                AdpProbaPrivavia8.Fill(dt8)


                nuevaIDP2 = (Convert.ToString(dt8.Rows(0)("IDPADRE")))
                nuevaIDP2 = nuevaIDP2 + 1

                'ID PAPA NEXO PAPA!

                Dim ProbaPrivavia4X As New SqlClient.SqlCommand(" SELECT MAX(NEXO) NEXO FROM Restauracion", ConexionPrivavia)

                Dim AdpProbaPrivavia4X As New SqlClient.SqlDataAdapter(ProbaPrivavia4X)

                Dim dt4X As New DataTable

                AdpProbaPrivavia4X.Fill(dt4X)
                nuevaIDX2 = (Convert.ToString(dt4X.Rows(0)("NEXO")))
                nuevaIDX2 = nuevaIDX2 + 1


                ' NEXO is left in AsignacionVariables before DatosContrato2 is opened and set
                ' again after the insert.
                AsignacionVariables.NEXO = nuevaIDX2

                ' The dates, times, hours, IDPADRE and observations are copied into
                ' AsignacionVariables before the insert and before DatosContrato2 is opened.
                AsignacionVariables.Resfechaini = AsignacionVariables.USUARIOTXT
                AsignacionVariables.Resfechafin = AsignacionVariables.USUARIOTXT2
                AsignacionVariables.Reshoraini = MaskedTextBox1.Text
                AsignacionVariables.Reshorafin = MaskedTextBox2.Text
                AsignacionVariables.HorasDia = TextBox2.Text
                AsignacionVariables.ResIDPadre = nuevaIDP2
                AsignacionVariables.Observa = TextBox6.Text
                AsignacionVariables.ResTrabajador = Label23.Text

                ' A DIARIO over more than one day is stored with the type DIARIO DE 2 A 4 DIAS.
                If AsignacionVariables.DiasSemanal > "1" And ComboBox1.SelectedItem = "DIARIO" Then
                    AsignacionVariables.ResTipoContrato = "DIARIO DE 2 A 4 DIAS"
                Else
                    AsignacionVariables.ResTipoContrato = ComboBox1.SelectedItem
                End If

            Catch
                MsgBox("Error al buscar y crear nuevas ID")
                GoTo tabla
            End Try


            Try
                'En este caso los campos vbacios del nombre y cliente pedido por consideran igual a ""
                Dim Trabajador2 As String

                ' CONFIRMADO is N for a request without a worker and S with one.
                If AsignacionVariables.ResTrabajador = "" Then
                    Trabajador2 = "N"

                Else
                    Trabajador2 = "S"

                End If
                AsignacionVariables.CliE = Trim(LabelCliente.Text)
                AsignacionVariables.CLIE2 = Trim(LabelSubcliente.Text)

                ' @param1 fills both horas and HORAS2, and the entry and exit times are written
                ' twice, to HORAENTRADA and HORASALIDA and to their columns ending in 2.
                Dim ProbaPrivavia As New SqlClient.SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, observaciones,CONFIRMADO,
                    RESUELTA, MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,DEPARTAMENTO, NEXO,trabajador,idtrabajador,GUARDIA,HORAENTRADA2, HORASALIDA2,HORAS2,DOBLA,LETRACONTRATO, FORMAPEDIDO , DNI, HORASCONTRATO2,
                    IDDPTO,PROYECTO) VALUES (@id,@fechaini,@fechafin,@fecharecepcion,@horaentrada,@horasalida,@recibidopor,@idcliente,@idsubcliente,@idcategoria, 
                    @cliente,@subcliente,@categoria,@observa,@confirmado ,'N','N','N',@idpadre,@tipocontrato, @param1 ,@empresa, @centro,@horascontrato,
                    @departamento,@nexo,@trabajador,@idtrabajador, @guardia,@horaentrada,@horasalida, @param1 , @dobla, @letracontrato,@formapedido,
                    @dni,@horascontrato2, @iddpto,@proyecto )", ConexionPrivavia)
                AgregarParametro(ProbaPrivavia, "@id", nuevaID)
                AgregarParametro(ProbaPrivavia, "@fechaini", AsignacionVariables.USUARIOTXT)
                AgregarParametro(ProbaPrivavia, "@fechafin", AsignacionVariables.USUARIOTXT2)
                AgregarParametro(ProbaPrivavia, "@fecharecepcion", FECHASERVER)
                AgregarParametro(ProbaPrivavia, "@horaentrada", MaskedTextBox1.Text)
                AgregarParametro(ProbaPrivavia, "@horasalida", MaskedTextBox2.Text)
                AgregarParametro(ProbaPrivavia, "@recibidopor", Trim(AsignacionVariables.NOMBREACCESO))
                AgregarParametro(ProbaPrivavia, "@idcliente", AsignacionVariables.Cli)
                AgregarParametro(ProbaPrivavia, "@idsubcliente", AsignacionVariables.CLI2)
                AgregarParametro(ProbaPrivavia, "@idcategoria", AsignacionVariables.CAT)
                AgregarParametro(ProbaPrivavia, "@cliente", AsignacionVariables.CliE)
                AgregarParametro(ProbaPrivavia, "@subcliente", AsignacionVariables.CLIE2)
                AgregarParametro(ProbaPrivavia, "@categoria", AsignacionVariables.CATE)
                AgregarParametro(ProbaPrivavia, "@confirmado", Trabajador2)
                AgregarParametro(ProbaPrivavia, "@idpadre", nuevaIDP2)
                AgregarParametro(ProbaPrivavia, "@tipocontrato", Trim(AsignacionVariables.ResTipoContrato))
                AgregarParametro(ProbaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
                AgregarParametro(ProbaPrivavia, "@centro", AsignacionVariables.valorCentro)
                ' HorasContrato comes from shared state: the tabla reset sets it to "0", and the
                ' single-day branch to 0.
                AgregarParametro(ProbaPrivavia, "@horascontrato", AsignacionVariables.HorasContrato)
                ' DEPARTAMENTO takes the user's department from VarIDDPTOUsuario, while IDDPTO
                ' below takes the one linked to the category.
                AgregarParametro(ProbaPrivavia, "@departamento", Trim(AsignacionVariables.VarIDDPTOUsuario))
                AgregarParametro(ProbaPrivavia, "@nexo", nuevaIDX2)
                AgregarParametro(ProbaPrivavia, "@trabajador", AsignacionVariables.ResTrabajador)
                AgregarParametro(ProbaPrivavia, "@idtrabajador", AsignacionVariables.ResTrabajadorSYDANIA)
                AgregarParametro(ProbaPrivavia, "@guardia", Guardia)
                AgregarParametro(ProbaPrivavia, "@dobla", valorDoble)
                AgregarParametro(ProbaPrivavia, "@letracontrato", LETRA)
                AgregarParametro(ProbaPrivavia, "@formapedido", AsignacionVariables.FORMAPEDIDO)
                AgregarParametro(ProbaPrivavia, "@dni", AsignacionVariables.DNI)
                ProbaPrivavia.Parameters.AddWithValue("@horascontrato2", AsignacionVariables.COntratoReal)
                AgregarParametro(ProbaPrivavia, "@iddpto", AsignacionVariables.IDDPTO)
                Dim AdpProbaPrivavia As New SqlClient.SqlDataAdapter(ProbaPrivavia)

                Dim dt As New DataTable
                ProbaPrivavia.Parameters.AddWithValue("@param1", AsignacionVariables.HorasDia)
                ProbaPrivavia.Parameters.AddWithValue("@observa", TextBox6.Text)
                ProbaPrivavia.Parameters.AddWithValue("@proyecto", TextBoxproy.Text)
                ' Fill executes the INSERT; with no result set, dt stays empty. Any error lands in
                ' the catch and jumps to the reset with no row saved.
                AdpProbaPrivavia.Fill(dt)
                AsignacionVariables.NEXO = nuevaIDX2

            Catch ex As Exception
                MsgBox("Error al crear la peticion con un doblete")

                GoTo tabla

            End Try

            Me.Cursor = Cursors.Default
            ' The contract form opens only for a request with a worker. Show is not modal and
            ' returns at once, but DatosContrato2's Load runs inside it, before the worker values
            ' below are cleared.
            If Trim(AsignacionVariables.ResTrabajador) <> "" Then
                DatosContrato2.Show()
            End If


            'LIMPIEZA TODO Y REFRESCA GRID

            AsignacionVariables.ResTrabajador = ""
            AsignacionVariables.ResTrabajadorSYDANIA = ""

        Else

            valorDoble = ""

            ' With no worker the shared worker values are cleared and the single-day request is
            ' saved without a confirmation prompt.
            If AsignacionVariables.ResTrabajador = "" Then
                AsignacionVariables.ResTrabajador = ""
                AsignacionVariables.ResTrabajadorSYDANIA = ""

            Else
                ' The single-day branch asks again even when ListBox5_Click already confirmed the
                ' same worker.
                Dim Result As MsgBoxResult = MsgBox("SE VA A ASIGNAR A " + AsignacionVariables.ResTrabajador + " A ESTA PETICION", vbYesNo, "ESTA SEGURO ?")
                If Result = MsgBoxResult.No Then
                    GoTo tabla
                End If
                If Result = MsgBoxResult.Yes Then

                    Dim ProbaPrivavia4 As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                            idtrabajador =@trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                            (tipocontrato = 'DIARIO DE CONTRATO') and empresa = @empresa and centro  = @centro and
                                             ((FECHAINICIO >=@desde and FECHAinicio <=@hasta) or (FECHAfin >=@desde and FECHAfin <=@hasta))
                                            group by idtrabajador, FECHAINICIO,TIPOCONTRATO", ConexionPrivavia)
                    AgregarParametro(ProbaPrivavia4, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
                    AgregarParametro(ProbaPrivavia4, "@empresa", AsignacionVariables.valorEmpresa)
                    AgregarParametro(ProbaPrivavia4, "@centro", AsignacionVariables.valorCentro)
                    AgregarParametro(ProbaPrivavia4, "@desde", AsignacionVariables.USUARIOTXT)
                    AgregarParametro(ProbaPrivavia4, "@hasta", AsignacionVariables.USUARIOTXT2)

                    Dim AdpProbaPrivavia4 As New SqlClient.SqlDataAdapter(ProbaPrivavia4)

                    Dim dt4 As New DataTable

                    AdpProbaPrivavia4.Fill(dt4)

                    'sum(horas) SOLO ES PARA QUE LUEGO PILLE 

                    Dim ProbaPrivavia As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, sum(horas) as totalhoras, horas, idcliente,idcategoria,horascontrato FROM Restauracion WHERE 
                                            idtrabajador =@trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                            empresa = @empresa and centro  = @centro and
                                             ((FECHAINICIO >=@desde and FECHAinicio <=@hasta) or (FECHAfin >=@desde and FECHAfin <=@hasta))
                                            group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", ConexionPrivavia)
                    AgregarParametro(ProbaPrivavia, "@trabajador", AsignacionVariables.ResTrabajadorSYDANIA)
                    AgregarParametro(ProbaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
                    AgregarParametro(ProbaPrivavia, "@centro", AsignacionVariables.valorCentro)
                    AgregarParametro(ProbaPrivavia, "@desde", AsignacionVariables.USUARIOTXT)
                    AgregarParametro(ProbaPrivavia, "@hasta", AsignacionVariables.USUARIOTXT2)

                    Dim AdpProbaPrivavia As New SqlClient.SqlDataAdapter(ProbaPrivavia)

                    Dim dt As New DataTable

                    AdpProbaPrivavia.Fill(dt)

                    ' Same refusal rule as the multi-day branch, but here the cursor is restored
                    ' before leaving.
                    If dt4.Rows.Count > 0 Then

                        DataGridView1.DataSource = dt
                        Dim RES As Double = Convert.ToDouble(dt4.Rows(0)("totalhoras"))

                        RES = RES + Convert.ToDouble(TextBox2.Text)
                        If RES > "0" And AsignacionVariables.VarAcceso <> "5" And AsignacionVariables.VarAcceso <> "10" And AsignacionVariables.VarAcceso <> "8" Then
                            Dim RESTOTAL3 As Double = RES - 8

                            MsgBox("EL TRABAJADOR " + AsignacionVariables.ResTrabajador + " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA, SELECCIONA OTRO TRABAJADOR", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub

                        End If

                    End If

                End If
            End If
            ' No contract hours are stored for a single-day request, and valorDoble stays empty,
            ' so DOBLA is empty text.
            AsignacionVariables.HorasContrato = 0

            AsignacionVariables.Can = 1

            Dim ProbaPrivavia8 As New SqlClient.SqlCommand(" SELECT MAX(IDPADRE) IDPADRE FROM Restauracion", ConexionPrivavia)

            Dim AdpProbaPrivavia8 As New SqlClient.SqlDataAdapter(ProbaPrivavia8)
            Dim dt8 As New DataTable
            AdpProbaPrivavia8.Fill(dt8)

            ' IDPADRE and NEXO come from the current maxima plus one, as in the multi-day branch,
            ' but into the locals X and Y; AsignacionVariables.NEXO is not updated here.
            Dim X As Integer = (Convert.ToString(dt8.Rows(0)("IDPADRE")))
            X = X + 1
            Dim ProbaPrivavia4X As New SqlClient.SqlCommand(" SELECT MAX(NEXO) NEXO FROM Restauracion", ConexionPrivavia)

            Dim AdpProbaPrivavia4X As New SqlClient.SqlDataAdapter(ProbaPrivavia4X)

            Dim dt4X As New DataTable

            AdpProbaPrivavia4X.Fill(dt4X)
            Dim Y As Integer = (Convert.ToString(dt4X.Rows(0)("NEXO")))
            Y = Y + 1


            AsignacionVariables.Resfechaini = AsignacionVariables.USUARIOTXT
            AsignacionVariables.Resfechafin = AsignacionVariables.USUARIOTXT2
            AsignacionVariables.Reshoraini = MaskedTextBox1.Text
            AsignacionVariables.Reshorafin = MaskedTextBox2.Text
            ' HorasDia2 is filled only in this branch.
            AsignacionVariables.HorasDia = TextBox2.Text
            AsignacionVariables.HorasDia2 = TextBox2.Text
            AsignacionVariables.ResIDPadre = X
            AsignacionVariables.Observa = TextBox6.Text

            AsignacionVariables.ResTipoContrato = ComboBox1.SelectedItem

            AsignacionVariables.USUARIOTXT = ""
            ' Keeps the first ten characters, the length of a dd/MM/yyyy date, so the texts built
            ' above pass through unchanged.
            AsignacionVariables.USUARIOTXT = Microsoft.VisualBasic.Mid(AsignacionVariables.Resfechaini, 1, 10)
            AsignacionVariables.USUARIOTXT2 = ""
            AsignacionVariables.USUARIOTXT2 = Microsoft.VisualBasic.Mid(AsignacionVariables.Resfechafin, 1, 10)

            Try


                Dim ProbaPrivavia8A As New SqlClient.SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)

                Dim AdpProbaPrivavia8A As New SqlClient.SqlDataAdapter(ProbaPrivavia8A)

                Dim dt8A As New DataTable
                AdpProbaPrivavia8A.Fill(dt8A)


                ' A local nuevaID2 hides the field of the same name; the new ID is again the
                ' maximum plus one.
                Dim nuevaID2 As Integer = (Convert.ToString(dt8A.Rows(0)("ID")))
                nuevaID2 = nuevaID2 + 1

                Dim Trabajador2 As String = "S"
                AsignacionVariables.CliE = Trim(LabelCliente.Text)
                AsignacionVariables.CLIE2 = Trim(LabelSubcliente.Text)

                Dim ProbaPrivavia As New SqlClient.SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, observaciones,CONFIRMADO,
                    RESUELTA, MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,DEPARTAMENTO, NEXO,trabajador,idtrabajador,GUARDIA,HORAENTRADA2, HORASALIDA2,HORAS2,DOBLA,LETRACONTRATO, FORMAPEDIDO , DNI, HORASCONTRATO2,
                    IDDPTO,PROYECTO) VALUES (@id,@fechaini,@fechafin,@fecharecepcion,@horaentrada,@horasalida,@recibidopor,@idcliente,@idsubcliente,@idcategoria, 
                    @cliente,@subcliente,@categoria,@observa,@confirmado ,'N','N','N',@idpadre,@tipocontrato, @param1 ,@empresa, @centro,@horascontrato,
                    @departamento,@nexo,@trabajador,@idtrabajador, @guardia,@horaentrada,@horasalida, @param1 , @dobla, @letracontrato,@formapedido,
                    @dni,@horascontrato2, @iddpto,@proyecto )", ConexionPrivavia)
                AgregarParametro(ProbaPrivavia, "@id", nuevaID2)
                AgregarParametro(ProbaPrivavia, "@fechaini", AsignacionVariables.USUARIOTXT)
                AgregarParametro(ProbaPrivavia, "@fechafin", AsignacionVariables.USUARIOTXT2)
                AgregarParametro(ProbaPrivavia, "@fecharecepcion", FECHASERVER)
                AgregarParametro(ProbaPrivavia, "@horaentrada", MaskedTextBox1.Text)
                AgregarParametro(ProbaPrivavia, "@horasalida", MaskedTextBox2.Text)
                AgregarParametro(ProbaPrivavia, "@recibidopor", Trim(AsignacionVariables.NOMBREACCESO))
                AgregarParametro(ProbaPrivavia, "@idcliente", AsignacionVariables.Cli)
                AgregarParametro(ProbaPrivavia, "@idsubcliente", AsignacionVariables.CLI2)
                AgregarParametro(ProbaPrivavia, "@idcategoria", AsignacionVariables.CAT)
                AgregarParametro(ProbaPrivavia, "@cliente", AsignacionVariables.CliE)
                AgregarParametro(ProbaPrivavia, "@subcliente", AsignacionVariables.CLIE2)
                AgregarParametro(ProbaPrivavia, "@categoria", AsignacionVariables.CATE)
                AgregarParametro(ProbaPrivavia, "@confirmado", Trabajador2)
                AgregarParametro(ProbaPrivavia, "@idpadre", X)
                AgregarParametro(ProbaPrivavia, "@tipocontrato", Trim(AsignacionVariables.ResTipoContrato))
                AgregarParametro(ProbaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
                AgregarParametro(ProbaPrivavia, "@centro", AsignacionVariables.valorCentro)
                AgregarParametro(ProbaPrivavia, "@horascontrato", AsignacionVariables.HorasContrato)
                AgregarParametro(ProbaPrivavia, "@departamento", Trim(AsignacionVariables.VarIDDPTOUsuario))
                AgregarParametro(ProbaPrivavia, "@nexo", Y)
                AgregarParametro(ProbaPrivavia, "@trabajador", AsignacionVariables.ResTrabajador)
                AgregarParametro(ProbaPrivavia, "@idtrabajador", AsignacionVariables.ResTrabajadorSYDANIA)
                AgregarParametro(ProbaPrivavia, "@guardia", Guardia)
                AgregarParametro(ProbaPrivavia, "@dobla", valorDoble)
                AgregarParametro(ProbaPrivavia, "@letracontrato", LETRA)
                AgregarParametro(ProbaPrivavia, "@formapedido", AsignacionVariables.FORMAPEDIDO)
                AgregarParametro(ProbaPrivavia, "@dni", AsignacionVariables.DNI)
                ProbaPrivavia.Parameters.AddWithValue("@horascontrato2", AsignacionVariables.COntratoReal)
                AgregarParametro(ProbaPrivavia, "@iddpto", AsignacionVariables.IDDPTO)
                Dim AdpProbaPrivavia As New SqlClient.SqlDataAdapter(ProbaPrivavia)
                Dim dt As New DataTable
                ProbaPrivavia.Parameters.AddWithValue("@param1", AsignacionVariables.HorasDia)
                ProbaPrivavia.Parameters.AddWithValue("@observa", TextBox6.Text)
                ProbaPrivavia.Parameters.AddWithValue("@proyecto", TextBoxproy.Text)
                AdpProbaPrivavia.Fill(dt)
                AsignacionVariables.ResTrabajador = ""
                AsignacionVariables.ResTrabajadorSYDANIA = ""

            Catch ex As Exception

                ' Any failure shows the error text and jumps to the reset with no row saved.
                MsgBox(ex.Message)
                GoTo tabla
            End Try

            MaskedTextBox1.Text = ""
            MaskedTextBox2.Text = ""

            'LIMPIEZA TODO Y REFRESCA GRID

            AsignacionVariables.ResTrabajador = ""
            AsignacionVariables.ResTrabajadorSYDANIA = ""
        End If

        ' Both branches reach here only after their insert succeeded; failures and declined
        ' confirmations jump past to tabla.
        MsgBox("Registro Añadido Correctamente")

        dt8 = DataGridViewNueva.DataSource

        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If

        ' The reload lists different columns from the query in Load and has no department filter,
        ' so the grid shows the pending requests of the client and sub-client in this company and
        ' centre across departments.
        Dim ConsultaPrivavia As New SqlClient.SqlCommand("SELECT  ID, CLIENTE, SUBCLIENTE, CATEGORIA, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, SALON, 
                                        GRUPO, observaciones, pedidopor,TIPOCONTRATO
                                        FROM Restauracion where CPD IS NULL and (EMPRESA = @empresa AND CENTRO = @centro) and idcliente = @cli and idsubcliente = @cli2  
                                        ORDER BY id desc", ConexionPrivavia)
        AgregarParametro(ConsultaPrivavia, "@empresa", AsignacionVariables.valorEmpresa)
        AgregarParametro(ConsultaPrivavia, "@centro", AsignacionVariables.valorCentro)
        AgregarParametro(ConsultaPrivavia, "@cli", AsignacionVariables.Cli)
        AgregarParametro(ConsultaPrivavia, "@cli2", AsignacionVariables.CLI2)

        Dim Adp8 As New SqlClient.SqlDataAdapter(ConsultaPrivavia)
        Dim dtNueva As New DataTable
        Adp8.Fill(dtNueva)
        Dim ROWS8 = dtNueva.Rows.Count

        DataGridViewNueva.DataSource = dtNueva

' The reset runs after every completed save and after every GoTo: it clears the worker, times,
' DOBLA value and DNI, and sets the contract type back to DIARIO, which raises
' ComboBox1_SelectedIndexChanged.
tabla:


        TextBox7.Select()
        ComboBox1.SelectedItem = "DIARIO"
        TextBox7.Text = ""
        Label23.Text = ""
        AsignacionVariables.ResTrabajador = ""
        AsignacionVariables.ResTrabajadorSYDANIA = ""
        MaskedTextBox2.Text = ""
        MaskedTextBox1.Text = ""
        valorDoble = ""
        AsignacionVariables.HorasContrato = "0"

        valorDoble = ""

        AsignacionVariables.DNI = "0"

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends every value as text. Concatenating with an empty string turns Nothing into an empty
    ''' string and formats numbers and dates with the current culture. SQL Server converts the text
    ''' to the column type, so dates travel as dd/MM/yyyy text; a decimal such as 8,5 would be
    ''' refused, so the hours go as numbers.
    ''' </summary>
    Private Shared Sub AgregarParametro(comando As SqlClient.SqlCommand, nombre As String, valor As Object)
        Dim texto As String = "" & valor
        comando.Parameters.AddWithValue(nombre, texto)
    End Sub

End Class
