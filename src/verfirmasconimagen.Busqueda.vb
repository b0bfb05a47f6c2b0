' Lets the user pick a company and an office, find an unblocked client either by exact code or by
' typing part of its name, pick a worker, and export the grid to a PDF table. The company combo
' sets valoremprVF and rebuilds the office list, and the office choice sets valorCentVF. Both
' codes then filter every CLIENTES query. Typing more than two characters in the name box fills
' ListBox3VFCI with matches; Enter or a click on that list re-reads the chosen code and fills the
' code and name boxes. Cli and ResTrabajadorSYDANIA carry the chosen client and worker codes to
' the rest of the form.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5VFCI.SelectedIndexChanged
        Select Case ComboBox5VFCI.SelectedItem
            Case "Madrid"
                valorCentVF = "1"
            Case "Guadalajara"
                valorCentVF = "19"
            Case "Malaga"
                valorCentVF = "2"
            Case "Sevilla"
                valorCentVF = "3"
            Case "Barcelona"
                valorCentVF = "8"
            Case "Valencia"
                valorCentVF = "46"
            Case "Bilbao"
                valorCentVF = "48"
        End Select
    End Sub

    ''' <summary>
    ''' Enter in the client-code box does nothing but move focus to the name box when the code box
    ''' is empty. Otherwise it runs an exact-code lookup, fills the name box, stores the code in Cli
    ''' and moves focus to the result list.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VFCI.KeyPress
        If (e.KeyChar = CChar(ChrW(13))) Then
            If TextBox11VFCI.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VFCI
            Else

                ' Recomputing both codes from the combos makes the lookup follow their current
                ' selections even when a company entry only adds office items without selecting
                ' one.
                Select Case ComboBox5VFCI.SelectedItem
                    Case "Madrid"
                        valorCentVF = "1"
                    Case "Guadalajara"
                        valorCentVF = "19"
                    Case "Malaga"
                        valorCentVF = "2"
                    Case "Sevilla"
                        valorCentVF = "3"
                    Case "Barcelona"
                        valorCentVF = "8"
                    Case "Valencia"
                        valorCentVF = "46"
                    Case "Bilbao"
                        valorCentVF = "48"
                End Select
                Select Case ComboBox1VFCI.SelectedItem
                    Case "ETT"
                        valoremprVF = "1"
                    Case "OUTSOURCING"
                        valoremprVF = "3"
                    Case "ALDETALLE"
                        valoremprVF = "5"
                    Case "GALVONOR"
                        valoremprVF = "6"
                    Case "HORECA"
                        valoremprVF = "9"
                End Select
                ' A new connection is opened for each lookup and closed on every return path
                ' below.
                Dim ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
                ConexionPrivavia.Open()



                If ConexionPrivavia.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor

                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                Try
                    Dim consulta As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    And CLCODIGO = @codigo", ConexionPrivavia)
                    ' Appending "" turns a code that was never set (Nothing) into an empty string,
                    ' so the parameter always carries a string value.
                    consulta.Parameters.AddWithValue("@empresa", valoremprVF & "")
                    consulta.Parameters.AddWithValue("@centro", valorCentVF & "")
                    consulta.Parameters.AddWithValue("@codigo", TextBox11VFCI.Text)
                    Dim dt As New DataTable
                    Dim da As New SqlDataAdapter(consulta)
                    da.Fill(dt)
                    ' Only the first returned row is read; any further rows are ignored.
                    If dt.Rows.Count > 0 Then
                        TextBox8VFCI.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
                        Cli = Convert.ToString(dt.Rows(0)("CLCODIGO"))
                    Else
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        ConexionPrivavia.Close()
                        Return
                    End If

                Catch ex As Exception
                    ' Any query failure gets the same message as a missing client, and the handler
                    ' returns without moving focus.
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Return
                End Try
                Me.Cursor = Cursors.Default
                ConexionPrivavia.Close()
                ' Marking the key handled keeps the Enter from reaching the text box. Focus moves
                ' to the list so the next Enter goes to ListBox3_KeyPress.
                e.Handled = True
                Me.ActiveControl = ListBox3VFCI
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the client list: on a match it fills the code and name boxes, hides the list and
    ''' moves focus to Button4VFCI.
    ''' </summary>
    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3VFCI.KeyPress
        If (e.KeyChar = CChar(ChrW(13))) Then
            e.Handled = True
            ' A code chosen from the list is looked up again under the same company and centre
            ' filters; with no match the keypress ends after the lookup.
            Cli = ListBox3VFCI.SelectedValue


            Dim ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)

            ConexionPrivavia.Open()


            If ConexionPrivavia.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim consulta As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo order by clnombre", ConexionPrivavia)
            consulta.Parameters.AddWithValue("@empresa", valoremprVF & "")
            consulta.Parameters.AddWithValue("@centro", valorCentVF & "")
            ' SelectedValue is the CLCODIGO bound as ValueMember in TextBox8_TextChanged; with
            ' nothing selected, & "" sends an empty string.
            consulta.Parameters.AddWithValue("@codigo", Cli & "")

            Dim da As New SqlDataAdapter(consulta)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count = 0 Then
                ConexionPrivavia.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8VFCI.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
            TextBox11VFCI.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))
            ListBox3VFCI.Visible = False
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Me.ActiveControl = Button4VFCI
        End If
    End Sub
    ''' <summary>
    ''' Builds a table with one column per grid column and copies each cell's text row by row. It
    ''' then adds a heading with FechaSalida2 and the table to a document the caller has opened and
    ''' will close. Every grid cell must hold a non-null Value, because ToString is called on each
    ''' one.
    ''' </summary>
    Sub ExportarDatosPDF(ByVal document As Document)
        Dim tabla As New PdfPTable(DataGridView1VFCI.ColumnCount)
        tabla.DefaultCell.Padding = 4
        tabla.DefaultCell.BorderWidth = 1
        ' Registers the system font folders so that "Tahoma" can be resolved by name in GetFont.
        FontFactory.RegisterDirectories()
        Dim parrafo As New Paragraph("Listado de Trabajadores del dia " + FechaSalida2, FontFactory.GetFont("Tahoma", 12, CInt(Me.Font.Bold)))
        Dim Imagen As Image
        For i = 0 To DataGridView1VFCI.RowCount - 1
            For j = 0 To DataGridView1VFCI.ColumnCount - 1
                tabla.AddCell(DataGridView1VFCI(j, i).Value.ToString())
            Next


            ' Each row already has ColumnCount cells, so this only closes the row; a short row
            ' would be padded with default cells.
            tabla.CompleteRow()
        Next
        ' The heading is added before the table so that it prints above it.
        document.Add(parrafo)
        document.Add(tabla)
    End Sub

    ''' <summary>
    ''' Clicking a worker stores the selected value in ResTrabajadorSYDANIA, looks that worker up in
    ''' Trabajador for the current company, fills the code and full-name boxes, and hides the list.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VFCI.Click
        ResTrabajadorSYDANIA = ListBox1VFCI.SelectedValue
        Dim ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim consulta As SqlCommand = New SqlCommand("SELECT TRtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador  
        and trempresa = @empresa", ConexionPrivavia)
        consulta.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA & "")
        ' VB's Trim returns "" for Nothing, so an unset company code is sent as an empty string.
        consulta.Parameters.AddWithValue("@empresa", Trim(valoremprVF))

        Dim da As New SqlDataAdapter(consulta)
        Dim dt As New DataTable
        da.Fill(dt)
        ' The worker must exist for this company; otherwise the click ends here.
        If dt.Rows.Count = 0 Then
            ConexionPrivavia.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        TextBox2VFCI.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
        TextBox1VFCI.Text = Convert.ToString(dt.Rows(0)("TRtrabajador"))
        ConexionPrivavia.Close()
        ListBox1VFCI.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the chosen worker's code and name.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6VFCI.Click
        TextBox1VFCI.Text = ""
        TextBox2VFCI.Text = ""
    End Sub

    ''' <summary>
    ''' The three check boxes behave as exclusive choices. Unchecking one never checks another, so
    ''' none may be checked. Setting the others to False re-enters their handlers, which act only on
    ''' True and so stop there.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1VFCI.CheckedChanged
        If CheckBox1VFCI.Checked = True Then
            CheckBox4VFCI.Checked = False
            CheckBox5VFCI.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4VFCI.CheckedChanged
        If CheckBox4VFCI.Checked = True Then
            CheckBox1VFCI.Checked = False
            CheckBox5VFCI.Checked = False
        End If
    End Sub
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5VFCI.CheckedChanged
        If CheckBox5VFCI.Checked = True Then
            CheckBox4VFCI.Checked = False
            CheckBox1VFCI.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Clears the client code and name. Clearing the name fires TextBox8_TextChanged, but a length
    ''' of 0 is under its threshold, so no query runs.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3VFCI.Click
        TextBox11VFCI.Text = ""
        TextBox8VFCI.Text = ""
    End Sub

    Private Sub verfirmasconimagen_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Search as you type: once the name holds more than two characters ("gar" yes, "ga" no), each
    ''' change queries unblocked clients whose name contains the text. The results are bound to
    ''' ListBox3VFCI, showing CLNOMBRE and using CLCODIGO as the value. Filling this box from a
    ''' lookup also fires this handler.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VFCI.TextChanged
        If Len(TextBox8VFCI.Text) > 2 Then
            Dim ConexionPrivavia As SqlConnection
            Dim consulta As SqlCommand
            Dim dt As DataTable
            Dim da As SqlDataAdapter

            Me.Cursor = Cursors.WaitCursor
            ListBox3VFCI.Visible = True
            ' Keeps the form above other windows while the result list is showing.
            Me.TopMost = True
            Select Case ComboBox5VFCI.SelectedItem
                Case "Madrid"
                    valorCentVF = "1"
                Case "Guadalajara"
                    valorCentVF = "19"
                Case "Malaga"
                    valorCentVF = "2"
                Case "Sevilla"
                    valorCentVF = "3"
                Case "Barcelona"
                    valorCentVF = "8"
                Case "Valencia"
                    valorCentVF = "46"
                Case "Bilbao"
                    valorCentVF = "48"
            End Select
            Select Case ComboBox1VFCI.SelectedItem
                Case "ETT"
                    valoremprVF = "1"
                Case "OUTSOURCING"
                    valoremprVF = "3"
                Case "ALDETALLE"
                    valoremprVF = "5"
                Case "GALVONOR"
                    valoremprVF = "6"
                Case "HORECA"
                    valoremprVF = "9"
            End Select
            ConexionPrivavia = New SqlConnection(CadenaConexionSYDANIA)
            Try
            ConexionPrivavia.Open()
            If ConexionPrivavia.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' The wildcards are added in SQL so the typed text stays a parameter; a % or _ typed
            ' by the user still acts as a LIKE wildcard.
            consulta = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionPrivavia)
            consulta.Parameters.AddWithValue("@empresa", valoremprVF & "")
            consulta.Parameters.AddWithValue("@centro", valorCentVF & "")
            consulta.Parameters.AddWithValue("@nombre", TextBox8VFCI.Text)
            dt = New DataTable
            da = New SqlDataAdapter(consulta)
            da.Fill(dt)
            With ListBox3VFCI
                .DataSource = dt
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Finally
            ' The Finally block restores the cursor and closes the connection even if the query
            ' throws; the exception still propagates.
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' A click on the client list does the same exact-code lookup as Enter, then loads that
    ''' client's centres from cencli into ComboBox3VPETT.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3VFCI.Click
        Cli = ListBox3VFCI.SelectedValue
        Dim ConexionPrivavia As SqlConnection
        ConexionPrivavia = New SqlConnection(CadenaConexionSYDANIA)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim consulta As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", ConexionPrivavia)
        consulta.Parameters.AddWithValue("@empresa", valoremprVF & "")
        consulta.Parameters.AddWithValue("@centro", valorCentVF & "")
        consulta.Parameters.AddWithValue("@codigo", Cli & "")

        Dim da As New SqlDataAdapter(consulta)
        Dim dt As New DataTable
        da.Fill(dt)
        If dt.Rows.Count = 0 Then
            ConexionPrivavia.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        TextBox8VFCI.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
        TextBox11VFCI.Text = Convert.ToString(dt.Rows(0)("CLCODIGO"))
        ListBox3VFCI.Visible = False
        ' The database name is built from "no3" plus ModoSG, so the target database is chosen at
        ' run time. This command uses the form field Me.ConexionPrivavia, not the local connection
        ' opened above.
        Dim CENTROALCLIENTE As SqlCommand = New SqlCommand("select cclcentrocliente, cCLNOMBRE from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro order by cclnombre", Me.ConexionPrivavia)
        CENTROALCLIENTE.Parameters.AddWithValue("@cliente", Cli & "")
        CENTROALCLIENTE.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        CENTROALCLIENTE.Parameters.AddWithValue("@centro", valorCentro & "")
        Dim da2 As New SqlDataAdapter(CENTROALCLIENTE)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        ' DataSource is cleared first because a data-bound combo refuses direct changes to Items.
        ComboBox3VPETT.DataSource = Nothing
        ComboBox3VPETT.Items.Clear()

        With ComboBox3VPETT
            .DataSource = dt2
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Leaves the combo text blank after binding instead of showing the first centre.
            .Text = ""
        End With
        Me.Cursor = Cursors.Default
        ConexionPrivavia.Close()
    End Sub

    ''' <summary>
    ''' Sets the company code and VarServicioOEtt ("T" for the first entry, "S" for the rest), and
    ''' rebuilds the office list. "ETT" selects Madrid, which fires ComboBox5_SelectedIndexChanged
    ''' and sets centre "1"; "ALDETALLE" selects Sevilla, which sets "3". "OUTSOURCING" and "HORECA"
    ''' set the centre directly ("1" and "8") without selecting an office, so the combo shows none.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1VFCI.SelectedIndexChanged
        Select Case ComboBox1VFCI.Text
            Case "ETT"
                valoremprVF = "1"
                Label5.Visible = True
                ComboBox5VFCI.Visible = True
                VarServicioOEtt = "T"
                ' Clearing before adding keeps the office list from growing each time the company
                ' changes.
                ComboBox5VFCI.Items.Clear()
                ComboBox5VFCI.Items.Add("Madrid")
                ComboBox5VFCI.Items.Add("Malaga")
                ComboBox5VFCI.Items.Add("Sevilla")
                ComboBox5VFCI.Items.Add("Guadalajara")
                ComboBox5VFCI.Items.Add("Barcelona")
                ComboBox5VFCI.Items.Add("Valencia")
                ComboBox5VFCI.Items.Add("Bilbao")
                ComboBox5VFCI.SelectedItem = "Madrid"
            Case "OUTSOURCING"
                valoremprVF = "3"
                Label5.Visible = False
                ComboBox5VFCI.Visible = True
                VarServicioOEtt = "S"
                valorCentVF = "1"
                ComboBox5VFCI.Items.Clear()
                ComboBox5VFCI.Items.Add("Madrid")
                ComboBox5VFCI.Items.Add("Barcelona")

            Case "ALDETALLE"
                valoremprVF = "5"
                Label5.Visible = True
                ComboBox5VFCI.Visible = True
                VarServicioOEtt = "S"
                ComboBox5VFCI.Items.Clear()
                ComboBox5VFCI.Items.Add("Madrid")
                ComboBox5VFCI.Items.Add("Malaga")
                ComboBox5VFCI.Items.Add("Sevilla")
                ComboBox5VFCI.Items.Add("Valencia")
                ComboBox5VFCI.SelectedItem = "Sevilla"

            Case "GALVONOR"
                valoremprVF = "6"
                Label5.Visible = False
                ' GALVONOR hides the office choice and always uses centre "1".
                ComboBox5VFCI.Visible = False
                VarServicioOEtt = "S"
                valorCentVF = "1"

            Case "HORECA"
                valoremprVF = "9"
                Label5.Visible = True
                ComboBox5VFCI.Visible = True
                ComboBox5VFCI.Items.Clear()
                ComboBox5VFCI.Items.Add("Barcelona")
                ComboBox5VFCI.Items.Add("Bilbao")
                VarServicioOEtt = "S"
                valorCentVF = "8"
        End Select
    End Sub
    ''' <summary>
    ''' Colours the OKENTRADA and OKSALIDA cells of every row: "Control realizado" turns green, and
    ''' any other value, an empty one included, turns red. DataGridView column-name lookup ignores
    ''' case, so "okentrada" and "OKENTRADA" refer to the same column.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        For i = 0 To DataGridView1VFCI.RowCount - 1
            If (DataGridView1VFCI.Rows(i).Cells("okentrada").Value = "Control realizado") Then
                DataGridView1VFCI.Rows(i).Cells("OKENTRADA").Style.ForeColor = Color.Green
            Else
                DataGridView1VFCI.Rows(i).Cells("OKENTRADA").Style.ForeColor = Color.Red
            End If
            If (DataGridView1VFCI.Rows(i).Cells("OKSALIDA").Value = "Control realizado") Then
                DataGridView1VFCI.Rows(i).Cells("OKSALIDA").Style.ForeColor = Color.Green
            Else
                DataGridView1VFCI.Rows(i).Cells("OKSALIDA").Style.ForeColor = Color.Red
            End If
        Next
    End Sub

End Class
