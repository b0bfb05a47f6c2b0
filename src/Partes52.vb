' Prints one-page-at-a-time sheets from the restauracion table, each row holding a worker,
' category, entry and planned exit times, location/group and a signature box. There are three
' layouts: the daily rows of one parent request, the rows of one day, and the rows of a date
' range. The load, combo and checkbox handlers fill shared filters (Cli, CliE, Dpto, valorEmpresa,
' valorCentro, NEXO, CadenaOrden, CadenaMensual). Button1_Click checks them and starts
' PrintDocument1 or PrintDocument2. Every PrintPage call re-runs its SELECT, normally also an
' UPDATE that stamps IMPRESO on the same rows, and draws rows from the form field posi1 onward.
' Page state (posi1, pag, maspag, i, y) lives in form fields that this class never resets.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class Partes52
    ''' <summary>
    ''' Client caption drawn after "Cliente:" in every page header; Button1_Click builds it from
    ''' CliE alone or from CliE and CLIE2 just before printing.
    ''' </summary>
    Dim ClienteASacar As String = ""
    ''' <summary>
    ''' Counts ComboBox4 selection changes, including any raised while the list is being bound;
    ''' Button1_Click uses the count to decide when an unusable Cli stops printing.
    ''' </summary>
    Dim cuenta As Integer = 0
    ''' <summary>
    ''' Rows already placed on the current page plus one. Because it starts at 1, the test maspag
    ''' &gt; 12 trips on the 13th row, so a page carries at most 12 rows. It survives between
    ''' PrintPage calls and is set back to 1 at each break.
    ''' </summary>
    Dim maspag As Integer = 1
    ''' <summary>
    ''' Page number drawn at the foot; raised at each break and once more after the last row, and
    ''' never reset in this class.
    ''' </summary>
    Dim pag As Integer = 0
    ''' <summary>
    ''' Shared drawing state. i is the row index, and being a field it still holds posi1 before the
    ''' CheckBox4 loop runs. y is the bottom line of the current 50-unit row band, and z is the left
    ''' offset every column position is measured from.
    ''' </summary>
    Dim i, y, z, x, j As Integer
    ''' <summary>
    ''' Ubicación/Grupo text of the current row. A row whose GRUPO is DBNull keeps the previous
    ''' row's value, even one from the previous page, because this is a field.
    ''' </summary>
    Dim sal As String
    ''' <summary>
    ''' Worker code "CPD-IDTRABAJADOR", built per row in the code-column layouts and once, from the
    ''' first row, for the footer of the CheckBox4 layout.
    ''' </summary>
    Dim sal2 As String
    ''' <summary>
    ''' Index of the next row to print. Each drawn row advances it, and the next PrintPage call
    ''' starts its loop here, which is how a job continues after HasMorePages = True.
    ''' </summary>
    Dim posi1 As Integer = 0
    ''' <summary>
    ''' Set to 1 once ComboBox1 reports a selection; PrintDocument1 shows a warning while it is
    ''' still 0.
    ''' </summary>
    Dim sELECpEDIDO As Integer = 0
    Dim FechaTra As String = ""
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    ''' <summary>
    ''' FechaSalida2B and FechaSalida3B hold today and the chosen end date as yyyyMMdd text for the
    ''' comparison in DateTimePicker2_ValueChanged.
    ''' </summary>
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    ''' <summary>
    ''' diasalt, messalt and anosalt are Object, so the + between them and "/" in PrintDocument2 is
    ''' late-bound; with string operands it concatenates.
    ''' </summary>
    Dim diasalt As Object
    Dim messalt As Object
    Dim anosalt As Object
    ''' <summary>
    ''' Extra SQL condition appended to the queries as raw text. It stays Nothing until
    ''' Button1_Click sets it, and &amp; turns Nothing into an empty string, so the queries then get
    ''' no extra clause.
    ''' </summary>
    Dim CadenaMensual As Object


    ''' <summary>
    ''' Sets this form's defaults for the shared filters: client code 52 with its fixed name, and
    ''' ordering by salon. It then picks Dpto from VarAcceso, resolves centro and empresa from
    ''' ComboBox5 and binds ComboBox4 to that centro's unblocked clients.
    ''' </summary>
    Private Sub Partes52_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        contar = 0
        ' Default ordering for the two single-date layouts without CheckBox4; it is the same text
        ' CheckBox6 sets.
        CadenaOrden = " ORDER BY salon, HORAENTRADA, TRABAJADOR"
        Cli = "52"
        CliE = "PUERTA HIERRO"
        Me.Cursor = Cursors.WaitCursor

        'RESTAURACION--------------------------------------
        Select Case VarAcceso
            ' VarAcceso picks the department that becomes @dpto in the print queries. Any value
            ' other than 8, 2 or 12 falls back to Restauracion without changing ComboBox6's text.
            Case "8"
                Dpto = "Restauracion"
                ComboBox6.Text = "Restauracion"
            Case "2"
                Dpto = "Pisos"
                ComboBox6.Text = "Pisos"
            Case "12"
                Dpto = "RRHH"
                ComboBox6.Text = "RRHH"
            Case Else
                Dpto = "Restauracion"
        End Select


        ' If ComboBox5 has no selected item, or one outside these cases, valorCentro and
        ' valorEmpresa keep whatever values they already had. In every listed case valorEmpresa is
        ' 1 and only the centro differs.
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



        Try

            Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            ' 1 is ConnectionState.Open.
            If conn.State = 1 Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
            End If
            Dim cliente As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro  ORDER BY CLNOMBRE", conn)
            ' If(value, "") passes an empty string when the shared value is Nothing, so the
            ' parameter always carries a value.
            cliente.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cliente.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dtrsClientes As DataTable = New DataTable()
            Dim dtpClientes As New SqlDataAdapter(cliente)
            dtpClientes.Fill(dtrsClientes)


            ' DataSource is assigned before ValueMember. Any selection change raised during
            ' binding reaches ComboBox4_SelectedIndexChanged while SelectedValue is still the
            ' bound DataRowView, whose text is System.Data.DataRowView.
            With Me.ComboBox4
                .DataSource = dtrsClientes
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
                .Text = "PUERTA HIERRO"
            End With

            conn.Close()

        Catch ex As Exception
            ' Errors from opening the connection or filling the table leave the Load handler
            ' through this rethrow.
            Throw ex

        End Try
        Me.Cursor = Cursors.Default


    End Sub



    ''' <summary>
    ''' Maps the department chosen in ComboBox6 onto Dpto. An item that matches none of the three
    ''' cases leaves Dpto unchanged.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged

        'RESTAURACION--------------------------------------
        Select Case ComboBox6.SelectedItem
            Case "Restauración"
                Dpto = "Restauracion"
            Case "Pisos"
                Dpto = "Pisos"
            Case "RRHH"
                Dpto = "RRHH"

        End Select

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disposes each font passed in and skips Nothing, so it can be handed fonts that were never
    ''' created. The print handlers call it on every page-break exit and at the end of a finished
    ''' page, once the fonts exist.
    ''' </summary>
    Private Sub LiberarFuentes(ParamArray fuentes() As Font)
        For Each f As Font In fuentes
            If f IsNot Nothing Then f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Checking CheckBox3 stores DateTimePicker1's day in FECHAMAIL as dd/MM/yyyy and shows
    ''' SelectUbicaciones; unchecking does nothing.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            ' Mid on a Date first turns it into text in the current culture. Positions 1–2, 4–5
            ' and 7–10 are day, month and year only when that culture writes dates as dd/MM/yyyy,
            ' and every date slice in this class relies on that.
            Dim dia As String = Mid(DateTimePicker1.Value, 1, 2)
            Dim mes As String = Mid(DateTimePicker1.Value, 4, 2)
            Dim ano As String = Mid(DateTimePicker1.Value, 7, 4)

            Dim FechaSalida As String = ano & mes & dia

            FECHAMAIL = dia & "/" & mes & "/" & ano

            SelectUbicaciones.Show()
        End If

    End Sub

    ''' <summary>
    ''' Fills ComboBox1 with the parent requests of the chosen client for DateTimePicker1's day; the
    ''' CheckBox4 print layout later expands the chosen one by its nexo.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionPrivavia)
            conn.Open()

            If conn.State = 1 Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If

            Dim dia As String = Mid(DateTimePicker1.Value, 1, 2)
            Dim mes As String = Mid(DateTimePicker1.Value, 4, 2)
            Dim ano As String = Mid(DateTimePicker1.Value, 7, 4)

            Dim FechaSalida As String = ano & mes & dia

            FECHAMAIL = dia & "/" & mes & "/" & ano
            Try
                ' SelectedValue is Nothing when no client is selected, and ToString on it throws;
                ' the catch turns that into a prompt and restores the cursor.
                Cli = ComboBox4.SelectedValue.ToString
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Selecciona un cliente o subcliente")
                Exit Sub
            End Try

            ' This list excludes rows whose TIPOCONTRATO is 'DIARIO DE CONTRATO', the reverse of
            ' the print query, so only parent entries appear. pedido joins IDpadre and the worker,
            ' e.g. IDpadre 17 and worker W1 give "17-W1". CadenaSublientes and CadenaMensual go
            ' into the SQL text as they are.
            Dim cmd As SqlCommand = New SqlCommand("select id, trabajador, cliente, fechainicio, fechafin," &
            "CONVERT(varchar(10), IDpadre) + '-' + TRABAJADOR as pedido,idpadre,nexo from Restauracion WHERE IDCLIENTE = @cli AND EMPRESA = @empresa AND 
            CENTRO = @centro and FECHAINICIO = @fecha " & CadenaSublientes & " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO')  " & CadenaMensual &
            "
            ORDER BY pedido", conn)
            cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
            cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            cmd.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
            Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
            Dim dt As DataTable = New DataTable()
            Dim s As Integer
            da.Fill(dt)
            s = dt.Rows.Count

            ' Rebinding replaces the previous day's list, so ComboBox1 always reflects the last
            ' time CheckBox4 was checked.
            With Me.ComboBox1
                ' ValueMember is set before DataSource, so the selection change raised by binding
                ' gives ComboBox1_SelectedIndexChanged the nexo of the first request.
                .DisplayMember = "pedido"
                .ValueMember = "nexo"
                .DataSource = dt
            End With
            Me.Cursor = Cursors.Default


            conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen request's nexo, which is the only filter of the CheckBox4 print query, and
    ''' flags that a choice was made.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        NEXO = ComboBox1.SelectedValue.ToString
        sELECpEDIDO = 1
    End Sub

    ''' <summary>
    ''' CheckBox5 switches between a single day and a date range. Unchecking it hides the end-date
    ''' picker and sets it back to the start date, which raises DateTimePicker2_ValueChanged when
    ''' the value differs.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            DateTimePicker2.Visible = True
            Label7.Visible = True
        Else
            DateTimePicker2.Visible = False
            Label7.Visible = False
            DateTimePicker2.Value = DateTimePicker1.Value
        End If


    End Sub

    ''' <summary>
    ''' Page handler for single-date printing, with three layouts. CheckBox4 prints the daily rows
    ''' of the request in NEXO with a date column. Otherwise CheckBox2 prints the day's rows with a
    ''' code column and a new page for each salon/group. Otherwise the same rows break only every 12
    ''' rows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim dia As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim mes As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim FechaSalida As String = dia & "/" & mes & "/" & ano
        FECHAMAIL = dia & "/" & mes & "/" & ano

        ' id and id2 are locals, so the salon/group comparison starts again from an empty id2 on
        ' every page.
        Dim id As String = ""
        Dim id2 As String = ""
        ' posi2 is local, so it is "1" at the start of every page. While it is "1" the grouped
        ' break test is skipped, so the first row of a page is always drawn and cannot cause
        ' another break.
        Dim posi2 As String = "1"
        Dim Font8 As Font
        Dim Font16 As Font
        Dim Font9bia As Font
        Dim Font9 As Font
        Dim Font12bia As Font
        Dim Font8bia As Font
        Dim Font10bia As Font

        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conn.Open()

        ' The request layout reads NEXO and does not use the client, department or ubicación
        ' filters.
        If CheckBox4.Checked = True Then
            ' NEXO holds the type name System.Data.DataRowView when ComboBox1 reported a row
            ' object instead of a nexo. Leaving here ends the job after this page, since
            ' HasMorePages stays False.
            If NEXO = "System.Data.DataRowView" Then
                MsgBox("Selecciona una peticion")
                conn.Close()
                Exit Sub
            End If
            ' Only a warning; printing goes on with whatever NEXO holds.
            If sELECpEDIDO = 0 Then
                MsgBox("Selecciona un pedido")
            End If


            ' Only nexo and the contract type filter this query, so empresa, centro, department
            ' and the appended clauses of the other layouts play no part. Rows come by date, then
            ' entry time, then worker.
            Dim cmd As SqlCommand = New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, fechainicio, 
                        IDTRABAJADOR,fechafin
                        FROM restauracion
                        WHERE nexo = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                        ORDER BY fechainicio,HORAENTRADA, TRABAJADOR", conn)
            cmd.Parameters.AddWithValue("@nexo", If(NEXO, ""))
            Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
            Dim dt As DataTable = New DataTable()
            da.Fill(dt)
            da.Dispose()
            Dim Registros As Integer = dt.Rows.Count
            ' With no rows the method returns before the UPDATE and before drawing. HasMorePages
            ' stays False, so the job ends with that one blank page.
            If Registros = 0 Then
                conn.Close()
                Exit Sub
            End If


            ' '@' sits inside quotes, so IMPRESO is set to the literal text @ and is not a
            ' parameter. Fill runs the UPDATE, which returns no result set, so dt2 stays empty and
            ' only the side effect counts. Since this runs on every page, the same rows are marked
            ' again for each page.
            Dim cmd2 As SqlCommand = New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                        WHERE nexo = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')", conn)
            cmd2.Parameters.AddWithValue("@nexo", If(NEXO, ""))
            Dim da2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
            Dim dt2 As DataTable = New DataTable()
            da2.Fill(dt2)
            da2.Dispose()
            conn.Close()

            ' z = 30 is the base of every column position below. For example, Trabajador sits at z
            ' + 100 = 130 and the signature box at z + 990 = 1020.
            x = 30
            z = 30
            j = 170
            Dim fe As DateTime = System.DateTime.Now
            'DIbujo1_1
            TextBox1.Text = UCase(TextBox1.Text)
            TextBox4.Text = UCase(TextBox4.Text)
            TextBox2.Text = UCase(TextBox2.Text)
            ' The number in each font variable's name is not its point size; the size is the
            ' second argument, e.g. Font8 is 6 point and Font16 is 18.
            Font8 = New Font("arial", 6)
            Font16 = New Font("arial", 18)
            Font9bia = New Font("arial", 10, FontStyle.Bold)
            Font12bia = New Font("arial", 12, FontStyle.Bold)
            Font8bia = New Font("arial", 8, FontStyle.Bold)
            Font10bia = New Font("arial", 11, FontStyle.Bold)
            Font9 = New Font("arial", 7)

            ' Header band: a title from TextBox1, the date, the client caption and the addressee,
            ' with column titles at y 115–135 and a rule under them at y 150.
            e.Graphics.DrawString(TextBox1.Text, Font16, Brushes.Black, 200, 40)
            'DIBUJO2
            e.Graphics.DrawString("Fecha: " & FECHAMAIL, Font16, Brushes.Black, 890, 40)
            e.Graphics.DrawString("Cliente: " & ClienteASacar, Font12bia, Brushes.Black, 10, 100)
            e.Graphics.DrawString("A la Atencion: " & TextBox4.Text, Font12bia, Brushes.Black, 800, 100)

            e.Graphics.DrawString("Fecha", Font12bia, Brushes.Black, z - 5, 130)
            e.Graphics.DrawString("Trabajador", Font12bia, Brushes.Black, z + 100, 130)
            e.Graphics.DrawString("Categoria", Font12bia, Brushes.Black, z + 450, 130)
            e.Graphics.DrawString("Entada", Font9bia, Brushes.Black, z + 615, 130)
            e.Graphics.DrawString("Salida", Font9bia, Brushes.Black, z + 670, 115)
            e.Graphics.DrawString("Prevista", Font9bia, Brushes.Black, z + 670, 130)
            e.Graphics.DrawString("Total", Font8bia, Brushes.Black, z + 730, 120)
            e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 730, 135)
            e.Graphics.DrawString("Ubicación/Grupo", Font12bia, Brushes.Black, z + 815, 130)
            e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 772, 120)
            e.Graphics.DrawString("Noct.", Font8bia, Brushes.Black, z + 772, 135)
            e.Graphics.DrawString("Firma", Font12bia, Brushes.Black, z + 1030, 130)

            ' DrawImage throws when a PictureBox has no Image, so both logo boxes must hold an
            ' image before printing.
            e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

            e.Graphics.DrawImage(PictureBox5.Image, 600, 10, 200, 75)


            ' Here i still equals posi1: 0 on the first page, and the undrawn row after a break.
            ' These dates therefore come from the first row due on this page. An empty
            ' result has already ended the call.
            Dim dia1 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 1, 2)
            Dim mes1 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 4, 2)
            Dim ano1 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 7, 4)

            USUARIOTXT = dia1 & "/" & mes1 & "/" & ano1

            Dim dia2 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechafin")), 1, 2)
            Dim mes2 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechafin")), 4, 2)
            Dim ano2 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechafin")), 7, 4)

            USUARIOTXT2 = dia2 & "/" & mes2 & "/" & ano2

            ' DateDiff parses both dd/MM/yyyy texts in the current culture and stores in
            ' DiasSemanal the number of days from the first due row's start date to its end date.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2)

            ' y is the bottom line of the row being drawn, so the first row band runs from 150 to
            ' 200, just under the header rule, and each row adds 50.
            y = 200
            e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)
            ' The loop starts at posi1, the first row not yet printed, so a continued page picks
            ' up exactly where the previous one stopped.
            For i = posi1 To dt.Rows.Count - 1
                ' An empty GRUPO yields only the salon and any other value yields "salon - grupo".
                ' A DBNull GRUPO leaves sal and id as the previous row set them.
                If Not dt.Rows(i).Item("grupo") Is System.DBNull.Value Then
                    Dim dato As String = Trim(dt.Rows(i).Item("grupo"))
                    If dato = "" Then
                        sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                        id = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                    Else
                        sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                        id = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                    End If

                End If

                ' The page closes before this row is drawn when 12 rows are already on it (maspag
                ' 13) or the salon/group differs from the previous row. For example, rows A, A, B
                ' give page 1 with the two A rows and page 2 starting at B. posi1 still points at
                ' the undrawn row, so the next call resumes there.
                If ((maspag > 12) Or (id <> id2)) And (posi2 <> "1") Then
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)

                    ' maspag goes to 0 and then to 1, the value a fresh page starts from.
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    id2 = id
                    LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia)
                    Exit Sub
                Else
                    ' HasMorePages is set False on every drawn row, so it ends True only when the
                    ' loop leaves through a break.
                    e.HasMorePages = False
                    maspag = maspag + 1
                    id2 = id
                    posi2 = "2"
                End If

                ' USUARIOTXT is rebuilt from this row's own FECHAINICIO, so each row prints its
                ' own date in the first column.
                Dim dia01 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 1, 2)
                Dim mes01 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 4, 2)
                Dim ano01 As String = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 7, 4)

                USUARIOTXT = dia01 & "/" & mes01 & "/" & ano01
                'DIBUJO3
                e.Graphics.DrawString(dt.Rows(i).Item("TRABAJADOR"), Font10bia, Brushes.Black, z + 100, y - 20)
                e.Graphics.DrawString(dt.Rows(i).Item("CATEGORIA"), Font8bia, Brushes.Black, z + 450, y - 20)
                e.Graphics.DrawString(dt.Rows(i).Item("HORAENTRADA"), Font12bia, Brushes.Black, z + 615, y - 24)
                e.Graphics.DrawString(dt.Rows(i).Item("HORASALIDA"), Font12bia, Brushes.Black, z + 670, y - 24)
                e.Graphics.DrawString(USUARIOTXT, Font9bia, Brushes.Black, z - 5, y - 20)
                e.Graphics.DrawString(sal, Font8, Brushes.Black, z + 807, y - 20)

                ' The signature box spans the full 50-unit height of the row, from x 1020 to 1145.
                ' The vertical lines split the row at the same x positions as the header titles.
                e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)
                e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)
                e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 805, y, z + 805, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 448, y, z + 448, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
                e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

                y += 50
                ' posi1 advances only after the row is fully drawn, so a break never skips a row.
                posi1 += 1

                ' Date.Parse reads dd/MM/yyyy in the current culture and throws on text it cannot
                ' read as a date.
                Dim fecha1 As Date = Date.Parse(USUARIOTXT)
                USUARIOTXT = fecha1.AddDays(1).ToString("dd/MM/yyyy")

                sal2 = ""

            Next

            ' After the last row: count this page, then draw the footer with the total row count,
            ' the remarks and, in this layout, the first row's code.
            pag = pag + 1

            ' The footer code comes from row 0: trimmed CPD, "-" and IDTRABAJADOR, so CPD " 12 "
            ' with worker 345 gives "12-345". An empty or DBNull CPD uses the fixed prefix
            ' 38315678 instead.
            If Not dt.Rows(0).Item("CPD") Is System.DBNull.Value Then
                Dim dato2 As String = Trim(Convert.ToString(dt.Rows(0).Item("CPD")))
                If dato2 = "" Then
                    sal2 = "38315678-" + Convert.ToString(dt.Rows(0).Item("IDTRABAJADOR"))
                Else
                    sal2 = Trim(Convert.ToString(dt.Rows(0).Item("CPD"))) + "-" + Convert.ToString(dt.Rows(0).Item("IDTRABAJADOR"))

                End If
            Else
                sal2 = "38315678-" + Convert.ToString(dt.Rows(0).Item("IDTRABAJADOR"))
            End If


            ' Registros is the row count of the whole result, not of this page; it is turned into
            ' text implicitly.
            e.Graphics.DrawString(Registros, Font8, Brushes.Black, 40, y + 20)
            ' Remarks longer than 130 characters go onto further lines. Mid takes a start and a
            ' length, so a 200-character text prints characters 1–130 and then 131–200. The third
            ' line is empty because Mid returns an empty string when the start is past the end.
            If Len(TextBox2.Text) > 130 Then
                e.Graphics.DrawString("Observaciones: " & Mid(TextBox2.Text, 1, 130), Font8bia, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString(Mid(TextBox2.Text, 131, 271), Font8bia, Brushes.Black, 40, y + 50)
                e.Graphics.DrawString(Mid(TextBox2.Text, 272, 400), Font8bia, Brushes.Black, 40, y + 70)
                e.Graphics.DrawString("CPD/Cont: " & sal2, Font9bia, Brushes.Black, 40, y + 90)
            Else
                e.Graphics.DrawString("Observaciones: " & TextBox2.Text, Font8bia, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString("CPD/Cont: " & sal2, Font9bia, Brushes.Black, 40, y + 50)
            End If

            e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)
        Else
            ' Single-date layout grouped by salon/group. Rows must have CONFIRMADO 'S', an ESTADO
            ' that is NULL, empty or 'L', a daily contract, and the chosen department, empresa and
            ' centro. IDCLIENTE = @cli is followed by whatever CadenaSublientes adds inside the
            ' same parentheses, and cadenaUbicaciones, CadenaMensual and CadenaOrden are appended
            ' as raw SQL.
            If CheckBox2.Checked = True Then
                Dim cmd As SqlCommand = New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR
                        FROM restauracion
                        WHERE DEPARTAMENTO = @dpto and (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "  " & CadenaMensual & "
                        " & CadenaOrden & "", conn)
                cmd.Parameters.AddWithValue("@dpto", If(Dpto, ""))
                cmd.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
                cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
                cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
                Dim dt As DataTable = New DataTable()
                da.Fill(dt)
                da.Dispose()
                Dim Registros As Integer = dt.Rows.Count


                ' The UPDATE repeats the SELECT's WHERE clause so that the rows listed are the
                ' rows stamped. Keep the two in step when changing either.
                Dim cmd2 As SqlCommand = New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                        WHERE DEPARTAMENTO = @dpto and (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "  " & CadenaMensual & "", conn)
                cmd2.Parameters.AddWithValue("@dpto", If(Dpto, ""))
                cmd2.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
                cmd2.Parameters.AddWithValue("@cli", If(Cli, ""))
                cmd2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                cmd2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                Dim da2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
                Dim dt2 As DataTable = New DataTable()
                da2.Fill(dt2)
                da2.Dispose()
                conn.Close()


                x = 30
                z = 30
                j = 170

                USUARIOTXT = ""
                USUARIOTXT = dia & "/" & mes & "/" & ano
                Dim fe As Date = System.DateTime.Now
                'DIbujo1_1
                TextBox1.Text = UCase(TextBox1.Text)
                TextBox4.Text = UCase(TextBox4.Text)
                TextBox2.Text = UCase(TextBox2.Text)
                Font8 = New Font("arial", 6)
                Font16 = New Font("arial", 18)
                Font9bia = New Font("arial", 10, FontStyle.Bold)
                Font12bia = New Font("arial", 12, FontStyle.Bold)
                Font8bia = New Font("arial", 8, FontStyle.Bold)
                Font10bia = New Font("arial", 11, FontStyle.Bold)
                Font9 = New Font("arial", 7)

                e.Graphics.DrawString(TextBox1.Text, Font16, Brushes.Black, 200, 40)
                'DIBUJO2
                e.Graphics.DrawString("Fecha: " & FECHAMAIL, Font16, Brushes.Black, 890, 40)
                e.Graphics.DrawString("Cliente: " & ClienteASacar, Font12bia, Brushes.Black, 10, 100)
                e.Graphics.DrawString("A la Atencion: " & TextBox4.Text, Font12bia, Brushes.Black, 800, 100)

                ' In this layout the first column holds the worker code (sal2) instead of a date.
                e.Graphics.DrawString("Nº/Cod", Font12bia, Brushes.Black, z - 5, 130)
                e.Graphics.DrawString("Trabajador", Font12bia, Brushes.Black, z + 100, 130)
                e.Graphics.DrawString("Categoria", Font12bia, Brushes.Black, z + 450, 130)
                e.Graphics.DrawString("Entada", Font9bia, Brushes.Black, z + 615, 130)
                e.Graphics.DrawString("Salida", Font9bia, Brushes.Black, z + 670, 115)
                e.Graphics.DrawString("Prevista", Font9bia, Brushes.Black, z + 670, 130)
                e.Graphics.DrawString("Total", Font8bia, Brushes.Black, z + 730, 120)
                e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 730, 135)
                e.Graphics.DrawString("Ubicación/Grupo", Font12bia, Brushes.Black, z + 815, 130)
                e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 772, 120)
                e.Graphics.DrawString("Noct.", Font8bia, Brushes.Black, z + 772, 135)
                e.Graphics.DrawString("Firma", Font12bia, Brushes.Black, z + 1030, 130)

                e.Graphics.DrawImage(PictureBox5.Image, 600, 10, 200, 75)
                e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

                y = 200
                e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)
                For i = posi1 To dt.Rows.Count - 1
                    If Not dt.Rows(i).Item("grupo") Is System.DBNull.Value Then
                        Dim dato As String = Trim(dt.Rows(i).Item("grupo"))
                        If dato = "" Then
                            sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                            id = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                        Else
                            sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                            id = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                        End If

                    End If


                    ' Same break rule as the request layout: 12 rows, or a change of salon/group.
                    ' With CheckBox7's order (entry time first) the salon can change from one row
                    ' to the next, which gives more and shorter pages than CheckBox6's order.
                    If ((maspag > 12) Or (id <> id2)) And (posi2 <> "1") Then
                        pag = pag + 1
                        e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)

                        maspag = 0
                        y = 200
                        e.HasMorePages = True
                        maspag = maspag + 1
                        id2 = id
                        LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia)
                        Exit Sub
                    Else
                        e.HasMorePages = False
                        maspag = maspag + 1
                        id2 = id
                        posi2 = "2"
                    End If


                    ' Code column: trimmed CPD, "-" and IDTRABAJADOR, or the fixed prefix when CPD
                    ' is empty or DBNull. sal2 is cleared once it is drawn.
                    If Not dt.Rows(i).Item("CPD") Is System.DBNull.Value Then
                        Dim dato2 As String = Trim(Convert.ToString(dt.Rows(i).Item("CPD")))
                        If dato2 = "" Then
                            sal2 = "38315678-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                            'DIBUJO3
                            e.Graphics.DrawString(sal2, Font9bia, Brushes.Black, z - 15, y - 20)
                        Else
                            sal2 = Trim(Convert.ToString(dt.Rows(i).Item("CPD"))) + "-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                            'DIBUJO3
                            e.Graphics.DrawString(sal2, Font9bia, Brushes.Black, z - 15, y - 20)
                        End If

                    Else
                        sal2 = "38315678-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                        'DIBUJO3
                        e.Graphics.DrawString(sal2, Font9bia, Brushes.Black, z - 15, y - 20)

                    End If
                    sal2 = ""


                    ' Here the row text sits 30 units above the row line; the other layouts use
                    ' about 20.
                    e.Graphics.DrawString(dt.Rows(i).Item("TRABAJADOR"), Font10bia, Brushes.Black, z + 100, y - 30)
                    e.Graphics.DrawString(dt.Rows(i).Item("CATEGORIA"), Font8bia, Brushes.Black, z + 450, y - 30)
                    e.Graphics.DrawString(dt.Rows(i).Item("HORAENTRADA"), Font12bia, Brushes.Black, z + 615, y - 30)
                    e.Graphics.DrawString(dt.Rows(i).Item("HORASALIDA"), Font12bia, Brushes.Black, z + 670, y - 30)
                    e.Graphics.DrawString(sal, Font8, Brushes.Black, z + 807, y - 30)

                    e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)
                    e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)
                    e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 805, y, z + 805, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 445, y, z + 445, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

                    'DIBJO POSIBLE
                    y += 50
                    posi1 += 1

                Next
                ' This footer has the row count and remarks but no CPD/Cont line.
                pag = pag + 1

                e.Graphics.DrawString(Registros, Font8, Brushes.Black, 40, y + 20)
                If Len(TextBox2.Text) > 130 Then
                    e.Graphics.DrawString("Observaciones: " & Mid(TextBox2.Text, 1, 130), Font8bia, Brushes.Black, 40, y + 30)
                    e.Graphics.DrawString(Mid(TextBox2.Text, 131, 271), Font8bia, Brushes.Black, 40, y + 50)
                    e.Graphics.DrawString(Mid(TextBox2.Text, 272, 400), Font8bia, Brushes.Black, 40, y + 70)
                Else
                    e.Graphics.DrawString("Observaciones: " & TextBox2.Text, Font8bia, Brushes.Black, 40, y + 30)
                End If

                e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)


            Else
                'SIN DIAS REPETIDOS SIN UBICACIONES

                Dim cmd As SqlCommand = New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR
                        FROM restauracion
                        WHERE DEPARTAMENTO = @dpto and (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO) = 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & " " & CadenaMensual & "
                       " & CadenaOrden & "", conn)
                ' This query and its UPDATE match the grouped layout's apart from whitespace, so
                ' both layouts select the same rows; only the page-break rule differs.
                cmd.Parameters.AddWithValue("@dpto", If(Dpto, ""))
                cmd.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
                cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
                cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
                Dim dt As DataTable = New DataTable()
                da.Fill(dt)
                da.Dispose()
                Dim Registros As Integer = dt.Rows.Count


                Dim cmd2 As SqlCommand = New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                         WHERE DEPARTAMENTO = @dpto and (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & " " & CadenaMensual & "", conn)
                cmd2.Parameters.AddWithValue("@dpto", If(Dpto, ""))
                cmd2.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
                cmd2.Parameters.AddWithValue("@cli", If(Cli, ""))
                cmd2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                cmd2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                Dim da2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
                Dim dt2 As DataTable = New DataTable()
                da2.Fill(dt2)
                da2.Dispose()
                conn.Close()

                x = 30
                z = 30
                j = 170

                USUARIOTXT = ""
                USUARIOTXT = dia & "/" & mes & "/" & ano
                Dim fe As Date = System.DateTime.Now
                'DIbujo1_1
                TextBox1.Text = UCase(TextBox1.Text)
                TextBox4.Text = UCase(TextBox4.Text)
                TextBox2.Text = UCase(TextBox2.Text)
                Font8 = New Font("arial", 6)
                Font16 = New Font("arial", 18)
                Font9bia = New Font("arial", 10, FontStyle.Bold)
                Font12bia = New Font("arial", 12, FontStyle.Bold)
                Font8bia = New Font("arial", 8, FontStyle.Bold)
                Font10bia = New Font("arial", 11, FontStyle.Bold)
                Font9 = New Font("arial", 7)

                e.Graphics.DrawString(TextBox1.Text, Font16, Brushes.Black, 200, 40)
                'DIBUJO2
                e.Graphics.DrawString("Fecha: " & FECHAMAIL, Font16, Brushes.Black, 890, 40)
                e.Graphics.DrawString("Cliente: " & ClienteASacar, Font12bia, Brushes.Black, 10, 100)
                e.Graphics.DrawString("A la Atencion: " & TextBox4.Text, Font12bia, Brushes.Black, 800, 100)

                e.Graphics.DrawString("Nº/Cod", Font12bia, Brushes.Black, z - 5, 130)
                e.Graphics.DrawString("Trabajador", Font12bia, Brushes.Black, z + 100, 130)
                e.Graphics.DrawString("Categoria", Font12bia, Brushes.Black, z + 450, 130)
                e.Graphics.DrawString("Entada", Font9bia, Brushes.Black, z + 615, 130)
                e.Graphics.DrawString("Salida", Font9bia, Brushes.Black, z + 670, 115)
                e.Graphics.DrawString("Prevista", Font9bia, Brushes.Black, z + 670, 130)
                e.Graphics.DrawString("Total", Font8bia, Brushes.Black, z + 730, 120)
                e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 730, 135)
                e.Graphics.DrawString("Ubicación/Grupo", Font12bia, Brushes.Black, z + 815, 130)
                e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 772, 120)
                e.Graphics.DrawString("Noct.", Font8bia, Brushes.Black, z + 772, 135)
                e.Graphics.DrawString("Firma", Font12bia, Brushes.Black, z + 1030, 130)

                e.Graphics.DrawImage(PictureBox5.Image, 600, 10, 200, 75)
                e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

                y = 200
                e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)
                For i = posi1 To dt.Rows.Count - 1
                    If Not dt.Rows(i).Item("grupo") Is System.DBNull.Value Then
                        Dim dato As String = Trim(dt.Rows(i).Item("grupo"))
                        If dato = "" Then
                            sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                            id = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                        Else
                            sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                            id = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                        End If

                    End If


                    ' Only the 12-row limit breaks pages here, and there is no posi2 guard. The
                    ' first row of a page still passes, because a break leaves maspag at 1.
                    If (maspag > 12) Then
                        pag = pag + 1
                        e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)

                        maspag = 0
                        y = 200
                        e.HasMorePages = True
                        maspag = maspag + 1
                        id2 = id
                        LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia)
                        Exit Sub
                    Else
                        e.HasMorePages = False
                        maspag = maspag + 1
                        id2 = id
                        posi2 = "2"
                    End If


                    If Not dt.Rows(i).Item("CPD") Is System.DBNull.Value Then
                        Dim dato2 As String = Trim(Convert.ToString(dt.Rows(i).Item("CPD")))
                        If dato2 = "" Then
                            sal2 = "38315678-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                            'DIBUJO3
                            e.Graphics.DrawString(sal2, Font9bia, Brushes.Black, z - 15, y - 20)
                        Else
                            sal2 = Trim(Convert.ToString(dt.Rows(i).Item("CPD"))) + "-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                            'DIBUJO3
                            e.Graphics.DrawString(sal2, Font9bia, Brushes.Black, z - 15, y - 20)
                        End If

                    Else
                        sal2 = "38315678-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                        'DIBUJO3
                        e.Graphics.DrawString(sal2, Font9bia, Brushes.Black, z - 15, y - 20)

                    End If
                    sal2 = ""


                    e.Graphics.DrawString(dt.Rows(i).Item("TRABAJADOR"), Font10bia, Brushes.Black, z + 100, y - 20)
                    e.Graphics.DrawString(dt.Rows(i).Item("CATEGORIA"), Font8bia, Brushes.Black, z + 450, y - 18)
                    e.Graphics.DrawString(dt.Rows(i).Item("HORAENTRADA"), Font12bia, Brushes.Black, z + 615, y - 20)
                    e.Graphics.DrawString(dt.Rows(i).Item("HORASALIDA"), Font12bia, Brushes.Black, z + 670, y - 20)
                    e.Graphics.DrawString(sal, Font8, Brushes.Black, z + 807, y - 18)

                    e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)
                    e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)
                    e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 805, y, z + 805, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 445, y, z + 445, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
                    e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

                    'DIBJO POSIBLE
                    y += 50
                    posi1 += 1

                Next

                pag = pag + 1

                e.Graphics.DrawString(Registros, Font8, Brushes.Black, 40, y + 20)
                If Len(TextBox2.Text) > 130 Then
                    e.Graphics.DrawString("Observaciones: " & Mid(TextBox2.Text, 1, 130), Font8bia, Brushes.Black, 40, y + 30)
                    e.Graphics.DrawString(Mid(TextBox2.Text, 131, 271), Font8bia, Brushes.Black, 40, y + 50)
                    e.Graphics.DrawString(Mid(TextBox2.Text, 272, 400), Font8bia, Brushes.Black, 40, y + 70)
                Else
                    e.Graphics.DrawString("Observaciones: " & TextBox2.Text, Font8bia, Brushes.Black, 40, y + 30)
                End If

                e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)
            End If
            ' Reached only when the last row has been drawn, because page-break exits skip it, and
            ' not at all in the CheckBox4 layout. Every page of a job therefore re-queries with
            ' the same cadenaUbicaciones, and the filter is cleared after the final page.
            cadenaUbicaciones = ""

        End If
        ' Reached only by a page that finished without a break; break paths release the fonts
        ' themselves before Exit Sub.
        LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia)


    End Sub

    ''' <summary>
    ''' This reloads CliE, the client name used in the header, for the selected code. CliE changes
    ''' only when the code is an unblocked client of the current empresa and centro.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Every selection change counts, including those raised while Load or ComboBox5 rebind the
        ' list.
        cuenta = cuenta + 1
        ' Cli is cleared first, so a missing selection leaves it empty rather than still naming
        ' the previous client.
        Cli = ""

        If ComboBox4.SelectedValue Is Nothing Then
            MsgBox("Selecciona un cliente")
            Exit Sub
        Else
            Cli = ComboBox4.SelectedValue.ToString
            Dim conn As SqlClient.SqlConnection =
            New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = 1 Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
            End If
            Dim clienteE As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @cli", conn)
            clienteE.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            clienteE.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            clienteE.Parameters.AddWithValue("@cli", If(Cli, ""))
            Dim dtrsClientesE As DataTable = New DataTable()
            Dim dtpClientesE As New SqlDataAdapter(clienteE)
            dtpClientesE.Fill(dtrsClientesE)
            conn.Close()
            ' When Cli holds the DataRowView text during binding, no client matches and CliE keeps
            ' its previous value.
            If dtrsClientesE.Rows.Count > 0 Then
                CliE = Convert.ToString(dtrsClientesE.Rows(0)("CLNOMBRE"))
            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Shows SeleccionaSubCliente without waiting for it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Elegir con que partir
        SeleccionaSubCliente.Show()

    End Sub


    ''' <summary>
    ''' CheckBox6 and CheckBox7 work as a pair: checking one unchecks the other and sets CadenaOrden
    ''' for the single-date layouts. Unchecking a box changes nothing, so the last chosen order
    ''' stays.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            CheckBox7.Checked = False
            CadenaOrden = " ORDER BY salon, HORAENTRADA, TRABAJADOR"

        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            CheckBox6.Checked = False
            CadenaOrden = " ORDER BY HORAENTRADA, salon,  TRABAJADOR"

        End If
    End Sub

    ''' <summary>
    ''' Re-reads centro and empresa for the chosen city and reloads ComboBox4 with that centro's
    ''' unblocked clients. The prompt text replaces the default client name set in Load.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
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

        Try

            Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            conn.Open()
            If conn.State = 1 Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
            End If
            Dim cliente As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro  ORDER BY CLNOMBRE", conn)
            cliente.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cliente.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dtrsClientes As DataTable = New DataTable()
            Dim dtpClientes As New SqlDataAdapter(cliente)
            dtpClientes.Fill(dtrsClientes)


            With Me.ComboBox4
                .DataSource = dtrsClientes
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
                .Text = "Selecciona Cliente"
            End With

            conn.Close()

        Catch ex As Exception
            Throw ex

        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Validates the client, builds the header caption, asks for a printer and prints. A checked
    ''' CheckBox5 uses PrintDocument2 (date range); otherwise it uses PrintDocument1. Cancelling the
    ''' dialog keeps the form open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Checking CheckBox8 adds LETRACONTRATO <> 'M' to every later query of this form;
        ' unchecking it afterwards does not remove the clause.
        If CheckBox8.Checked = True Then
            CadenaMensual = " AND LETRACONTRATO  <> 'M'"
        End If

        If CheckBox5.Checked = True Then
            Try
                Cli = ComboBox4.SelectedValue.ToString
            Catch ex As Exception
                MsgBox("Selecciona un cliente")
                Exit Sub
            End Try
            ' Cli reads System.Data.DataRowView when SelectedValue returned the bound row instead
            ' of a code. In range mode that, or an empty Cli, stops printing only once more than
            ' one selection change has been counted.
            If (Cli = "" Or Cli = "System.Data.DataRowView") And cuenta > 1 Then
                MsgBox("Selecciona un cliente")
                Exit Sub
            Else

                If CheckBox1.Checked = True Then
                    ClienteASacar = Trim(CliE)

                Else
                    ClienteASacar = Trim(CliE) & " / " & Trim(CLIE2)
                End If


                ' Any result other than OK returns without printing or closing.
                If PrintDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

                ' A printer with this exact name gets fresh PrinterSettings with PrintToFile
                ' switched on. Any other printer prints with the document's current
                ' PrinterSettings.
                If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then
                    Dim prtdefault As Printing.PrinterSettings
                    prtdefault = New System.Drawing.Printing.PrinterSettings
                    prtdefault.PrinterName = "CutePDF Writer"
                    PrintDocument2.PrinterSettings = prtdefault
                    PrintDocument2.PrinterSettings.PrintToFile = True

                    ' Landscape is required because the drawing reaches x = 1145 in the default
                    ' page unit of hundredths of an inch, wider than a portrait sheet.
                    PrintDocument2.DefaultPageSettings.Landscape = True
                    PrintDocument2.Print()

                Else
                    PrintDocument2.DefaultPageSettings.Landscape = True
                    PrintDocument2.Print()
                End If

                ' Print returns after the last page, and closing here ends this instance; posi1,
                ' pag and maspag start from their initial values only in a new instance.
                Me.Close()


            End If
        Else
            Try
                Cli = ComboBox4.SelectedValue.ToString
            Catch ex As Exception
                MsgBox("Selecciona un cliente")
                Exit Sub
            End Try

            ' In single-date mode an empty or DataRowView Cli blocks printing only when exactly
            ' one selection change has been counted.
            If (Cli = "" Or Cli = "System.Data.DataRowView") And cuenta = 1 Then
                MsgBox("Selecciona un cliente")
                Exit Sub
            Else
                If CheckBox1.Checked = True Then
                    ClienteASacar = Trim(CliE)

                Else
                    ClienteASacar = Trim(CliE) & " / " & Trim(CLIE2)
                End If


                If PrintDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

                If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then
                    Dim prtdefault As Printing.PrinterSettings
                    prtdefault = New System.Drawing.Printing.PrinterSettings
                    prtdefault.PrinterName = "CutePDF Writer"
                    PrintDocument1.PrinterSettings = prtdefault
                    PrintDocument1.PrinterSettings.PrintToFile = True

                    PrintDocument1.DefaultPageSettings.Landscape = True
                    PrintDocument1.Print()

                Else
                    PrintDocument1.DefaultPageSettings.Landscape = True
                    PrintDocument1.Print()
                End If

                Me.Close()


            End If
        End If
    End Sub

    ''' <summary>
    ''' Page handler for the range layout. It selects daily rows from DateTimePicker1's day to
    ''' DateTimePicker2's, or only the first day when CheckBox5 is clear. Each row gets a date and a
    ''' code column. Pages break every 12 rows, and also at each salon/group change when CheckBox2
    ''' is checked.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Dim dia As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim mes As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1.Value, 7, 4)

        Dim FechaSalida As String = dia & "/" & mes & "/" & ano
        FECHAMAIL = dia & "/" & mes & "/" & ano

        Dim dia2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano2 As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim FechaSalida2 As String = dia2 & "/" & mes2 & "/" & ano2
        ' FECHAMAIL2 is the end date, bound to @fecha2.
        FECHAMAIL2 = dia2 & "/" & mes2 & "/" & ano2


        Dim id As String = ""
        Dim id2 As String = ""
        Dim posi2 As String = "1"
        Dim Font8 As Font
        Dim Font16 As Font
        Dim Font9bia As Font
        Dim Font9 As Font
        Dim Font12bia As Font
        Dim Font8bia As Font
        Dim Font10bia As Font
        Dim Font9b As Font

        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conn.Open()


        Dim FechaMas As String = ""
        Dim FechaMas2 As String = ""
        ' FechaMas2 is spliced into both WHERE clauses. @fecha2 is added every time but is
        ' referenced only in range mode.
        If CheckBox5.Checked = True Then
            FechaMas2 = "FECHAINICIO >= @fecha AND FECHAINICIO <= @fecha2"
        Else
            FechaMas2 = "FECHAINICIO = @fecha"
        End If

        ' Rows are ordered by date first whatever CheckBox6 or CheckBox7 say. With CheckBox2, a
        ' break therefore happens wherever two consecutive rows differ in salon/group, including
        ' across days.
        Dim cmd As SqlCommand = New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR, FECHAINICIO
                        FROM restauracion
                        WHERE (" & FechaMas2 & ") AND DEPARTAMENTO = @dpto and (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & " " & CadenaMensual & "
                        ORDER BY fechainicio, HORAENTRADA, TRABAJADOR", conn)
        cmd.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
        cmd.Parameters.AddWithValue("@fecha2", If(FECHAMAIL2, ""))
        cmd.Parameters.AddWithValue("@dpto", If(Dpto, ""))
        cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        Dim dt As DataTable = New DataTable()
        da.Fill(dt)
        da.Dispose()
        Dim Registros As Integer = dt.Rows.Count


        ' Same WHERE clause as the SELECT above, so the rows printed are the rows stamped with
        ' IMPRESO = '@'.
        Dim cmd2 As SqlCommand = New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                    FROM restauracion
                    WHERE (" & FechaMas2 & ") AND DEPARTAMENTO = @dpto and (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                    (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & " " & CadenaMensual & "", conn)
        cmd2.Parameters.AddWithValue("@fecha", If(FECHAMAIL, ""))
        cmd2.Parameters.AddWithValue("@fecha2", If(FECHAMAIL2, ""))
        cmd2.Parameters.AddWithValue("@dpto", If(Dpto, ""))
        cmd2.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmd2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim da2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
        Dim dt2 As DataTable = New DataTable()
        da2.Fill(dt2)
        da2.Dispose()
        conn.Close()

        x = 30
        z = 30
        j = 170

        Dim fe As Date = System.DateTime.Now
        'DIbujo1_1
        TextBox1.Text = UCase(TextBox1.Text)
        TextBox4.Text = UCase(TextBox4.Text)
        TextBox2.Text = UCase(TextBox2.Text)
        Font8 = New Font("arial", 6)
        Font16 = New Font("arial", 18)
        Font9bia = New Font("arial", 10, FontStyle.Bold)
        Font12bia = New Font("arial", 12, FontStyle.Bold)
        Font8bia = New Font("arial", 8, FontStyle.Bold)
        Font10bia = New Font("arial", 11, FontStyle.Bold)
        Font9 = New Font("arial", 7)
        Font9b = New Font("arial", 9, FontStyle.Bold)

        e.Graphics.DrawString(TextBox1.Text, Font16, Brushes.Black, 200, 40)
        'DIBUJO2
        e.Graphics.DrawString("Fecha: " & FECHAMAIL, Font12bia, Brushes.Black, 890, 40)
        e.Graphics.DrawString("Cliente: " & ClienteASacar, Font12bia, Brushes.Black, 10, 100)
        e.Graphics.DrawString("A la Atencion: " & TextBox4.Text, Font12bia, Brushes.Black, 800, 100)

        e.Graphics.DrawString("Fecha", Font12bia, Brushes.Black, z - 5, 130)
        e.Graphics.DrawString("Trabajador", Font12bia, Brushes.Black, z + 130, 130)
        e.Graphics.DrawString("Categoria", Font12bia, Brushes.Black, z + 450, 130)
        e.Graphics.DrawString("Entada", Font9bia, Brushes.Black, z + 615, 130)
        e.Graphics.DrawString("Salida", Font9bia, Brushes.Black, z + 670, 115)
        e.Graphics.DrawString("Prevista", Font9bia, Brushes.Black, z + 670, 130)
        e.Graphics.DrawString("Total", Font8bia, Brushes.Black, z + 730, 120)
        e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 730, 135)
        e.Graphics.DrawString("Ubicación/Grupo", Font12bia, Brushes.Black, z + 815, 130)
        e.Graphics.DrawString("Horas", Font8bia, Brushes.Black, z + 772, 120)
        e.Graphics.DrawString("Noct.", Font8bia, Brushes.Black, z + 772, 135)
        e.Graphics.DrawString("Firma", Font12bia, Brushes.Black, z + 1030, 130)

        e.Graphics.DrawImage(PictureBox5.Image, 600, 10, 200, 75)

        e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

        ' USUARIOTXT and USUARIOTXT2 are used as they stand on entry; this method assigns
        ' USUARIOTXT only later, inside the loop.
        DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2)

        y = 200
        e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)
        For i = posi1 To dt.Rows.Count - 1

            ' Each row's FECHAINICIO is sliced into day, month and year and rebuilt as dd/MM/yyyy
            ' for the date column. This assumes the culture writes the value in that order.
            diasalt = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 1, 2)
            messalt = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 4, 2)
            anosalt = Mid(Convert.ToString(dt.Rows(i).Item("fechainicio")), 7, 4)

            USUARIOTXT = diasalt + "/" + messalt + "/" + anosalt

            If Not dt.Rows(i).Item("grupo") Is System.DBNull.Value Then
                Dim dato As String = Trim(dt.Rows(i).Item("grupo"))
                If dato = "" Then
                    sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                    id = Trim(Convert.ToString(dt.Rows(i).Item("Salon")))
                Else
                    sal = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                    id = Trim(Convert.ToString(dt.Rows(i).Item("Salon"))) + " - " + Trim(Convert.ToString(dt.Rows(i).Item("Grupo")))
                End If

            End If

            ' With CheckBox2 the grouped rule applies: 12 rows or a new salon/group, with posi2
            ' protecting the first row of each page.
            If CheckBox2.Checked = True Then
                If ((maspag > 12) Or (id <> id2)) And (posi2 <> "1") Then
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)

                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    id2 = id
                    LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia, Font9b)
                    Exit Sub
                Else
                    e.HasMorePages = False
                    maspag = maspag + 1
                    id2 = id
                    posi2 = "2"
                End If
            Else
                ' Without CheckBox2 only the 12-row limit counts, and id2 is not updated.
                If (maspag > 12) And (posi2 <> "1") Then
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)

                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia, Font9b)
                    Exit Sub
                Else
                    e.HasMorePages = False
                    maspag = maspag + 1
                    posi2 = "2"
                End If
            End If


            ' The code sits at z + 50, just right of the line at z + 48 that separates it from the
            ' date column. The Trabajador column starts at z + 130 in this layout.
            If Not dt.Rows(i).Item("CPD") Is System.DBNull.Value Then
                Dim dato2 As String = Trim(Convert.ToString(dt.Rows(i).Item("CPD")))
                If dato2 = "" Then
                    sal2 = "38315678-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                    'DIBUJO3
                    e.Graphics.DrawString(sal2, Font9, Brushes.Black, z + 50, y - 18)
                Else
                    sal2 = Trim(Convert.ToString(dt.Rows(i).Item("CPD"))) + "-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                    'DIBUJO3
                    e.Graphics.DrawString(sal2, Font9, Brushes.Black, z + 50, y - 18)
                End If

            Else
                sal2 = "38315678-" + Convert.ToString(dt.Rows(i).Item("IDTRABAJADOR"))
                'DIBUJO3
                e.Graphics.DrawString(sal2, Font9, Brushes.Black, z + 50, y - 18)

            End If

            e.Graphics.DrawString(dt.Rows(i).Item("TRABAJADOR"), Font9b, Brushes.Black, z + 130, y - 20)
            e.Graphics.DrawString(dt.Rows(i).Item("CATEGORIA"), Font8bia, Brushes.Black, z + 450, y - 19)
            e.Graphics.DrawString(dt.Rows(i).Item("HORAENTRADA"), Font12bia, Brushes.Black, z + 615, y - 24)
            e.Graphics.DrawString(dt.Rows(i).Item("HORASALIDA"), Font12bia, Brushes.Black, z + 670, y - 24)
            e.Graphics.DrawString(USUARIOTXT, Font8bia, Brushes.Black, z - 15, y - 19)
            e.Graphics.DrawString(sal, Font8, Brushes.Black, z + 807, y - 15)

            e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)
            e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)
            e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 805, y, z + 805, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 48, y, z + 48, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 448, y, z + 448, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
            e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)
            y += 50
            posi1 += 1

            ' Date.Parse throws when the rebuilt text is not a valid date in the current culture.
            Dim fecha1 As Date = Date.Parse(USUARIOTXT)
            USUARIOTXT = fecha1.AddDays(1).ToString("dd/MM/yyyy")
            sal2 = ""

        Next
        ' After the last row: count this page, then draw the row total, the remarks, the CPD/Cont
        ' line and the page number.
        pag = pag + 1

        e.Graphics.DrawString(Registros, Font8, Brushes.Black, 40, y + 20)
        If Len(TextBox2.Text) > 130 Then
            e.Graphics.DrawString("Observaciones: " & Mid(TextBox2.Text, 1, 130), Font8bia, Brushes.Black, 40, y + 30)
            e.Graphics.DrawString(Mid(TextBox2.Text, 131, 271), Font8bia, Brushes.Black, 40, y + 50)
            e.Graphics.DrawString(Mid(TextBox2.Text, 272, 400), Font8bia, Brushes.Black, 40, y + 70)
            e.Graphics.DrawString("CPD/Cont: " & sal2, Font9bia, Brushes.Black, 40, y + 90)
        Else
            e.Graphics.DrawString("Observaciones: " & TextBox2.Text, Font8bia, Brushes.Black, 40, y + 30)
            e.Graphics.DrawString("CPD/Cont: " & sal2, Font9bia, Brushes.Black, 40, y + 50)
        End If

        e.Graphics.DrawString("Pagina: " & pag, Font8bia, Brushes.Black, 600, 810)
        ' Cleared only after the final page, because break exits return before reaching it.
        cadenaUbicaciones = ""
        LiberarFuentes(Font8, Font16, Font9bia, Font9, Font12bia, Font8bia, Font10bia, Font9b)

    End Sub

    ''' <summary>
    ''' When the end date changes, USUARIOTXT2 becomes today's date as dd/MM/yyyy. If the end date
    ''' falls before today, DateTimePicker1 is moved to that end date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim diasol As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim diafinal As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim messol As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mesfinal As String = Mid(DateTimePicker2.Value, 4, 2)

        Dim anosol As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim anofinal As String = Mid(DateTimePicker2.Value, 7, 4)

        Dim FechaSalida As Integer = diasol + messol + anosol

        Dim diasal As String = Mid(Date.Now, 1, 2)
        Dim mesal As String = Mid(Date.Now, 4, 2)
        Dim anoal As String = Mid(Date.Now, 7, 4)

        Dim Fechahoy As Integer = diasal + mesal + anoal
        USUARIOTXT2 = ""
        USUARIOTXT2 = diasal & "/" & mesal & "/" & anoal
        ' yyyyMMdd strings of equal length compare in calendar order (year, then month, then day),
        ' so the string < below acts as a date comparison.
        FechaSalida2B = anoal & mesal & diasal
        FechaSalida3B = anofinal & mesfinal & diafinal
        If FechaSalida3B < FechaSalida2B Then
            FechaSalida3B = diafinal & "/" & mesfinal & "/" & anofinal
            ' Assigning text to Value converts it to a Date under the current culture, so it reads
            ' back as the dd/MM/yyyy end date only when the culture uses that order.
            DateTimePicker1.Value = FechaSalida3B
        End If
    End Sub
End Class
