' Lets the user pick a worker and a client by typing part of a name or a code, keeps a pair of
' date pickers in start-before-end order, and writes the grid's rows to a PDF table. Each lookup
' opens its own SqlConnection from CadenaConexionSYDANIA, fills a DataTable through a
' SqlDataAdapter, binds or copies the rows into the form's controls, and closes the connection.
' State is shared through form-level fields: valoremprVF and valorCentVF hold the company and
' centre codes used by every query, Cli and ResTrabajadorSYDANIA hold the chosen client and worker
' codes, and FechaSalida2 feeds the PDF title. The company and centre combos need a selection
' before a client lookup, because those handlers turn the selected names into the codes that
' filter CLIENTES.
Imports System.Data.SqlClient
Imports System.Net.Mail

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Deployment.Internal.CodeSigning

Partial Public Class verfirmavb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a live worker search as the user types into the worker name box and shows the matches
    ''' in ListBox1VERF. The list shows TRNOMBRECOMPLETO and carries TRTRABAJADOR as its value for
    ''' ListBox1_Click. Only workers of the company in valoremprVF are returned, using whatever code
    ''' that field last held, and structure rows ('S') and blocked workers are excluded. A null
    ''' trestructura or trbloqueado counts as allowed.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VERF.TextChanged
        TopMost = True

        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim tabla As DataTable
        Dim valorcmd As SqlDataAdapter

        ' Needs at least four characters: "Anab" starts a search, "Ana" does nothing and leaves
        ' any earlier list as it was.
        If Len(TextBox2VERF.Text) > 3 Then
            ListBox1VERF.Visible = True
            conn = New SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If
            ' The typed text is passed as a parameter and wrapped in '%' on the server, so it
            ' matches anywhere in the full name.
            cmd = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND (trTRABAJADOR is NOT null) and trEMPRESA = @empresa  AND 
                                      (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + '%') ORDER BY TRNOMBRECOMPLETO", conn)
            cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valoremprVF))
            cmd.Parameters.AddWithValue("@nombre", TextBox2VERF.Text)
            tabla = New DataTable()
            valorcmd = New SqlDataAdapter(cmd)

            valorcmd.Fill(tabla)

            With ListBox1VERF
                .DataSource = tabla
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            conn.Close()
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Keeps the start date from passing the end date. Each picker's Value is turned into text and
    ''' cut by position, which assumes a dd/MM/yyyy rendering. The pieces are rebuilt as yyyyMMdd
    ''' strings so that a plain string comparison follows calendar order. For example, with the same
    ''' month and year, day 15 against day 10 gives the larger start key, so the end picker is moved
    ''' up to the start.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VERF.ValueChanged
        Dim FechaD1, FechaM1, FechaA1 As String
        Dim FechaD2, FechaM2, FechaA2 As String
        FechaD1 = Mid(DateTimePicker1VERF.Value, 1, 2)
        FechaD2 = Mid(DateTimePicker2VERF.Value, 1, 2)
        FechaM1 = Mid(DateTimePicker1VERF.Value, 4, 2)
        FechaM2 = Mid(DateTimePicker2VERF.Value, 4, 2)
        FechaA1 = Mid(DateTimePicker1VERF.Value, 7, 4)
        FechaA2 = Mid(DateTimePicker2VERF.Value, 7, 4)
        ' FechaSalida2 is shared with ExportarDatosPDF. It stays in yyyyMMdd form unless the
        ' branch below rewrites it as dd/MM/yyyy, so the PDF title shows whichever form the last
        ' change left.
        FechaSalida2 = FechaA1 & FechaM1 & FechaD1
        FechaSalida3 = FechaA2 & FechaM2 & FechaD2
        If FechaSalida2 > FechaSalida3 Then
            FechaSalida2 = FechaD1 & "/" & FechaM1 & "/" & FechaA1
            ' Setting the end picker fires DateTimePicker2_ValueChanged. That handler finds the
            ' two dates equal and changes nothing more, so the pair of handlers does not loop.
            DateTimePicker2VERF.Value = FechaSalida2
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the start-date handler. When the end date is moved before the start date, the
    ''' start picker is pulled back to match it, using the same positional yyyyMMdd comparison.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VERF.ValueChanged
        Dim FechaD1, FechaM1, FechaA1 As String
        Dim FechaD2, FechaM2, FechaA2 As String
        FechaD1 = Mid(DateTimePicker1VERF.Value, 1, 2)
        FechaD2 = Mid(DateTimePicker2VERF.Value, 1, 2)
        FechaM1 = Mid(DateTimePicker1VERF.Value, 4, 2)
        FechaM2 = Mid(DateTimePicker2VERF.Value, 4, 2)
        FechaA1 = Mid(DateTimePicker1VERF.Value, 7, 4)
        FechaA2 = Mid(DateTimePicker2VERF.Value, 7, 4)
        FechaSalida2B = FechaA1 & FechaM1 & FechaD1
        FechaSalida3B = FechaA2 & FechaM2 & FechaD2
        If FechaSalida3B < FechaSalida2B Then
            FechaSalida3B = FechaD2 & "/" & FechaM2 & "/" & FechaA2
            DateTimePicker1VERF.Value = FechaSalida3B
        End If
    End Sub

    ''' <summary>
    ''' Maps the selected centre name to its numeric code in valorCentVF. A name outside the seven
    ''' cases leaves the previous code in place.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5VERF.SelectedIndexChanged
        Select Case ComboBox5VERF.Text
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
            Case "Bilbao"
                valorCentVF = "48"
            Case "Valencia"
                valorCentVF = "46"
        End Select
    End Sub
    ''' <summary>
    ''' Enter in the client code box looks up one client by exact code. An empty box sends focus to
    ''' the client name box, so the user can search by name instead.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VERF.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox11VERF.Text = "" Then
                e.Handled = True
                ActiveControl = TextBox8VERF
                Exit Sub
            End If

            ' Recomputes both filter codes from the current combo selections, so the lookup does
            ' not depend on the combos' own change events having run first.
            Select Case ComboBox5VERF.SelectedItem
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
                Case "Bilbao"
                    valorCentVF = "48"
                Case "Valencia"
                    valorCentVF = "46"
            End Select

            Select Case ComboBox1VERF.SelectedItem
                Case "ETT"
                    valoremprVF = "1"
                Case "OUTSOURCING"
                    valoremprVF = "3"
                Case "ALDETALLE"
                    valoremprVF = "5"
                Case "RIARYS"
                    valoremprVF = "6"
                Case "HORECA"
                    valoremprVF = "9"
            End Select

            Dim conn As SqlConnection
            Dim cmd As SqlCommand
            Dim tabla As DataTable
            Dim valorcmd As SqlDataAdapter

            conn = New SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
            End If
            ' A lookup that returns no row and a lookup that throws both end with the same
            ' message, the cursor restored and the connection closed.
            Try

                cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    And CLCODIGO = @codigo", conn)
                cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valoremprVF))
                cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentVF))
                cmd.Parameters.AddWithValue("@codigo", TextBox11VERF.Text)
                tabla = New DataTable()
                valorcmd = New SqlDataAdapter(cmd)

                valorcmd.Fill(tabla)

                If tabla.Rows.Count > 0 Then
                    ' Writing the name into TextBox8VERF fires TextBox8_TextChanged, which for
                    ' names longer than two characters fills and shows ListBox3VERF. That is the
                    ' list focus moves to below.
                    TextBox8VERF.Text = Convert.ToString(tabla.Rows(0)("CLNOMBRE"))
                    Cli = Convert.ToString(tabla.Rows(0)("CLCODIGO"))
                Else
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Cursor = Cursors.Default
                    conn.Close()
                    Exit Sub
                End If


            Catch ex As Exception
                MsgBox("Cliente bloqueado o no existe", vbInformation)
                Cursor = Cursors.Default
                conn.Close()
                Exit Sub

            End Try


            Cursor = Cursors.Default
            conn.Close()
            e.Handled = True
            ActiveControl = ListBox3VERF
        End If
    End Sub

    ''' <summary>
    ''' Enter on the client list confirms the highlighted client. The client is fetched again by
    ''' code with the current company and centre filters, and its name and code are copied into the
    ''' two client boxes.
    ''' </summary>
    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3VERF.KeyPress
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim tabla As DataTable
        Dim valorcmd As SqlDataAdapter
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Cli = ListBox3VERF.SelectedValue
            conn = New SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If
            cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", conn)
            cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valoremprVF))
            cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentVF))
            ' Concatenating with "" turns a Nothing SelectedValue into an empty string, so the
            ' parameter always receives a string. That case simply matches no row and returns
            ' early.
            cmd.Parameters.AddWithValue("@codigo", Cli & "")
            valorcmd = New SqlDataAdapter(cmd)
            tabla = New DataTable()

            valorcmd.Fill(tabla)
            If tabla.Rows.Count = 0 Then
                conn.Close()
                Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8VERF.Text = Convert.ToString(tabla.Rows(0)("CLNOMBRE"))
            TextBox11VERF.Text = Convert.ToString(tabla.Rows(0)("CLCODIGO"))

            ' The list is hidden only after the text boxes are set, because setting TextBox8VERF
            ' re-runs the name search, which makes the list visible again.
            ListBox3VERF.Visible = False
            Cursor = Cursors.Default
            conn.Close()
            ActiveControl = Button4VERF
        End If
    End Sub


    ''' <summary>
    ''' Adds a bold title and a table to a document the caller supplies. The table has one PDF
    ''' column per grid column and one PDF row per grid row. Each cell's value is written with
    ''' ToString, and nothing here opens or closes the document.
    ''' </summary>
    Public Sub ExportarDatosPDF(ByVal document As Document)
        Dim tabla As New PdfPTable(DataGridView1VERF.ColumnCount)
        tabla.DefaultCell.Padding = 4
        tabla.DefaultCell.BorderWidth = 1
        Dim texto As New Paragraph("Listado de Trabajadores del dia " & FechaSalida2, FontFactory.GetFont("Tahoma", 12, iTextSharp.text.Font.BOLD))

        ' Exportar las filas del DataGridView

        For i As Integer = 0 To DataGridView1VERF.RowCount - 1

            For j As Integer = 0 To DataGridView1VERF.ColumnCount - 1

                tabla.AddCell(DataGridView1VERF(j, i).Value.ToString)

            Next

            ' Closes each row explicitly, so every grid row starts a fresh PDF row.
            tabla.CompleteRow()
        Next

        ' The title goes in before the table, so it appears above it.
        document.Add(texto)
        document.Add(tabla)
    End Sub
    ''' <summary>
    ''' Clicking a worker in the search list stores its code in ResTrabajadorSYDANIA. The worker is
    ''' then read back by code and company to fill the name and code boxes.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VERF.Click
        ResTrabajadorSYDANIA = ListBox1VERF.SelectedValue
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim rdr As SqlDataAdapter
        Dim dt As DataTable

        cnn = New SqlConnection(CadenaConexionSYDANIA)
        cnn.Open()
        If cnn.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If

        cmd = New SqlCommand("SELECT TRtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador  and trempresa = @empresa", cnn)
        cmd.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA & "")
        cmd.Parameters.AddWithValue("@empresa", Trim(valoremprVF))

        rdr = New SqlDataAdapter(cmd)
        dt = New DataTable()
        rdr.Fill(dt)


        If dt.Rows.Count > 0 Then
            ' Setting the name box fires TextBox2_TextChanged, which re-runs the search and shows
            ' the list for names of four or more characters. The list is therefore hidden after
            ' this step.
            TextBox2VERF.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
            TextBox1VERF.Text = Convert.ToString(dt.Rows(0)("TRtrabajador"))
        Else
            MsgBox("No se ha podido encontrar el trabajador en esta empresa", vbCritical)

        End If

        cnn.Close()
        ListBox1VERF.Visible = False

        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Clears the chosen worker. The empty name is below the four-character threshold, so no search
    ''' runs.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6VERF.Click
        TextBox1VERF.Text = ""
        TextBox2VERF.Text = ""
    End Sub

    ''' <summary>
    ''' These four handlers make the checkboxes act as one exclusive choice: checking one unchecks
    ''' the other three. The cleared boxes fire their own handlers, but those do nothing when
    ''' unchecked, so there is no chain reaction.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1VERF.CheckedChanged
        If CheckBox1VERF.Checked Then
            CheckBox3VERF.Checked = False
            CheckBox4VERF.Checked = False
            CheckBox5VERF.Checked = False
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3VERF.CheckedChanged
        If CheckBox3VERF.Checked Then
            CheckBox1VERF.Checked = False
            CheckBox4VERF.Checked = False
            CheckBox5VERF.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4VERF.CheckedChanged
        If CheckBox4VERF.Checked Then
            CheckBox3VERF.Checked = False
            CheckBox1VERF.Checked = False
            CheckBox5VERF.Checked = False
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5VERF.CheckedChanged
        If CheckBox5VERF.Checked Then
            CheckBox3VERF.Checked = False
            CheckBox4VERF.Checked = False
            CheckBox1VERF.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the chosen client code and name. The empty name box is below the search threshold, so
    ''' no list is fetched.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3VERF.Click
        TextBox11VERF.Text = ""
        TextBox8VERF.Text = ""
    End Sub

    Private Sub verfirmavb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor

        Dim FechaD1, FechaM1, FechaA1 As String
        Dim FechaD2, FechaM2, FechaA2 As String
        FechaD1 = Mid(DateTimePicker1VERF.Value, 1, 2)
        FechaD2 = Mid(DateTimePicker2VERF.Value, 1, 2)
        FechaM1 = Mid(DateTimePicker1VERF.Value, 4, 2)
        FechaM2 = Mid(DateTimePicker2VERF.Value, 4, 2)
        FechaA1 = Mid(DateTimePicker1VERF.Value, 7, 4)
        FechaA2 = Mid(DateTimePicker2VERF.Value, 7, 4)

        ' Records the pickers' starting values in FiltroAdminData1 and FiltroAdminData2 when the
        ' form loads.
        FiltroAdminData1 = DateTimePicker1VERF.Value
        FiltroAdminData2 = DateTimePicker2VERF.Value


        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Live client search by partial name once more than two characters are typed. It fills
    ''' ListBox3VERF with CLNOMBRE shown and CLCODIGO as the value. The search is limited to
    ''' unblocked clients of the currently selected company and centre, and those codes are
    ''' recomputed from the combos first.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VERF.TextChanged
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim tabla As DataTable
        Dim valorcmd As SqlDataAdapter
        If Len(TextBox8VERF.Text) > 2 Then
            Cursor = Cursors.WaitCursor
            ListBox3VERF.Visible = True

            TopMost = True


            Select Case ComboBox5VERF.SelectedItem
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
                Case "Bilbao"
                    valorCentVF = "48"
                Case "Valencia"
                    valorCentVF = "46"
            End Select

            Select Case ComboBox1VERF.SelectedItem
                Case "ETT"
                    valoremprVF = "1"
                Case "OUTSOURCING"
                    valoremprVF = "3"
                Case "ALDETALLE"
                    valoremprVF = "5"
                Case "RIARYS"
                    valoremprVF = "6"
                Case "HORECA"
                    valoremprVF = "9"
            End Select

            conn = New SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)

            End If
            ' Results are ordered by name, so the list reads alphabetically for ListBox3_Click and
            ' the Enter handler.
            cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", conn)
            cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valoremprVF))
            cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentVF))
            cmd.Parameters.AddWithValue("@nombre", TextBox8VERF.Text)
            tabla = New DataTable()
            valorcmd = New SqlDataAdapter(cmd)

            valorcmd.Fill(tabla)

            With ListBox3VERF
                .DataSource = tabla
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"

            End With

            Cursor = Cursors.Default
            conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mouse counterpart of the Enter handler on the client list. It re-reads the clicked client by
    ''' code and fills both client boxes. Unlike the Enter handler, it leaves focus where it is.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3VERF.Click
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim tabla As DataTable
        Dim valorcmd As SqlDataAdapter

        Cli = ListBox3VERF.SelectedValue
        conn = New SqlConnection(CadenaConexionSYDANIA)
        conn.Open()
        If conn.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If
        cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", conn)
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valoremprVF))
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentVF))
        cmd.Parameters.AddWithValue("@codigo", Cli & "")
        valorcmd = New SqlDataAdapter(cmd)
        tabla = New DataTable()

        valorcmd.Fill(tabla)
        If tabla.Rows.Count = 0 Then
            conn.Close()
            Cursor = Cursors.Default
            Exit Sub
        End If
        TextBox8VERF.Text = Convert.ToString(tabla.Rows(0)("CLNOMBRE"))
        TextBox11VERF.Text = Convert.ToString(tabla.Rows(0)("CLCODIGO"))

        ' Hidden after the text boxes are filled, for the same reason as in the Enter handler: the
        ' name change would otherwise leave the list showing.
        ListBox3VERF.Visible = False

        Cursor = Cursors.Default


        conn.Close()
    End Sub
End Class
