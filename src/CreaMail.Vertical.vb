' Prints a staff listing of 'DIARIO DE CONTRATO' rows from the restauracion table, one page per
' PrintPage call. Each call opens a new connection, runs the selection query again along with a
' matching UPDATE that sets IMPRESO to '@', and draws the logo, title, client line and column
' headers. It then draws rows starting at the class-level index posi1. Pagination relies on state
' that outlives a call: posi1 and pag only ever increase here and maspag carries the row count
' between pages, so none of them is set to a starting value in this handler. Because posi1 indexes
' into a freshly filled table on every call, the query must return rows in the same order each
' time. There are three modes: rows selected by NEXO, or rows selected by the picker date, either
' with a page break on each change of salon and group or with breaks by row count alone.
Partial Public Class CreaMail
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The print system calls this once per page. Setting e.HasMorePages to True and returning ends
    ''' the current page. The row that caused the break is neither drawn nor counted into posi1, so
    ''' the next call draws it first on the new page. The mode is picked by CheckBox4CREM first,
    ''' then CheckBox2CREM, and the last branch handles the case where neither is checked.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage

        ' The picker Value is a Date, so Mid converts it to text using the current culture.
        ' Characters 1-2, 4-5 and 7-10 are taken as day, month and year, which only lines up when
        ' the text is in dd/MM/yyyy form.
        Dim dia As String = Mid(DateTimePicker1CREM.Value, 1, 2)
        Dim mes As String = Mid(DateTimePicker1CREM.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1CREM.Value, 7, 4)
        Dim FechaJ As String = dia & "/" & mes & "/" & ano

        ' FECHAMAIL is the value bound to @fecha in both date-based queries, so those branches
        ' select rows whose FECHAINICIO equals the picker day.
        FECHAMAIL = dia & "/" & mes & "/" & ano
        Dim ht As String = ""
        Dim ht2 As String = ""
        ' primeraFila is reset to "1" on every call, so the first row drawn on a page can never trigger a
        ' page break; it becomes "2" after that row.
        Dim primeraFila As String = "1"

        Dim fuente3 As Font
        Dim fuente1 As Font
        Dim fuente4 As Font
        Dim fuente5 As Font
        Dim fuente6 As Font
        Dim fuente7 As Font
        Dim fuente8 As Font
        Dim fuente9 As Font
        ' Each page opens its own connection, and the Using block closes it when the page returns,
        ' including after an early Return at a page break.
        Using cx As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        cx.Open()
        ' The Try exists only so the Finally below hands the fonts to LiberarFuentes on every exit
        ' path. Nothing is caught here, so a query or drawing error still leaves the handler.
        Try

        If CheckBox4CREM.Checked = True Then
            ' When NEXO holds the type name of a DataRowView, no request value has been picked.
            ' The handler stops without drawing anything and without setting HasMorePages.
            If NEXO = "System.Data.DataRowView" Then
                MsgBox("Selecciona una peticion")
                Exit Sub
            Else
                ' When no order is selected, only a message is shown. Printing carries on with the
                ' NEXO query.
                If sELECpEDIDO = 0 Then
                    MsgBox("Selecciona un pedido")
                Else
                End If
            End If

            ' Rows are ordered by start date, entry time and worker. This gives posi1 the same row
            ' sequence on every page call.
            Dim cvx As New SqlClient.SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, fechainicio, 
                        IDTRABAJADOR,fechafin, DNI
                        FROM restauracion
                        WHERE nexo = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                        ORDER BY fechainicio,HORAENTRADA, TRABAJADOR", cx)
            ' A Nothing NEXO is sent as an empty string rather than a missing parameter value.
            cvx.Parameters.AddWithValue("@nexo", If(NEXO, ""))
            Dim ddx As New SqlClient.SqlDataAdapter(cvx)
            Dim tb As New DataTable
            ddx.Fill(tb)
            ddx.Dispose()
            ' inicial holds the full row count of the request, not the count drawn on this page.
            ' It is printed under the last row.
            Dim inicial As Int32 = tb.Rows.Count

            ' This UPDATE uses the same nexo and contract filter as the SELECT, so exactly the
            ' listed rows are marked with IMPRESO = '@'. It runs again on every page.
            Dim cvx2 As New SqlClient.SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                        WHERE nexo = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')", cx)
            cvx2.Parameters.AddWithValue("@nexo", If(NEXO, ""))
            Dim ddx2 As New SqlClient.SqlDataAdapter(cvx2)
            Dim tb2 As New DataTable
            ' Fill executes the UPDATE command. Since it returns no result set, tb2 stays empty
            ' and serves only as the target Fill requires.
            ddx2.Fill(tb2)
            ddx2.Dispose()
            ' z is the left offset every column is placed from; for example, Categoria sits at z +
            ' 340 = 370 and the location column at z + 560 = 590.
            x = 30
            z = 30
            j = 170
            Dim Fecha = Date.Now
            ' The upper-cased text is written back into the text boxes, so the form itself keeps
            ' the upper-case version after printing.
            Me.TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
            Me.TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
            Me.TextBox2CREM.Text = TextBox2CREM.Text.ToUpper
            fuente4 = New Font("arial", 6)
            fuente3 = New Font("arial", 18)
            fuente1 = New Font("arial", 10, FontStyle.Bold)
            fuente5 = New Font("arial", 7)
            fuente6 = New Font("arial", 12, FontStyle.Bold)
            fuente7 = New Font("arial", 8, FontStyle.Bold)
            fuente8 = New Font("arial", 11, FontStyle.Bold)
            fuente9 = New Font("arial", 10, FontStyle.Regular)
            ' The header block is redrawn on every page because each call starts from a blank
            ' page.
            e.Graphics.DrawString(TextBox1CREM.Text, fuente3, Brushes.Black, 180, 40)
            e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente6, Brushes.Black, 10, 100)
            e.Graphics.DrawString("Fecha", fuente1, Brushes.Black, z - 5, 130)
            e.Graphics.DrawString("Trabajador", fuente1, Brushes.Black, z + 80, 130)
            e.Graphics.DrawString("Categoria", fuente1, Brushes.Black, z + 340, 130)
            e.Graphics.DrawString("Entada", fuente7, Brushes.Black, z + 450, 130)
            e.Graphics.DrawString("Salida", fuente7, Brushes.Black, z + 500, 130)
            e.Graphics.DrawString("Ubicación/Grupo", fuente1, Brushes.Black, z + 560, 130)
            ' The logo from PictureBox1 is scaled into a 150 by 75 box in the top-left corner.
            e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

            ' With no rows, the period fields are left unchanged instead of reading row 0.
            If tb.Rows.Count > 0 Then
            Dim dia11 As String = Mid(tb.Rows(0)("fechainicio"), 1, 2)
            Dim mes11 As String = Mid(tb.Rows(0)("fechainicio"), 4, 2)
            Dim ano11 As String = Mid(tb.Rows(0)("fechainicio"), 7, 4)
            USUARIOTXT = dia11 & "/" & mes11 & "/" & ano11
            Dim dia22 As String = Mid(tb.Rows(0)("fechafin"), 1, 2)
            Dim mes22 As String = Mid(tb.Rows(0)("fechafin"), 4, 2)
            Dim ano22 As String = Mid(tb.Rows(0)("fechafin"), 7, 4)
            USUARIOTXT2 = dia22 & "/" & mes22 & "/" & ano22

            ' DiasSemanal is the whole-day gap between the first row's start and end dates. For
            ' example, a start on day 1 and an end on day 7 of the same month gives 6.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2)
            End If
            ' Rows are drawn at y - 20, so the first row lands at 155, just below the rule drawn
            ' at 150. Each row then moves down 20.
            y = 175
            e.Graphics.DrawLine(Pens.Black, 15, 150, 760, 150)
            ' MEDIO CON GRUPO
            For i = posi1 To tb.Rows.Count - 1
                ' When GRUPO is null, sal and ht take the salon alone.
                If Not tb.Rows(i)("grupo") Is DBNull.Value Then
                    Dim grv2 As String = (Trim(tb.Rows(i)("grupo")))
                    If grv2 = "" Then
                        sal = Trim(tb.Rows(i)("Salon"))
                        ht = Trim(tb.Rows(i)("Salon"))
                    Else
                        sal = Trim(tb.Rows(i)("Salon")) & " - " & Trim(tb.Rows(i)("Grupo"))
                        ht = Trim(tb.Rows(i)("Salon")) & " - " & Trim(tb.Rows(i)("Grupo"))
                    End If
                Else
                    sal = Trim(tb.Rows(i)("Salon"))
                    ht = Trim(tb.Rows(i)("Salon"))
                End If
                ' Page break rule for the first two modes. Once one row has been drawn on this
                ' page, a change of salon/group or more than 12 rows since the last break ends the
                ' page. Since maspag is 1 right after a break, later pages hold at most 12 rows.
                ' ht2 is local and starts empty, and the primeraFila guard keeps that empty value
                ' from forcing a break.
                If (maspag > 12 Or ht <> ht2) And primeraFila <> "1" Then
                    pag = pag + 1
                    ' The page number is drawn here before returning because the closing code
                    ' further down is never reached on a page that breaks.
                    e.Graphics.DrawString("Pagina: " & pag, fuente7, Brushes.Black, 600, 810)
                    'Avanzar a la página siguiente
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    ' maspag leaves the break at 1, so the first row on the next page brings it to
                    ' 2.
                    maspag = maspag + 1
                    ht2 = ht
                    Return
                Else
                    ' HasMorePages is set to False with each drawn row, so if the loop runs out of
                    ' rows the print job ends after this page.
                    e.HasMorePages = False
                    maspag = maspag + 1
                    ht2 = ht
                    primeraFila = "2"
                End If
                ' In this mode the date column shows each row's own fechainicio, rebuilt in
                ' day/month/year order.
                Dim diaInicio As String = Mid(tb.Rows(i)("fechainicio"), 1, 2)
                Dim mesInicio As String = Mid(tb.Rows(i)("fechainicio"), 4, 2)
                Dim anoInicio As String = Mid(tb.Rows(i)("fechainicio"), 7, 4)
                USUARIOTXT = diaInicio & "/" & mesInicio & "/" & anoInicio
                e.Graphics.DrawString(tb.Rows(i)("TRABAJADOR"), fuente9, Brushes.Black, z + 70, y - 20)
                e.Graphics.DrawString(tb.Rows(i)("CATEGORIA"), fuente4, Brushes.Black, z + 340, y - 20)
                e.Graphics.DrawString(tb.Rows(i)("HORAENTRADA"), fuente9, Brushes.Black, z + 450, y - 20)
                e.Graphics.DrawString(tb.Rows(i)("HORASALIDA"), fuente9, Brushes.Black, z + 500, y - 20)
                ' CheckBox8 adds the DNI in the smaller font at z + 600, 5 units lower than the
                ' rest of the row.
                If CheckBox8.Checked = True Then
                    e.Graphics.DrawString(tb.Rows(i)("DNI"), fuente5, Brushes.Black, z + 600, y - 15)
                End If
                e.Graphics.DrawString(USUARIOTXT, fuente9, Brushes.Black, z - 10, y - 20)

                e.Graphics.DrawString(sal, fuente4, Brushes.Black, z + 560, y - 20)
                y += 20

                ' posi1 moves forward only after a row has been fully drawn. This is what lets a
                ' row that forced a page break be drawn on the next page.
                posi1 += 1
                Dim date1 As Date = Date.Parse(USUARIOTXT)

                USUARIOTXT = date1.AddDays(+1).ToString("dd/MM/yyyy")

                sal2 = ""

            Next i
            ' pag counts the closing page too. Pages that end in a break and the last page number
            ' themselves at 600,810.
            pag = pag + 1
            ' This total and the observations are drawn only after the last row, so they appear
            ' just on the final page, 20 units below the last row.
            e.Graphics.DrawString(inicial, fuente4, Brushes.Black, 40, y + 20)
            ' Long observations are split across three lines: characters 1-130, 131-271 and
            ' 272-671. For example, a 300-character text prints lines of 130, 141 and 29
            ' characters. Any text after character 671 is not printed.
            If Len(TextBox2CREM.Text) > 130 Then
                e.Graphics.DrawString("Observaciones: " + Mid(TextBox2CREM.Text, 1, 130), fuente7, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente7, Brushes.Black, 40, y + 50)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 400), fuente7, Brushes.Black, 40, y + 70)
            Else
                e.Graphics.DrawString("Observaciones: " + TextBox2CREM.Text, fuente7, Brushes.Black, 40, y + 30)
            End If

            ' The final page number reflects the pag increment made just above, which matches the
            ' numbering used on pages that ended in a break.
            e.Graphics.DrawString("Pagina: " & pag, fuente7, Brushes.Black, 600, 810)
        Else
            ' COMIENZA OPCION 2 DE LISTADO
            '
            If CheckBox2CREM.Checked = True Then
                ' The date mode keeps only confirmed rows whose ESTADO is null, empty or 'L'.
                ' CadenaSublientes is spliced inside the IDCLIENTE parentheses, while
                ' cadenaUbicaciones and CadenaOrden are appended as raw SQL text, so they must
                ' continue the WHERE clause and supply the row order respectively.
                Dim cvx22 As New SqlClient.SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR,DNI
                        FROM restauracion
                        WHERE (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        ( RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "
                        " & CadenaOrden & "", cx)
                ' Empresa and centro are concatenated with an empty string, so a Nothing value is
                ' sent as empty text.
                cvx22.Parameters.AddWithValue("@fecha", FECHAMAIL)
                cvx22.Parameters.AddWithValue("@cli", If(Cli, ""))
                cvx22.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                cvx22.Parameters.AddWithValue("@centro", valorCentro & "")
                Dim ddx22 As New SqlClient.SqlDataAdapter(cvx22)
                Dim tb22 As New DataTable
                ddx22.Fill(tb22)
                ddx22.Dispose()
                Dim inicial2 As Int32 = tb22.Rows.Count

                ' The UPDATE repeats the SELECT filter without the ordering, so it marks the same
                ' set of rows as printed on each page call.
                Dim cvx222 As New SqlClient.SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                        WHERE (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "", cx)
                cvx222.Parameters.AddWithValue("@fecha", FECHAMAIL)
                cvx222.Parameters.AddWithValue("@cli", If(Cli, ""))
                cvx222.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                cvx222.Parameters.AddWithValue("@centro", valorCentro & "")
                Dim ddx222 As New SqlClient.SqlDataAdapter(cvx222)
                Dim tb222 As New DataTable
                ddx222.Fill(tb222)
                ddx222.Dispose()

                x = 30
                z = 30
                j = 170
                USUARIOTXT = ""
                ' In the date modes every row shows the picker day in the date column, not the
                ' row's own dates.
                USUARIOTXT = dia & "/" & mes & "/" & ano

                Dim Fecha = Date.Now
                Me.TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
                Me.TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
                Me.TextBox2CREM.Text = TextBox2CREM.Text.ToUpper
                fuente4 = New Font("arial", 6)
                fuente3 = New Font("arial", 18)
                fuente1 = New Font("arial", 10, FontStyle.Bold)
                fuente5 = New Font("arial", 7)
                fuente6 = New Font("arial", 12, FontStyle.Bold)
                fuente7 = New Font("arial", 8, FontStyle.Bold)
                fuente8 = New Font("arial", 11, FontStyle.Bold)
                fuente9 = New Font("arial", 10, FontStyle.Regular)
                ' In the date modes the title is drawn at x 350 instead of the 180 used in the
                ' NEXO mode.
                e.Graphics.DrawString(Me.TextBox1CREM.Text, fuente3, Brushes.Black, 350, 40)
                e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente6, Brushes.Black, 10, 100)
                e.Graphics.DrawString("Fecha", fuente1, Brushes.Black, z - 5, 130)
                e.Graphics.DrawString("Trabajador", fuente1, Brushes.Black, z + 80, 130)
                e.Graphics.DrawString("Categoria", fuente1, Brushes.Black, z + 340, 130)
                e.Graphics.DrawString("Entada", fuente7, Brushes.Black, z + 450, 130)
                e.Graphics.DrawString("Salida", fuente7, Brushes.Black, z + 500, 130)
                e.Graphics.DrawString("Ubicación/Grupo", fuente1, Brushes.Black, z + 560, 130)
                e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)
                y = 175
                e.Graphics.DrawLine(Pens.Black, 15, 150, 760, 150)
                ' MEDIO CON GRUPO
                For i = posi1 To tb22.Rows.Count - 1

                    If Not tb22.Rows(i)("grupo") Is DBNull.Value Then
                        Dim grv2 As String = (Trim(tb22.Rows(i)("grupo")))
                        If grv2 = "" Then
                            sal = Trim(tb22.Rows(i)("Salon"))
                            ht = Trim(tb22.Rows(i)("Salon"))
                        Else
                            sal = Trim(tb22.Rows(i)("Salon")) & " - " & Trim(tb22.Rows(i)("Grupo"))
                            ht = Trim(tb22.Rows(i)("Salon")) & " - " & Trim(tb22.Rows(i)("Grupo"))
                        End If
                    Else
                        sal = Trim(tb22.Rows(i)("Salon"))
                        ht = Trim(tb22.Rows(i)("Salon"))
                    End If
                    ' This uses the same break rule as the NEXO mode: a new salon/group or more
                    ' than 12 rows since the last break starts a new page.
                    If (maspag > 12 Or ht <> ht2) And primeraFila <> "1" Then
                        pag = pag + 1
                        e.Graphics.DrawString("Pagina: " & pag, fuente7, Brushes.Black, 600, 810)
                        'Avanzar a la página siguiente
                        maspag = 0
                        y = 200
                        e.HasMorePages = True
                        maspag = maspag + 1
                        ht2 = ht
                        Return
                    Else
                        e.HasMorePages = False
                        maspag = maspag + 1
                        ht2 = ht
                        primeraFila = "2"
                    End If
                    ' sal2 is cleared for each row and is not read anywhere in this handler.
                    sal2 = ""
                    e.Graphics.DrawString(tb22.Rows(i)("TRABAJADOR"), fuente9, Brushes.Black, z + 70, y - 20)
                    e.Graphics.DrawString(tb22.Rows(i)("CATEGORIA"), fuente4, Brushes.Black, z + 340, y - 20)
                    e.Graphics.DrawString(tb22.Rows(i)("HORAENTRADA"), fuente9, Brushes.Black, z + 450, y - 20)
                    e.Graphics.DrawString(tb22.Rows(i)("HORASALIDA"), fuente9, Brushes.Black, z + 500, y - 20)
                    If CheckBox8.Checked = True Then
                        e.Graphics.DrawString(tb22.Rows(i)("DNI"), fuente5, Brushes.Black, z + 600, y - 15)
                    End If
                    e.Graphics.DrawString(USUARIOTXT, fuente9, Brushes.Black, z - 10, y - 20)

                    e.Graphics.DrawString(sal, fuente4, Brushes.Black, z + 560, y - 20)
                    y += 20

                    posi1 += 1
                Next i
                pag = pag + 1
                e.Graphics.DrawString(inicial2, fuente4, Brushes.Black, 40, y + 20)
                If Len(TextBox2CREM.Text) > 130 Then
                    e.Graphics.DrawString("Observaciones: " + Mid(TextBox2CREM.Text, 1, 130), fuente7, Brushes.Black, 40, y + 30)
                    e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente7, Brushes.Black, 40, y + 50)
                    e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 400), fuente7, Brushes.Black, 40, y + 70)
                Else
                    e.Graphics.DrawString("Observaciones: " + TextBox2CREM.Text, fuente7, Brushes.Black, 40, y + 30)
                End If

                e.Graphics.DrawString("Pagina: " & pag, fuente7, Brushes.Black, 600, 810)
            Else
                ' The mode used when neither checkbox is set runs the same filtered query as the
                ' grouped mode. The difference lies only in how pages are broken below.
                Dim cvx233 As New SqlClient.SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR, DNI
                        FROM restauracion
                        WHERE  (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO) = 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & " 
                       " & CadenaOrden & "", cx)
                cvx233.Parameters.AddWithValue("@fecha", FECHAMAIL)
                cvx233.Parameters.AddWithValue("@cli", If(Cli, ""))
                cvx233.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                cvx233.Parameters.AddWithValue("@centro", valorCentro & "")
                Dim ddx233 As New SqlClient.SqlDataAdapter(cvx233)
                Dim tb233 As New DataTable
                ddx233.Fill(tb233)
                ddx233.Dispose()

                ' inicial4 is the full row count for the day and appears only on the last page.
                Dim inicial4 As Int32 = tb233.Rows.Count

                Dim cvx2333 As New SqlClient.SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                         WHERE  (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & "", cx)
                cvx2333.Parameters.AddWithValue("@fecha", FECHAMAIL)
                cvx2333.Parameters.AddWithValue("@cli", If(Cli, ""))
                cvx2333.Parameters.AddWithValue("@empresa", valorEmpresa & "")
                cvx2333.Parameters.AddWithValue("@centro", valorCentro & "")
                Dim ddx2333 As New SqlClient.SqlDataAdapter(cvx2333)
                Dim tb2333 As New DataTable
                ddx2333.Fill(tb2333)
                ddx2333.Dispose()

                x = 30
                z = 30
                j = 170
                USUARIOTXT = ""
                USUARIOTXT = dia & "/" & mes & "/" & ano
                Dim Fecha = Date.Now
                Me.TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
                Me.TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
                Me.TextBox2CREM.Text = TextBox2CREM.Text.ToUpper
                fuente4 = New Font("arial", 6)
                fuente3 = New Font("arial", 18)
                fuente1 = New Font("arial", 10, FontStyle.Bold)
                fuente5 = New Font("arial", 7)
                fuente6 = New Font("arial", 12, FontStyle.Bold)
                fuente7 = New Font("arial", 8, FontStyle.Bold)
                fuente8 = New Font("arial", 11, FontStyle.Bold)
                fuente9 = New Font("arial", 10, FontStyle.Regular)
                e.Graphics.DrawString(Me.TextBox1CREM.Text, fuente3, Brushes.Black, 350, 40)
                e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente6, Brushes.Black, 10, 100)
                e.Graphics.DrawString("Fecha", fuente1, Brushes.Black, z - 5, 130)
                e.Graphics.DrawString("Trabajador", fuente1, Brushes.Black, z + 80, 130)
                e.Graphics.DrawString("Categoria", fuente1, Brushes.Black, z + 340, 130)
                e.Graphics.DrawString("Entada", fuente7, Brushes.Black, z + 450, 130)
                e.Graphics.DrawString("Salida", fuente7, Brushes.Black, z + 500, 130)
                e.Graphics.DrawString("Ubicación/Grupo", fuente1, Brushes.Black, z + 560, 130)
                e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

                y = 175
                e.Graphics.DrawLine(Pens.Black, 15, 150, 760, 150)
                ' MEDIO CON GRUPO

                For i = posi1 To tb233.Rows.Count - 1

                    If Not tb233.Rows(i)("grupo") Is DBNull.Value Then
                        Dim grv2 As String = (Trim(tb233.Rows(i)("grupo")))
                        If grv2 = "" Then
                            sal = Trim(tb233.Rows(i)("Salon"))
                            ht = Trim(tb233.Rows(i)("Salon"))
                        Else
                            sal = Trim(tb233.Rows(i)("Salon")) & " - " & Trim(tb233.Rows(i)("Grupo"))
                            ht = Trim(tb233.Rows(i)("Salon")) & " - " & Trim(tb233.Rows(i)("Grupo"))
                        End If
                    Else
                        sal = Trim(tb233.Rows(i)("Salon"))
                        ht = Trim(tb233.Rows(i)("Salon"))
                    End If

                    ' Here only the row count triggers a break. A change of salon/group does not
                    ' start a new page, and the first page can hold one more row than the later
                    ' ones.
                    If maspag > 12 Then

                        pag = pag + 1
                        e.Graphics.DrawString("Pagina: " & pag, fuente7, Brushes.Black, 600, 810)
                        'Avanzar a la página siguiente
                        maspag = 0
                        y = 200
                        e.HasMorePages = True
                        maspag = maspag + 1
                        ht2 = ht
                        Return
                    Else
                        e.HasMorePages = False
                        maspag = maspag + 1
                        ht2 = ht
                        primeraFila = "2"
                    End If
                    sal2 = ""

                    e.Graphics.DrawString(tb233.Rows(i)("TRABAJADOR"), fuente9, Brushes.Black, z + 70, y - 20)
                    e.Graphics.DrawString(tb233.Rows(i)("CATEGORIA"), fuente4, Brushes.Black, z + 340, y - 20)
                    e.Graphics.DrawString(tb233.Rows(i)("HORAENTRADA"), fuente9, Brushes.Black, z + 450, y - 20)
                    e.Graphics.DrawString(tb233.Rows(i)("HORASALIDA"), fuente9, Brushes.Black, z + 500, y - 20)
                    If CheckBox8.Checked = True Then
                        e.Graphics.DrawString(tb233.Rows(i)("DNI"), fuente5, Brushes.Black, z + 600, y - 15)
                    End If
                    ' USUARIOTXT was built from the picker day above, so every row on every page
                    ' shows the same date.
                    e.Graphics.DrawString(USUARIOTXT, fuente9, Brushes.Black, z - 10, y - 20)

                    e.Graphics.DrawString(sal, fuente4, Brushes.Black, z + 560, y - 20)
                    y += 20

                    ' As in the other modes, advancing posi1 only after drawing means the row at a
                    ' break is carried over to the next page.
                    posi1 += 1
                Next i
                pag = pag + 1
                e.Graphics.DrawString(inicial4, fuente4, Brushes.Black, 40, y + 20)
                If Len(TextBox2CREM.Text) > 130 Then
                    e.Graphics.DrawString("Observaciones: " + Mid(TextBox2CREM.Text, 1, 130), fuente7, Brushes.Black, 40, y + 30)
                    e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente7, Brushes.Black, 40, y + 50)
                    e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 400), fuente7, Brushes.Black, 40, y + 70)
                Else
                    e.Graphics.DrawString("Observaciones: " + TextBox2CREM.Text, fuente7, Brushes.Black, 40, y + 30)
                End If

                e.Graphics.DrawString("Pagina: " & pag, fuente7, Brushes.Black, 600, 810)

            End If

            ' This is reached only after the final page in the date modes, because pages that
            ' break return earlier. The location filter therefore stays the same for every page of
            ' the job and is cleared afterwards.
            cadenaUbicaciones = ""
        End If
        Finally
            ' The fonts are passed here whichever way the handler exits. If it exits before they
            ' are created, they are still Nothing at this point.
            LiberarFuentes(fuente1, fuente3, fuente4, fuente5, fuente6, fuente7, fuente8, fuente9)
        End Try
        End Using
    End Sub

End Class
