' Prints a landscape sign-in sheet of daily-contract workers from the restauracion table, one
' PrintPage call per page. With CheckBox4CREM checked the rows come from the selected nexo;
' otherwise they come from a date, client, company, centre and location filter, and the
' CheckBox2CREM and else branches differ mainly in text offsets and in their page-break rule. Each
' call queries the rows again, sets IMPRESO to '@' on the matching rows, draws the header, and
' then draws rows from posi1 until a page break or the end. The class-level posi1, maspag and pag
' carry progress from one page to the next. Nothing here resets them for a new job.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports System.Drawing.Printing


Partial Public Class CreaMail
    Inherits Form


    ''' <summary>
    ''' Runs once per printed page. Row position (posi1), rows on the page (maspag) and page number
    ''' (pag) live outside this method, so the next call resumes where this one stopped.
    ''' UBICACIONMAIL1 and primeraFila are local and restart on every page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Takes the day, month and year out of the picker value's string form by character
        ' position. This assumes a dd/MM/yyyy layout; another culture's date format would put
        ' other characters here.
        Dim dia As String = Mid(DateTimePicker1CREM.Value, 1, 2)
        Dim mes As String = Mid(DateTimePicker1CREM.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1CREM.Value, 7, 4)
        Dim fecha_lista As String = dia & "/" & mes & "/" & ano

        ' FECHAMAIL is class-level and is shared by the header and the @fecha parameter of the
        ' date-based queries, so both use the same rebuilt date text.
        FECHAMAIL = dia & "/" & mes & "/" & ano
        Dim UBICACIONMAIL As String = ""
        Dim UBICACIONMAIL1 As String = ""
        ' This flag marks the first row drawn in this call. That row is exempt from the page-break
        ' test, so every page gets at least one row.
        Dim primeraFila As String = "1"
        Dim Tabla1 As DataTable

        Dim fuente1 As Font
        Dim fuente2 As Font
        Dim fuente0 As Font
        Dim fuente3 As Font
        Dim fuente4 As Font
        Dim fuente5 As Font
        Dim fuente6 As Font

        ' The connection is opened before Try. Every exit from inside Try, including each Exit
        ' Sub, runs the Finally block, which disposes the connection.
        Dim con2Imp As New SqlConnection(CadenaConexionPrivavia)
        con2Imp.Open()
        Try

        If CheckBox4CREM.Checked = True Then
            ' NEXO holding the text of the DataRowView type name is treated as no request
            ' selected. The method leaves with nothing drawn, and HasMorePages keeps its default,
            ' so the job ends.
            If NEXO = "System.Data.DataRowView" Then
                MsgBox("Selecciona una peticion")
                Exit Sub
            End If

            ' This check only shows a message; unlike the check above, it does not leave the
            ' method.
            If sELECpEDIDO = 0 Then
                MsgBox("Selecciona un pedido")
            End If

            ' The rows are ordered by start date, entry time and worker. That order must be the
            ' same on every page call, because posi1 indexes into a fresh copy of this result each
            ' time.
            Dim comimp As New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, fechainicio, 
                        IDTRABAJADOR,fechafin, DNI
                        FROM restauracion
                        WHERE nexo = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                        ORDER BY fechainicio,HORAENTRADA, TRABAJADOR", con2Imp)
            comimp.Parameters.AddWithValue("@nexo", NEXO & "")
            Dim dtpImp As New SqlDataAdapter(comimp)
            Dim dtsImp As New DataTable
            dtpImp.Fill(dtsImp)
            dtpImp.Dispose()

            Dim FilasImp As Integer = dtsImp.Rows.Count
            ' When no rows match, nothing is drawn and the job ends after this single blank page.
            If FilasImp = 0 Then Exit Sub

            ' Sets IMPRESO to '@' on every row the SELECT above matched. Passing the command to an
            ' adapter's Fill sends the UPDATE, and this repeats on each page call.
            Dim comimp22 As New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                        WHERE nexo = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')", con2Imp)
            comimp22.Parameters.AddWithValue("@nexo", NEXO & "")
            Dim dtpImp222 As New SqlDataAdapter(comimp22)
            Dim dtsImp222 As New DataTable
            dtpImp222.Fill(dtsImp222)
            dtpImp222.Dispose()

            ' z is the base horizontal offset that every column position below is added to. For
            ' example, with z = 30 the worker name starts at x = 130 and the signature box at x =
            ' 1020.
            x = 30
            z = 30
            j = 170

            Dim fecha_Actual1234 As Date = Date.Now()

            ' Upper-cases the title, attention and observations boxes in place, so the change
            ' stays visible on the form after printing.
            TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
            TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
            TextBox2CREM.Text = TextBox2CREM.Text.ToUpper

            fuente1 = New Font("arial", 6)
            fuente2 = New Font("arial", 18)
            fuente0 = New Font("arial", 10, FontStyle.Bold)
            fuente6 = New Font("arial", 7)
            fuente3 = New Font("arial", 12, FontStyle.Bold)
            fuente4 = New Font("arial", 8, FontStyle.Bold)
            fuente5 = New Font("arial", 11, FontStyle.Bold)

            ' Page header: the title at x = 350, the date at x = 890, then the client and
            ' attention lines at y = 100. Column titles sit at y = 115–135, above the rule drawn
            ' at y = 150.
            e.Graphics.DrawString(TextBox1CREM.Text, fuente2, Brushes.Black, 350, 40)
            e.Graphics.DrawString("Fecha: " & FECHAMAIL, fuente2, Brushes.Black, 890, 40)
            e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente3, Brushes.Black, 10, 100)
            e.Graphics.DrawString("A la Atencion: " & TextBox4CREM.Text, fuente3, Brushes.Black, 800, 100)


            e.Graphics.DrawString("Fecha", fuente3, Brushes.Black, z - 5, 130)
            e.Graphics.DrawString("Trabajador", fuente3, Brushes.Black, z + 100, 130)
            e.Graphics.DrawString("Categoria", fuente3, Brushes.Black, z + 450, 130)
            e.Graphics.DrawString("Entada", fuente0, Brushes.Black, z + 615, 130)
            e.Graphics.DrawString("Salida", fuente0, Brushes.Black, z + 670, 115)
            e.Graphics.DrawString("Prevista", fuente0, Brushes.Black, z + 670, 130)
            e.Graphics.DrawString("Total", fuente4, Brushes.Black, z + 730, 120)
            e.Graphics.DrawString("Horas", fuente4, Brushes.Black, z + 730, 135)
            e.Graphics.DrawString("Ubicación/Grupo", fuente3, Brushes.Black, z + 775, 130)
            e.Graphics.DrawString("Firma", fuente3, Brushes.Black, z + 1030, 130)

            ' Draws the logo scaled to 150×75 in the top-left corner, above the client line at y =
            ' 100.
            e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

            ' Reads fechainicio and fechafin of the row at posi1 (the first row of this page).
            ' Both are reformatted by character position into the shared USUARIOTXT and
            ' USUARIOTXT2.
            Dim dia1 As String = Convert.ToString(dtsImp.Rows(posi1).Item("fechainicio"))
            Dim dia11 As String = Mid(dia1, 1, 2)
            Dim mes11 As String = Mid(dia1, 4, 2)
            Dim ano11 As String = Mid(dia1, 7, 4)

            USUARIOTXT = dia11 & "/" & mes11 & "/" & ano11


            Dim dia2 As String = Convert.ToString(dtsImp.Rows(posi1).Item("fechafin"))
            Dim dia22 As String = Mid(dia2, 1, 2)
            Dim mes22 As String = Mid(dia2, 4, 2)
            Dim ano22 As String = Mid(dia2, 7, 4)

            USUARIOTXT2 = dia22 & "/" & mes22 & "/" & ano22


            ' DiasSemanal receives the whole-day difference between those two dates; for example,
            ' a start on day 3 and an end on day 7 of the same month give 4.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2)

            ' y is the bottom edge of the current row. Each row occupies the 50-unit band from y −
            ' 50 to y, so the first band is 150–200 and starts right under the header rule.
            y = 200

            e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)
            ' Starts at posi1, not 0, so each page resumes at the first row the previous page did
            ' not draw.
            For i = posi1 To dtsImp.Rows.Count - 1

                ' When grupo is null, sal and UBICACIONMAIL take the salon alone.
                If dtsImp.Rows(i).Item("grupo") Is DBNull.Value = False Then

                    Dim dato2 As String = Convert.ToString(dtsImp.Rows(i).Item("grupo"))
                    dato2 = Trim(dato2)
                    If dato2 = "" Then
                        sal = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon")))
                        UBICACIONMAIL = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon")))
                    Else
                        sal = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon"))) & " - " & Trim(Convert.ToString(dtsImp.Rows(i).Item("Grupo")))
                        UBICACIONMAIL = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon"))) & " - " & Trim(Convert.ToString(dtsImp.Rows(i).Item("Grupo")))

                    End If

                Else
                    sal = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon")))
                    UBICACIONMAIL = sal
                End If

                ' A row is drawn if it is the page's first row, or if fewer than 13 rows were
                ' counted and its location matches the previous row's. Otherwise it breaks the
                ' page. Starting with maspag at 0, the first page holds 13 rows (bands ending at y
                ' = 800). Later pages hold 12, because a break leaves maspag at 1.
                If (maspag <= 12 And UBICACIONMAIL = UBICACIONMAIL1) Or primeraFila = "1" Then

                Else
                    ' Page break: stamps the page number, sets the count to 1 and requests another
                    ' page. It leaves without drawing this row or advancing posi1, so the same row
                    ' opens the next page.
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente4, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    UBICACIONMAIL1 = UBICACIONMAIL
                    Exit Sub
                End If

                ' Cleared on every drawn row, so if the loop runs out of rows the job ends after
                ' this page's footer.
                e.HasMorePages = False
                maspag = maspag + 1
                UBICACIONMAIL1 = UBICACIONMAIL
                primeraFila = "2"

                ' Rebuilds the row's start date from the fechainicio string by character position.
                ' It becomes the text of the date column.
                Dim dia11ss As String = Convert.ToString(dtsImp.Rows(i).Item("fechainicio"))
                Dim diaInicio As String = Mid(dia11ss, 1, 2)
                Dim mesInicio As String = Mid(dia11ss, 4, 2)
                Dim anoInicio As String = Mid(dia11ss, 7, 4)

                USUARIOTXT = diaInicio & "/" & mesInicio & "/" & anoInicio


                ' The Item values are passed straight to DrawString. Their conversion to string is
                ' left to Visual Basic's late binding on Object.
                e.Graphics.DrawString(dtsImp.Rows(i).Item("TRABAJADOR"), fuente5, Brushes.Black, z + 100, y - 20)
                e.Graphics.DrawString(dtsImp.Rows(i).Item("CATEGORIA"), fuente4, Brushes.Black, z + 450, y - 20)
                e.Graphics.DrawString(dtsImp.Rows(i).Item("HORAENTRADA"), fuente3, Brushes.Black, z + 615, y - 24)
                e.Graphics.DrawString(dtsImp.Rows(i).Item("HORASALIDA"), fuente3, Brushes.Black, z + 670, y - 24)

                ' With CheckBox8 checked, the worker's DNI is printed small inside the signature
                ' box.
                If CheckBox8.Checked = True Then
                    e.Graphics.DrawString(dtsImp.Rows(i).Item("DNI"), fuente6, Brushes.Black, z + 1030, y - 15)
                End If

                e.Graphics.DrawString(USUARIOTXT, fuente0, Brushes.Black, z - 5, y - 20)
                e.Graphics.DrawString(sal, fuente6, Brushes.Black, z + 775, y - 20)

                ' Signature box spanning x = z + 990 to z + 1115 and the full 50-unit height of
                ' the row band.
                e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)

                ' Horizontal rule closing the row. The vertical lines below divide its band at the
                ' same offsets the column titles use.
                e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)

                e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 448, y, z + 448, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
                e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

                ' Moves to the next 50-unit band and records the row as printed. posi1 is the only
                ' progress kept for the next page call.
                y = y + 50
                posi1 = posi1 + 1

                ' Parses the rebuilt start date with the current culture and writes it back one
                ' day later in dd/MM/yyyy. The next iteration overwrites it from that row's own
                ' fechainicio.
                Dim fechaDia As DateTime = DateTime.Parse(USUARIOTXT)
                Dim changeDate As String
                changeDate = fechaDia.AddDays(+1).ToString("dd/MM/yyyy")
                USUARIOTXT = changeDate

                sal2 = ""

            Next


            ' This page number counts the final page. Page breaks add their own increments before
            ' leaving.
            pag = pag + 1

            ' The footer code always comes from row 0, whatever rows this page drew. It is the
            ' trimmed CPD joined to IDTRABAJADOR; for example, CPD " 77 " with IDTRABAJADOR 12
            ' gives "77-12". A null or blank CPD is replaced by the fixed prefix shown.
            If dtsImp.Rows(0).Item("CPD") Is DBNull.Value = False Then

                Dim dato2 As String = Convert.ToString(dtsImp.Rows(0).Item("CPD"))
                dato2 = Trim(dato2)
                If dato2 = "" Then
                    sal2 = "38315678" & "-" & Convert.ToString(dtsImp.Rows(0).Item("IDTRABAJADOR"))
                Else
                    sal2 = Trim(Convert.ToString(dtsImp.Rows(0).Item("CPD"))) & "-" & Convert.ToString(dtsImp.Rows(0).Item("IDTRABAJADOR"))
                End If
            Else
                sal2 = "38315678" & "-" & Convert.ToString(dtsImp.Rows(0).Item("IDTRABAJADOR"))
            End If

            ' The total number of matched rows is printed in small type just below the last drawn
            ' row.
            e.Graphics.DrawString(FilasImp, fuente1, Brushes.Black, 40, y + 20)

            ' Long observations are split into three lines: characters 1–130, then 131–271, then
            ' 272–400. Any text past character 400 is not printed. For example, 300 characters
            ' give lines of 130, 141 and 29 characters.
            If Len(TextBox2CREM.Text) > 130 Then
                e.Graphics.DrawString("Observaciones: " & Mid(TextBox2CREM.Text, 1, 130), fuente4, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente4, Brushes.Black, 40, y + 50)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 129), fuente4, Brushes.Black, 40, y + 70)
                e.Graphics.DrawString("CPD/Cont: " & sal2, fuente0, Brushes.Black, 40, y + 90)

            Else
                e.Graphics.DrawString("Observaciones: " & TextBox2CREM.Text, fuente4, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString("CPD/Cont: " & sal2, fuente0, Brushes.Black, 40, y + 50)
            End If

            e.Graphics.DrawString("Pagina: " & pag, fuente4, Brushes.Black, 600, 810)
            ' Leaves after the nexo sheet, so the date-based branches and the location-filter
            ' reset below never run in this mode.
            Exit Sub

        End If

        ' Date-based sheet. CadenaSublientes, cadenaUbicaciones and CadenaOrden are spliced into
        ' the SQL text rather than passed as parameters, so each must hold valid SQL for its
        ' position.
        If CheckBox2CREM.Checked = True Then

            Dim comimp As New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR,DNI
                        FROM restauracion
                        WHERE (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "
                        " & CadenaOrden & "", con2Imp)
            comimp.Parameters.AddWithValue("@fecha", FECHAMAIL & "")
            comimp.Parameters.AddWithValue("@cli", Cli & "")
            comimp.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            comimp.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim dtpImp As New SqlDataAdapter(comimp)
            Dim dtsImp As New DataTable
            dtpImp.Fill(dtsImp)
            dtpImp.Dispose()

            ' There is no zero-row exit in this branch. With no rows the loop is skipped and the
            ' footer prints a count of 0.
            Dim FilasImp As Integer = dtsImp.Rows.Count

            ' Marks the same filtered rows as printed. The filter text must match the SELECT above
            ' so that exactly the listed rows are marked.
            Dim comimp22 As New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                        WHERE (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "", con2Imp)
            comimp22.Parameters.AddWithValue("@fecha", FECHAMAIL & "")
            comimp22.Parameters.AddWithValue("@cli", Cli & "")
            comimp22.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            comimp22.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim dtpImp222 As New SqlDataAdapter(comimp22)
            Dim dtsImp222 As New DataTable
            dtpImp222.Fill(dtsImp222)
            dtpImp222.Dispose()

            x = 30
            z = 30
            j = 170
            USUARIOTXT = ""
            ' USUARIOTXT takes the picker's date here; this branch prints no per-row date column.
            USUARIOTXT = dia & "/" & mes & "/" & ano
            Dim fecha_Actual12 As Date = Date.Now()
            TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
            TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
            TextBox2CREM.Text = TextBox2CREM.Text.ToUpper

            fuente1 = New Font("arial", 6)
            fuente2 = New Font("arial", 18)
            fuente0 = New Font("arial", 10, FontStyle.Bold)
            fuente6 = New Font("arial", 7)
            fuente3 = New Font("arial", 12, FontStyle.Bold)
            fuente4 = New Font("arial", 8, FontStyle.Bold)
            fuente5 = New Font("arial", 11, FontStyle.Bold)

            e.Graphics.DrawString(TextBox1CREM.Text, fuente2, Brushes.Black, 350, 40)
            e.Graphics.DrawString("Fecha: " & FECHAMAIL, fuente2, Brushes.Black, 890, 40)
            e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente3, Brushes.Black, 10, 100)
            e.Graphics.DrawString("A la Atencion: " & TextBox4CREM.Text, fuente3, Brushes.Black, 800, 100)
            ' In the date-based branches the first column shows a code per row instead of a date.
            e.Graphics.DrawString("Nº/Cod", fuente3, Brushes.Black, z - 5, 130)

            e.Graphics.DrawString("Trabajador", fuente3, Brushes.Black, z + 100, 130)
            e.Graphics.DrawString("Categoria", fuente3, Brushes.Black, z + 450, 130)
            e.Graphics.DrawString("Entada", fuente0, Brushes.Black, z + 615, 130)
            e.Graphics.DrawString("Salida", fuente0, Brushes.Black, z + 670, 115)
            e.Graphics.DrawString("Prevista", fuente0, Brushes.Black, z + 670, 130)
            e.Graphics.DrawString("Total", fuente4, Brushes.Black, z + 730, 120)
            e.Graphics.DrawString("Horas", fuente4, Brushes.Black, z + 730, 135)
            e.Graphics.DrawString("Ubicación/Grupo", fuente3, Brushes.Black, z + 775, 130)
            e.Graphics.DrawString("Firma", fuente3, Brushes.Black, z + 1030, 130)

            e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)


            y = 200

            e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)
            ' Same resumable loop as the nexo branch. The break rule at the next If also starts a
            ' new page when the location text changes.
            For i = posi1 To dtsImp.Rows.Count - 1

                If dtsImp.Rows(i).Item("grupo") Is DBNull.Value = False Then

                    Dim dato2 As String = Convert.ToString(dtsImp.Rows(i).Item("grupo"))
                    dato2 = Trim(dato2)
                    If dato2 = "" Then
                        sal = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon")))
                        UBICACIONMAIL = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon")))
                    Else
                        sal = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon"))) & " - " & Trim(Convert.ToString(dtsImp.Rows(i).Item("Grupo")))
                        UBICACIONMAIL = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon"))) & " - " & Trim(Convert.ToString(dtsImp.Rows(i).Item("Grupo")))

                    End If

                Else
                    sal = Trim(Convert.ToString(dtsImp.Rows(i).Item("Salon")))
                    UBICACIONMAIL = sal
                End If

                If (maspag <= 12 And UBICACIONMAIL = UBICACIONMAIL1) Or primeraFila = "1" Then

                Else
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente4, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    UBICACIONMAIL1 = UBICACIONMAIL
                    Exit Sub
                End If

                e.HasMorePages = False
                maspag = maspag + 1
                UBICACIONMAIL1 = UBICACIONMAIL
                primeraFila = "2"

                ' The per-row code is drawn in the first column: the trimmed CPD joined to
                ' IDTRABAJADOR, or the fixed prefix when CPD is null or blank.
                If dtsImp.Rows(i).Item("CPD") Is DBNull.Value = False Then

                    Dim dato2 As String = Convert.ToString(dtsImp.Rows(i).Item("CPD"))
                    dato2 = Trim(dato2)
                    If dato2 = "" Then
                        sal2 = "38315678" & "-" & Convert.ToString(dtsImp.Rows(i).Item("IDTRABAJADOR"))
                        e.Graphics.DrawString(sal2, fuente0, Brushes.Black, z - 15, y - 20)
                    Else
                        sal2 = Trim(Convert.ToString(dtsImp.Rows(i).Item("CPD"))) & "-" & Convert.ToString(dtsImp.Rows(i).Item("IDTRABAJADOR"))
                        e.Graphics.DrawString(sal2, fuente0, Brushes.Black, z - 15, y - 20)
                    End If
                Else
                    sal2 = "38315678" & "-" & Convert.ToString(dtsImp.Rows(i).Item("IDTRABAJADOR"))
                    e.Graphics.DrawString(sal2, fuente0, Brushes.Black, z - 15, y - 20)
                End If

                ' Cleared after drawing, so sal2 never carries one row's code into the next.
                sal2 = ""

                ' In this branch the row texts sit 30 units above the band's bottom edge, against
                ' 20 in the nexo branch.
                e.Graphics.DrawString(dtsImp.Rows(i).Item("TRABAJADOR"), fuente5, Brushes.Black, z + 100, y - 30)
                e.Graphics.DrawString(dtsImp.Rows(i).Item("CATEGORIA"), fuente4, Brushes.Black, z + 450, y - 30)
                e.Graphics.DrawString(dtsImp.Rows(i).Item("HORAENTRADA"), fuente3, Brushes.Black, z + 615, y - 30)
                e.Graphics.DrawString(dtsImp.Rows(i).Item("HORASALIDA"), fuente3, Brushes.Black, z + 670, y - 30)

                If CheckBox8.Checked = True Then
                    e.Graphics.DrawString(dtsImp.Rows(i).Item("DNI"), fuente6, Brushes.Black, z + 1030, y - 15)
                End If

                e.Graphics.DrawString(sal, fuente6, Brushes.Black, z + 775, y - 30)

                e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)

                e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)

                e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
                ' The divider before the category column is at z + 445 here, against z + 448 in
                ' the nexo branch.
                e.Graphics.DrawLine(Pens.Black, z + 445, y, z + 445, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
                e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

                y = y + 50
                posi1 = posi1 + 1
            Next


            ' Footer for the last page: the row count and observations, but no CPD line, since
            ' each row already shows its own code.
            pag = pag + 1
            e.Graphics.DrawString(FilasImp, fuente1, Brushes.Black, 40, y + 20)

            If Len(TextBox2CREM.Text) > 130 Then
                e.Graphics.DrawString("Observaciones: " & Mid(TextBox2CREM.Text, 1, 130), fuente4, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente4, Brushes.Black, 40, y + 50)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 129), fuente4, Brushes.Black, 40, y + 70)

            Else
                e.Graphics.DrawString("Observaciones: " & TextBox2CREM.Text, fuente4, Brushes.Black, 40, y + 30)
            End If

            e.Graphics.DrawString("Pagina: " & pag, fuente4, Brushes.Black, 600, 810)

        Else

            ' Used when neither CheckBox4CREM nor CheckBox2CREM is checked. It runs the same query
            ' as the CheckBox2CREM branch; the difference is the page-break rule further down.
            Dim comimp122 As New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR, DNI
                        FROM restauracion
                        WHERE  (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO) = 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & " 
                       " & CadenaOrden & "", con2Imp)
            comimp122.Parameters.AddWithValue("@fecha", FECHAMAIL & "")
            comimp122.Parameters.AddWithValue("@cli", Cli & "")
            comimp122.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            comimp122.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim dtpImp12 As New SqlDataAdapter(comimp122)
            Dim dtsImp12 As New DataTable
            dtpImp12.Fill(dtsImp12)
            dtpImp12.Dispose()

            ' As in the branch above, zero rows still produce one page with a count of 0.
            Dim FilasImp12 As Integer = dtsImp12.Rows.Count

            ' Marks the same filtered rows as printed on every page call, as in the other
            ' branches.
            Dim comimp233 As New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                        FROM restauracion
                         WHERE (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & "", con2Imp)
            comimp233.Parameters.AddWithValue("@fecha", FECHAMAIL & "")
            comimp233.Parameters.AddWithValue("@cli", Cli & "")
            comimp233.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            comimp233.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim dtpImp233 As New SqlDataAdapter(comimp233)
            Dim dtsImp233 As New DataTable
            dtpImp233.Fill(dtsImp233)
            dtpImp233.Dispose()

            x = 30
            z = 30
            j = 170
            USUARIOTXT = ""
            USUARIOTXT = dia & "/" & mes & "/" & ano
            Dim fecha_Actual123 As Date = Date.Now()

            TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
            TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
            TextBox2CREM.Text = TextBox2CREM.Text.ToUpper

            fuente1 = New Font("arial", 6)
            fuente2 = New Font("arial", 18)
            fuente0 = New Font("arial", 10, FontStyle.Bold)
            fuente6 = New Font("arial", 7)
            fuente3 = New Font("arial", 12, FontStyle.Bold)
            fuente4 = New Font("arial", 8, FontStyle.Bold)
            fuente5 = New Font("arial", 11, FontStyle.Bold)

            e.Graphics.DrawString(TextBox1CREM.Text, fuente2, Brushes.Black, 350, 40)
            e.Graphics.DrawString("Fecha: " & FECHAMAIL, fuente2, Brushes.Black, 890, 40)
            e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente3, Brushes.Black, 10, 100)
            e.Graphics.DrawString("A la Atencion: " & TextBox4CREM.Text, fuente3, Brushes.Black, 800, 100)
            e.Graphics.DrawString("Nº/Cod", fuente3, Brushes.Black, z - 5, 130)

            e.Graphics.DrawString("Trabajador", fuente3, Brushes.Black, z + 100, 130)
            e.Graphics.DrawString("Categoria", fuente3, Brushes.Black, z + 450, 130)
            e.Graphics.DrawString("Entada", fuente0, Brushes.Black, z + 615, 130)
            e.Graphics.DrawString("Salida", fuente0, Brushes.Black, z + 670, 115)
            e.Graphics.DrawString("Prevista", fuente0, Brushes.Black, z + 670, 130)
            e.Graphics.DrawString("Total", fuente4, Brushes.Black, z + 730, 120)
            e.Graphics.DrawString("Horas", fuente4, Brushes.Black, z + 730, 135)
            e.Graphics.DrawString("Ubicación/Grupo", fuente3, Brushes.Black, z + 775, 130)
            e.Graphics.DrawString("Firma", fuente3, Brushes.Black, z + 1030, 130)

            e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

            y = 200

            e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)

            ' Resumes from posi1, like the other loops; posi1 is shared across all three branches.
            For i = posi1 To dtsImp12.Rows.Count - 1

                If dtsImp12.Rows(i).Item("grupo") Is DBNull.Value = False Then

                    Dim dato2 As String = Convert.ToString(dtsImp12.Rows(i).Item("grupo"))
                    dato2 = Trim(dato2)
                    If dato2 = "" Then
                        sal = Trim(Convert.ToString(dtsImp12.Rows(i).Item("Salon")))
                        UBICACIONMAIL = Trim(Convert.ToString(dtsImp12.Rows(i).Item("Salon")))
                    Else
                        sal = Trim(Convert.ToString(dtsImp12.Rows(i).Item("Salon"))) & " - " & Trim(Convert.ToString(dtsImp12.Rows(i).Item("Grupo")))
                        UBICACIONMAIL = Trim(Convert.ToString(dtsImp12.Rows(i).Item("Salon"))) & " - " & Trim(Convert.ToString(dtsImp12.Rows(i).Item("Grupo")))

                    End If

                Else
                    sal = Trim(Convert.ToString(dtsImp12.Rows(i).Item("Salon")))
                    UBICACIONMAIL = sal
                End If

                ' Breaks on row count only. A change of location does not start a new page here,
                ' so consecutive locations can share a page. The count works out as in the other
                ' branches: 13 rows on the first page when maspag starts at 0, then 12 per page.
                If maspag <= 12 Then

                Else
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente4, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    UBICACIONMAIL1 = UBICACIONMAIL
                    Exit Sub
                End If

                e.HasMorePages = False
                maspag = maspag + 1
                UBICACIONMAIL1 = UBICACIONMAIL
                primeraFila = "2"


                ' Builds and draws the per-row code the same way as the CheckBox2CREM branch.
                If dtsImp12.Rows(i).Item("CPD") Is DBNull.Value = False Then

                    Dim dato2 As String = Convert.ToString(dtsImp12.Rows(i).Item("CPD"))
                    dato2 = Trim(dato2)
                    If dato2 = "" Then
                        sal2 = "38315678" & "-" & Convert.ToString(dtsImp12.Rows(i).Item("IDTRABAJADOR"))
                        e.Graphics.DrawString(sal2, fuente0, Brushes.Black, z - 15, y - 20)
                    Else
                        sal2 = Trim(Convert.ToString(dtsImp12.Rows(i).Item("CPD"))) & "-" & Convert.ToString(dtsImp12.Rows(i).Item("IDTRABAJADOR"))
                        e.Graphics.DrawString(sal2, fuente0, Brushes.Black, z - 15, y - 20)
                    End If
                Else
                    sal2 = "38315678" & "-" & Convert.ToString(dtsImp12.Rows(i).Item("IDTRABAJADOR"))
                    e.Graphics.DrawString(sal2, fuente0, Brushes.Black, z - 15, y - 20)
                End If

                sal2 = ""


                ' Text offsets here are y − 20 and y − 18, placing the text lower in the band than
                ' the CheckBox2CREM branch does.
                e.Graphics.DrawString(dtsImp12.Rows(i).Item("TRABAJADOR"), fuente5, Brushes.Black, z + 100, y - 20)
                e.Graphics.DrawString(dtsImp12.Rows(i).Item("CATEGORIA"), fuente4, Brushes.Black, z + 450, y - 18)
                e.Graphics.DrawString(dtsImp12.Rows(i).Item("HORAENTRADA"), fuente3, Brushes.Black, z + 615, y - 20)
                e.Graphics.DrawString(dtsImp12.Rows(i).Item("HORASALIDA"), fuente3, Brushes.Black, z + 670, y - 20)

                If CheckBox8.Checked = True Then
                    e.Graphics.DrawString(dtsImp12.Rows(i).Item("DNI"), fuente6, Brushes.Black, z + 1030, y - 15)
                End If

                e.Graphics.DrawString(sal, fuente6, Brushes.Black, z + 775, y - 18)

                e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)

                e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)

                e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 445, y, z + 445, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
                e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)
                e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

                y = y + 50
                posi1 = posi1 + 1
            Next

            ' Final page number and footer. The observations split into lines of 130, 141 and 129
            ' characters as in the other branches.
            pag = pag + 1
            e.Graphics.DrawString(FilasImp12, fuente1, Brushes.Black, 40, y + 20)
            If Len(TextBox2CREM.Text) > 130 Then
                e.Graphics.DrawString("Observaciones: " & Mid(TextBox2CREM.Text, 1, 130), fuente4, Brushes.Black, 40, y + 30)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente4, Brushes.Black, 40, y + 50)
                e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 129), fuente4, Brushes.Black, 40, y + 70)

            Else
                e.Graphics.DrawString("Observaciones: " & TextBox2CREM.Text, fuente4, Brushes.Black, 40, y + 30)
            End If

            e.Graphics.DrawString("Pagina: " & pag, fuente4, Brushes.Black, 600, 810)

        End If

        ' Reached only after the final page of a date-based job. Page breaks and the nexo branch
        ' leave earlier, so the location filter stays in force for every page and is cleared once
        ' all are printed.
        cadenaUbicaciones = ""

        Finally
            ' Runs on every exit from the Try block, including early Exit Sub calls. In those
            ' early exits the fonts passed on may still be Nothing, because they are only assigned
            ' inside a branch.
            con2Imp.Dispose()
            LiberarFuentes(fuente1, fuente2, fuente0, fuente3, fuente4, fuente5, fuente6)
        End Try
    End Sub

End Class
