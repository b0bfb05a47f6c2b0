' Lets a user pick a date range, a work centre and, optionally, a client and a worker, then lists
' each worker's summed hours per client and category from the Restauracion table and can export
' that grid to an Excel sheet. Worker and client lookups run against CadenaConexionSYDANIA, and
' the hours data against CadenaConexionPrivavia. The handlers pass values to each other through
' shared variables such as USUARIOTXT, USUARIOTXT2, valorEmpresa, valorCentro, Cli and
' ResTrabajadorSYDANIA, so a value chosen in one handler is what the next query reads. Enter-key
' handlers move focus from field to field toward Button2. Filling a text box from a lookup fires
' that box's TextChanged search, which is why each lookup hides the suggestion list afterward.
Imports System.Data.SqlClient

Public Class TrabajadoresHoras
    Dim dt4 As New DataTable

    ''' <summary>
    ''' Seeds both range bounds from the pickers' initial values, so a search run without touching
    ''' the pickers still has both bounds. Mid keeps the first ten characters of the date's string
    ''' form, which is the date without the time.
    ''' </summary>
    Private Sub TrabajadoresHoras_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        USUARIOTXT = ""
        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)

        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)

    End Sub


    ''' <summary>
    ''' Takes the worker picked from the name suggestions, shows its code in TextBox2 and looks up
    ''' the worker's full name in the Trabajador table.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ResTrabajadorSYDANIA = ListBox1.SelectedValue
        TextBox2.Text = ResTrabajadorSYDANIA
        Dim Conn3 As New SqlConnection(CadenaConexionSYDANIA)
        Conn3.Open()
        If Conn3.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim COMANDNOM As New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador", Conn3)
        COMANDNOM.Parameters.AddWithValue("@trabajador", "" & ResTrabajadorSYDANIA)
        Dim ADNOM As New SqlDataAdapter(COMANDNOM)
        Dim DTNOM As New DataTable

        ADNOM.Fill(DTNOM)

        ' Writing TextBox1 fires TextBox1_TextChanged, which re-runs the name search and can show
        ' ListBox1 again; hiding the list at the end of this handler undoes that.
        TextBox1.Text = Convert.ToString(DTNOM.Rows(0)("TRNOMBRECOMPLETO"))

        Conn3.Close()
        ListBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Runs the hours search. Company and centre come from ComboBox5 and the date bounds from the
    ''' pickers, while the client and worker filters are added only when TextBox11 or TextBox2 hold
    ''' text.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim EstadoBusq As New DataTable
        Dim FiltroEstado As String = ""
        Dim Conn2 As SqlConnection



        ' Maps the chosen centre name to its centre and company codes, and every listed name uses
        ' company 1. If no case matches, valorCentro and valorEmpresa keep whatever an earlier
        ' handler set.
        Select Case ComboBox5.SelectedItem
            'Empresa 1 Personal
            Case Is = "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"

            Case Is = "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case Is = "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case Is = "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
        End Select
        ' Empties the table bound to the grid before it is replaced, so if the connection fails
        ' and the handler exits, the grid shows no rows from the previous search.
        EstadoBusq = DataGridViewPetMad1.DataSource

        If EstadoBusq IsNot Nothing Then
            EstadoBusq.Rows.Clear()
        End If



        USUARIOTXT = ""
        ' Re-reads both pickers, because USUARIOTXT and USUARIOTXT2 may have been rewritten by the
        ' Enter handler on the second picker.
        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)

        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)



        ' Each optional clause is appended only when its box has text, and the matching parameter
        ' is added under the same test below, so placeholders and parameters stay paired. With
        ' both boxes filled, the suffix is " AND idcliente = @cliente and idtrabajador =
        ' @trabajador".
        Dim FiltroCliente As String = ""

        If TextBox11.Text <> "" Then

            FiltroCliente = " AND idcliente = @cliente"

        End If


        If TextBox2.Text <> "" Then


            ' TTIALD holds the worker code that is later bound to @trabajador.
            TTIALD = TextBox2.Text
            If FiltroCliente = "" Then
                FiltroCliente = " and idtrabajador = @trabajador"
            Else
                FiltroCliente = FiltroCliente & " and idtrabajador = @trabajador"
            End If

        End If
        ' The hours query runs on the CadenaConexionPrivavia connection, while worker and client
        ' lookups use CadenaConexionSYDANIA.
        Conn2 = New SqlConnection(CadenaConexionPrivavia)
        Conn2.Open()
        If Conn2.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' Grouping by worker, client and category means one worker appears once per client and
        ' category pair, with HORAS and HORAS2 summed. A row counts only when fechainicio falls
        ' inside the inclusive range, the contract type and parteok match, and ESTADO is null or
        ' none of C, F and P. Name, NIF and social security number come from the trabajador table
        ' in NO3001, joined on both worker and company.
        Dim comando5 As New SqlCommand("SELECT  DISTINCT   IDTRABAJADOR,trnombrecompleto,TRNIF,trnumss, CATEGORIA, Restauracion.CLIENTE,  SUM(Restauracion.HORAS) as TotalHoras, SUM(Restauracion.HORAS2) as TotalHoras2   
                                    FROM Restauracion INNER JOIN NO3001.DBO.trabajador ON IDTRABAJADOR = TRTRABAJADOR AND EMPRESA = trempresa
                                    WHERE      (fechainicio >= @desde and fechainicio <= @hasta) and IDTRABAJADOR is not null 
                                    AND EMPRESA = @empresa AND CENTRO = @centro and tipocontrato = 'DIARIO DE CONTRATO' and parteok = 'S'
                                    AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) " & FiltroCliente & "
                                    group by IDTRABAJADOR,trnombrecompleto, Restauracion.CLIENTE, CATEGORIA,TRNIF,trnumss
                                    order by trnombrecompleto, Restauracion.CLIENTE", Conn2)
        ' Both bounds are passed as the strings held in USUARIOTXT and USUARIOTXT2, not as
        ' DateTime values.
        comando5.Parameters.AddWithValue("@desde", "" & USUARIOTXT)
        comando5.Parameters.AddWithValue("@hasta", "" & USUARIOTXT2)
        comando5.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
        comando5.Parameters.AddWithValue("@centro", "" & valorCentro)
        If TextBox11.Text <> "" Then
            comando5.Parameters.AddWithValue("@cliente", TextBox11.Text)
        End If
        If TextBox2.Text <> "" Then
            comando5.Parameters.AddWithValue("@trabajador", "" & TTIALD)
        End If

        Dim adaptador3 As New SqlDataAdapter(comando5)
        Dim dt3 As New DataTable

        adaptador3.Fill(dt3)

        DataGridViewPetMad1.DataSource = dt3


        ' Clears the automatic selection of the first cell after binding, so no row looks chosen.
        If DataGridViewPetMad1.CurrentCell Is Nothing = False Then
            DataGridViewPetMad1.CurrentCell.Selected = False
        End If


        ' Headers and widths are set by position, so they rely on the SELECT listing its eight
        ' columns in this order: worker code, name, NIF, social security number, category, client,
        ' summed HORAS, summed HORAS2.
        DataGridViewPetMad1.Columns(0).HeaderText = "SYDANIA"
        DataGridViewPetMad1.Columns(0).Width = 45

        DataGridViewPetMad1.Columns(1).HeaderText = "Nombre"
        DataGridViewPetMad1.Columns(1).Width = 350

        DataGridViewPetMad1.Columns(2).HeaderText = "NIF"
        DataGridViewPetMad1.Columns(2).Width = 80

        DataGridViewPetMad1.Columns(3).HeaderText = "SS"
        DataGridViewPetMad1.Columns(3).Width = 80

        DataGridViewPetMad1.Columns(4).HeaderText = "categoria"
        DataGridViewPetMad1.Columns(4).Width = 200

        DataGridViewPetMad1.Columns(5).HeaderText = "CLiente"
        DataGridViewPetMad1.Columns(5).Width = 320

        DataGridViewPetMad1.Columns(6).HeaderText = "Prev"
        DataGridViewPetMad1.Columns(6).Width = 60

        DataGridViewPetMad1.Columns(7).HeaderText = "Reales"
        DataGridViewPetMad1.Columns(7).Width = 65

        Conn2.Close()
        Label6.Text = DataGridViewPetMad1.Rows.Count.ToString

    End Sub

    ''' <summary>
    ''' Enter in the client-code box: with no code, focus moves to TextBox8 for a search by name;
    ''' with a code, the client is looked up and focus moves to Button2.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox11.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8
            Else

                Select Case ComboBox5.SelectedItem
                    'Empresa 1 Personal
                    Case Is = "Madrid"
                        valorCentro = "1"
                        valorEmpresa = "1"
                    Case Is = "Guadalajara"
                        valorCentro = "19"
                        valorEmpresa = "1"
                    Case Is = "Malaga"
                        valorCentro = "2"
                        valorEmpresa = "1"
                    Case Is = "Sevilla"
                        valorCentro = "3"
                        valorEmpresa = "1"
                End Select
                Dim Conn As New SqlConnection(CadenaConexionSYDANIA)
                Conn.Open()
                If Conn.State = ConnectionState.Open Then
                    Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                Try


                    ' Only unblocked clients of the current company and centre match. When none
                    ' does, Rows(0) throws, and the Catch reports the client as blocked or missing
                    ' and leaves the handler.
                    Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", Conn)
                    comando.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
                    comando.Parameters.AddWithValue("@centro", "" & valorCentro)
                    comando.Parameters.AddWithValue("@codigo", TextBox11.Text)
                    Dim dtcli As New DataTable
                    Dim dacliente As New SqlDataAdapter(comando)
                    dacliente.Fill(dtcli)
                    ' Writing TextBox8 fires TextBox8_TextChanged, which for names longer than two
                    ' characters re-runs the name search and shows ListBox3; the list is hidden
                    ' again below.
                    TextBox8.Text = Convert.ToString(dtcli.Rows(0)("CLNOMBRE"))
                    Cli = Convert.ToString(dtcli.Rows(0)("CLCODIGO"))

                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Exit Sub
                End Try

                ListBox3.Visible = False
                Cursor = Cursors.Default
                Conn.Close()

                e.Handled = True
                Me.ActiveControl = Button2
            End If

        End If
    End Sub

    ''' <summary>
    ''' Suggests workers by name once more than two characters are typed, searching Restauracion for
    ''' names that contain the text within the current date range.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        If TextBox1.TextLength > 2 Then

            Cursor = Cursors.WaitCursor

            Dim Conn2 As New SqlConnection(CadenaConexionPrivavia)

            USUARIOTXT = ""
            USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)

            USUARIOTXT2 = ""
            USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)

            Conn2.Open()
            If Conn2.State = ConnectionState.Open Then
                ' Unlike the hours search, this filter requires fechaFIN, not fechainicio, to be
                ' on or before the end bound, so a record that ends after the range is not
                ' suggested even if it starts inside it. GROUP BY gives one row per name and code
                ' pair.
                Dim comando2 As New SqlCommand("SELECT  DISTINCT   Restauracion.TRABAJADOR,IDTRABAJADOR
                                    FROM Restauracion
                                    WHERE      (fechainicio >= @desde and fechaFIN <= @hasta) and IDTRABAJADOR is not null
                                    AND (Restauracion.TRABAJADOR LIKE N'%' + @nombre + N'%')
                                    group by Restauracion.TRABAJADOR,  IDTRABAJADOR
                                    order by Restauracion.TRABAJADOR", Conn2)
                comando2.Parameters.AddWithValue("@desde", "" & USUARIOTXT)
                comando2.Parameters.AddWithValue("@hasta", "" & USUARIOTXT2)
                comando2.Parameters.AddWithValue("@nombre", TextBox1.Text)

                Dim adaptador2 As New SqlDataAdapter(comando2)
                Dim dt2 As New DataTable

                adaptador2.Fill(dt2)

                ' ListBox1 shows the name and carries the worker code as its value, which
                ' ListBox1_DoubleClick reads through SelectedValue.
                With ListBox1
                    .DataSource = dt2
                    .DisplayMember = "TRABAJADOR"
                    .ValueMember = "IDTRABAJADOR"
                    .Text = "Selecciona Trabajador"
                End With

                ListBox1.Visible = True
                Conn2.Close()
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Enter on the start date moves on to the end date, whose Enter handler checks the range.
    ''' </summary>
    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2
        End If
    End Sub

    ''' <summary>
    ''' Enter on the end date rebuilds both bounds, rejects a range that ends before it starts,
    ''' counts its days and moves focus to Button2.
    ''' </summary>
    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Dim Mesinicio As String = 1
            Dim Mesfin As String = 1
            Dim Diainicio As String = 0
            Dim Diafin As String = 0
            Dim añoinicio As String = 0
            Dim añofin As String = 0
            Dim fechainicio As Integer
            Dim fechafin As Integer


            ' Slicing by position assumes the date's string form starts dd/MM/yyyy: characters 1-2
            ' are the day, 4-5 the month and 7-10 the year.
            Diainicio = Mid(DateTimePicker1.Value, 1, 2)
            Mesinicio = Mid(DateTimePicker1.Value, 4, 2)


            añoinicio = Mid(DateTimePicker1.Value, 7, 4)

            USUARIOTXT = ""

            fechainicio = añoinicio & Mesinicio & Diainicio

            ' Rebuilds the range bounds in dd/MM/yyyy form, as the name search and DateDiff below
            ' read them.
            USUARIOTXT = Diainicio & "/" & Mesinicio & "/" & añoinicio

            ' STRYEAR and STRYEAR2 are year-month-day digit strings of equal length, so comparing
            ' them as strings orders them the same way as the dates they come from: a later year,
            ' or the same year with a later month, sorts higher.
            Dim STRYEAR As String = añoinicio & Mesinicio & Diainicio

            Diafin = Mid(DateTimePicker2.Value, 1, 2)
            Mesfin = Mid(DateTimePicker2.Value, 4, 2)
            añofin = Mid(DateTimePicker2.Value, 7, 4)

            fechafin = añofin & Mesfin & Diafin

            USUARIOTXT2 = ""

            USUARIOTXT2 = Diafin & "/" & Mesfin & "/" & añofin

            Dim STRYEAR2 As String = añofin & Mesfin & Diafin

            ' On rejection, USUARIOTXT and USUARIOTXT2 already hold the rebuilt bounds; only
            ' DiasSemanal and the focus change are skipped.
            If STRYEAR2 < STRYEAR Then

                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Exit Sub
            End If

            ' Counts both ends of the range. When start and end are the same day, DateDiff gives
            ' 0, so DiasSemanal is 1.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1

            Me.ActiveControl = Button2
        End If
    End Sub

    ''' <summary>
    ''' Suggests unblocked clients of the current company and centre whose names contain the typed
    ''' text, once more than two characters are entered. TopMost keeps the form above other windows.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If Len(TextBox8.Text) > 2 Then
            ListBox3.Visible = True
            TopMost = True

            Select Case ComboBox5.SelectedItem
                'Empresa 1 Personal
                Case Is = "Madrid"
                    valorCentro = "1"
                    valorEmpresa = "1"
                Case Is = "Guadalajara"
                    valorCentro = "19"
                    valorEmpresa = "1"
                Case Is = "Malaga"
                    valorCentro = "2"
                    valorEmpresa = "1"
                Case Is = "Sevilla"
                    valorCentro = "3"
                    valorEmpresa = "1"
            End Select
            Dim Conn As New SqlConnection(CadenaConexionSYDANIA)
            Conn.Open()
            If Conn.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If


            Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", Conn)
            comando.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
            comando.Parameters.AddWithValue("@centro", "" & valorCentro)
            comando.Parameters.AddWithValue("@nombre", TextBox8.Text)
            Dim dtcl As New DataTable
            Dim dacl As New SqlDataAdapter(comando)
            dacl.Fill(dtcl)

            ' ListBox3 displays the client name and carries CLCODIGO as its value, which both
            ' ListBox3 handlers read.
            With ListBox3
                .DataSource = dtcl
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With

            Cursor = Cursors.Default
            Conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Enter on a suggested client confirms it. The code is checked again against unblocked clients
    ''' of the current company and centre, the name and code fill TextBox8 and TextBox11, and focus
    ''' moves to Button2.
    ''' </summary>
    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Cli = ListBox3.SelectedValue


            Dim Conn As New SqlConnection(CadenaConexionSYDANIA)
            Conn.Open()
            If Conn.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", Conn)
            comando.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
            comando.Parameters.AddWithValue("@centro", "" & valorCentro)
            comando.Parameters.AddWithValue("@codigo", "" & Cli)
            Dim dacl As New SqlDataAdapter(comando)
            Dim dtcl As New DataTable
            dacl.Fill(dtcl)
            ' An empty result leaves both text boxes unchanged and the list still shown.
            If dtcl.Rows.Count = 0 Then
                Conn.Close()
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Writing TextBox8 fires its TextChanged search again, so ListBox3 is hidden after
            ' these assignments.
            TextBox8.Text = Convert.ToString(dtcl.Rows(0)("CLNOMBRE"))
            TextBox11.Text = Convert.ToString(dtcl.Rows(0)("CLCODIGO"))

            ListBox3.Visible = False
            Cursor = Cursors.Default
            Conn.Close()
            Me.ActiveControl = Button2
        End If
    End Sub


    ''' <summary>
    ''' Does the same confirmation as the Enter handler when a client is clicked, but it does not
    ''' move focus to Button2.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        Cli = ListBox3.SelectedValue


        Dim Conn As New SqlConnection(CadenaConexionSYDANIA)
        Conn.Open()
        If Conn.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        Dim comando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", Conn)
        comando.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
        comando.Parameters.AddWithValue("@centro", "" & valorCentro)
        comando.Parameters.AddWithValue("@codigo", "" & Cli)
        Dim dacl As New SqlDataAdapter(comando)
        Dim dtcl As New DataTable
        dacl.Fill(dtcl)
        If dtcl.Rows.Count = 0 Then
            Conn.Close()
            Cursor = Cursors.Default
            Exit Sub
        End If
        TextBox8.Text = Convert.ToString(dtcl.Rows(0)("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dtcl.Rows(0)("CLCODIGO"))

        ListBox3.Visible = False
        Cursor = Cursors.Default
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Keeps valorCentro and valorEmpresa in step with the chosen centre as soon as it changes, so
    ''' client searches use the new centre before Button2 runs its own mapping.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.SelectedItem
            'Empresa 1 Personal
            Case Is = "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case Is = "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case Is = "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case Is = "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
        End Select
    End Sub

    ''' <summary>
    ''' Enter in the worker-code box: with no code, focus moves to TextBox1 for a name search; with
    ''' a code, the worker is looked up and focus moves to Button2.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox2.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox1
            Else
                Dim Conn3 As New SqlConnection(CadenaConexionSYDANIA)
                Conn3.Open()
                If Conn3.State = ConnectionState.Open Then
                    Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                Try


                    ' A code with no matching row makes Rows(0) throw; the Catch reports the
                    ' worker as missing and exits.
                    Dim COMANDNOM As New SqlCommand("SELECT trtrabajador,TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador", Conn3)
                    COMANDNOM.Parameters.AddWithValue("@trabajador", TextBox2.Text)
                    Dim ADNOM As New SqlDataAdapter(COMANDNOM)
                    Dim DTNOM As New DataTable
                    ADNOM.Fill(DTNOM)
                    ' Writing TextBox1 fires TextBox1_TextChanged, which can show ListBox1 with
                    ' name suggestions; the list is hidden below.
                    TextBox1.Text = Convert.ToString(DTNOM.Rows(0)("TRNOMBRECOMPLETO"))
                    Conn3.Close()
                    ' Replaces the typed code with trtrabajador as stored, and sets
                    ' ResTrabajadorSYDANIA to match.
                    TextBox2.Text = Convert.ToString(DTNOM.Rows(0)("trtrabajador"))
                    ResTrabajadorSYDANIA = Convert.ToString(DTNOM.Rows(0)("trtrabajador"))
                Catch ex As Exception
                    MsgBox("Trabajador no existe", vbInformation)
                    Exit Sub
                End Try
                ListBox1.Visible = False
                Cursor = Cursors.Default
                Conn3.Close()
                e.Handled = True
                Me.ActiveControl = Button2

            End If

        End If
    End Sub


    ''' <summary>
    ''' Copies the grid's visible columns into a new worksheet in a new Excel instance, adds a title
    ''' and the logo, and shows Excel to the user.
    ''' </summary>
    Private Sub PictureBox2CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPIS.Click
        Cursor = Cursors.WaitCursor

        'Creamos las variables
        Dim exApp As New Microsoft.Office.Interop.Excel.Application
        Dim exLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim exHoja As Microsoft.Office.Interop.Excel.Worksheet
        exLibro = exApp.Workbooks.Add
        exHoja = exLibro.Worksheets.Add()
        Dim cont As Integer
        Dim NC As Integer
        Dim NF As Integer
        With exHoja
            NC = DataGridViewPetMad1.ColumnCount
            NF = DataGridViewPetMad1.RowCount
            cont = 1

            ' cont advances only for visible columns, so hidden columns leave no gaps. With all
            ' eight columns visible, the headers fill row 7, columns 1 to 8.
            For nColumna As Integer = 1 To NC 'Recorremos todos los campos, por la cabecera
                If DataGridViewPetMad1.Columns(nColumna - 1).Visible Then
                    .Cells(7, cont) = DataGridViewPetMad1.Columns(nColumna - 1).HeaderText.ToString
                    'Damos formato a las cabeceras de las columnas
                    .Cells(7, cont).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                    .Cells(7, cont).Font.Bold = True
                    cont += 1
                End If
            Next


            Dim COL As Integer = 1
            ' Grid row NCON goes to sheet row NCON + 8, just under the headers. COL follows the
            ' same visible-column rule as cont, so each value lines up with its header.
            For NCON As Integer = 0 To (NF - 1) 'Recorremos todos los campos por contenido
                For NCON2 As Integer = 0 To (NC - 1)
                    If DataGridViewPetMad1.Columns(NCON2).Visible Then
                        .Cells(NCON + 8, COL) = DataGridViewPetMad1.Rows.Item(NCON).Cells.Item(NCON2).Value
                        COL += 1
                    End If
                Next
                COL = 1
            Next

            'Ponemos en negrita la fila de las cabeceras de columna
            .Rows(7).Font.Bold = 1
            .Rows(7).HorizontalAlignment = 3
            .Columns.AutoFit()


            Dim rtn As Double
            Dim posLeft As Single
            Dim posTop As Single
            With .Cells(1, 1)
                rtn = .Offset(0, 1).Left - .Left
                posLeft = (.Left) + (rtn / 2) - 120
                If posLeft < 1 Then
                    posLeft = 1
                End If

                rtn = .Offset(1, 0).Top - .Top
                posTop = (.Top) + (rtn / 2) - 77.5
                If posTop < 1 Then
                    posTop = 1
                End If
            End With

            ' Establecemos el negrita del texto TITULO 
            With .Cells(3, 4)
                .Font.Bold = True
                .Font.Size = 24
                .WrapText = False
            End With


            ' The title goes in cell D3, in row 3 and column 4.
            .Cells(3, 4).value = "HORAS TRABAJADORES"


            ' Funcionalidad para cargar imagen.

            ' NOMBRE DE IMAGEN
            Dim imgLocatio As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
            ' The logo resource is written to a file in the temporary folder, replacing any file
            ' already there, because AddPicture takes a file path.
            My.Resources.logopegatina2.Save(imgLocatio)
            ' The picture is linked and also saved with the workbook (both flags msoCTrue), placed
            ' 5 points from the sheet's left and top edges and sized 100 by 50 points.
            .Shapes.AddPicture(imgLocatio,
                Microsoft.Office.Core.MsoTriState.msoCTrue,
                Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)
            ' Excel is made visible and left open, so the user saves or closes the workbook.
            exApp.Application.Visible = True
        End With

        'Release object references.
        exHoja = Nothing
        exLibro = Nothing
        exApp = Nothing
        Cursor = Cursors.Default


    End Sub
End Class
