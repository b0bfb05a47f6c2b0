' Prints a table of confirmed daily-contract shifts for one client, either for a single start date
' or for a date range, and marks the same rows in the database with IMPRESO = '@'. The print
' handler runs once per page. Paging state lives outside the handler: posi1 is the next row to
' draw, maspag counts rows on the page and pag is the page number. Each call reruns both SQL
' statements and resumes drawing at posi1. A second handler keeps the first date picker in step
' when the second one is set to a day before today.
Imports System.Data.SqlClient

Partial Public Class CreaMail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hold the day, month and year text of the current row's FECHAINICIO. They are joined with +
    ''' into USUARIOTXT, which concatenates because Mid returns strings.
    ''' </summary>
    Dim diasalt As Object
    Dim messalt As Object
    Dim anosalt As Object


    ''' <summary>
    ''' Each page sets e.HasMorePages to True and exits, so the PrintDocument calls this again.
    ''' Because posi1 was not advanced, the next call starts with the row that caused the break.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage


        Dim dia As String
        Dim mes As String
        Dim ano As String
        Dim fecha As String

        ' Mid applied to a Date first converts it to text in the current culture, so these
        ' positions assume a dd/MM/yyyy rendering. FECHAMAIL and FECHAMAIL2 are then sent to SQL
        ' as text.
        dia = Mid(DateTimePicker1CREM.Value, 1, 2)
        mes = Mid(DateTimePicker1CREM.Value, 4, 2)
        ano = Mid(DateTimePicker1CREM.Value, 7, 4)

        fecha = dia & "/" & mes & "/" & ano
        FECHAMAIL = dia & "/" & mes & "/" & ano

        Dim dia2 As String
        Dim mes2 As String
        Dim ano2 As String
        Dim fecha2 As String

        dia2 = Mid(DateTimePicker2CREM.Value, 1, 2)
        mes2 = Mid(DateTimePicker2CREM.Value, 4, 2)
        ano2 = Mid(DateTimePicker2CREM.Value, 7, 4)

        fecha2 = dia2 & "/" & mes2 & "/" & ano2
        FECHAMAIL2 = dia2 & "/" & mes2 & "/" & ano2

        Dim salon As String = ""
        Dim salon2 As String = ""
        Dim primeraFila As String = "1"
        Dim fuente1 As Font
        Dim fuente2 As Font
        Dim fuente3 As Font
        Dim fuente4 As Font
        Dim fuente5 As Font
        Dim fuente6 As Font
        Dim fuente7 As Font
        Dim fuente8 As Font


        Dim CONN As SqlConnection
        CONN = New SqlConnection(CadenaConexionPrivavia)
        CONN.Open()


        Dim laborables As String = ""
        Dim rango0 As String = ""

        ' With CheckBox5CREM checked, every start date between the two pickers is included.
        ' Otherwise only the first picker's date is used.
        If CheckBox5CREM.Checked = True Then
            rango0 = "FECHAINICIO >= @FECHAMAIL AND FECHAINICIO <= @FECHAMAIL2"
        Else
            rango0 = "FECHAINICIO = @FECHAMAIL"
        End If

        ' AND binds tighter than OR, so the ESTADO test keeps rows where ESTADO is null or is
        ' neither 'C' nor 'F'. CadenaSublientes and cadenaUbicaciones are appended as raw SQL
        ' after the client and centre tests. The ORDER BY fixes the sequence that posi1 indexes
        ' into across pages.
        Dim OBTIENE2 As New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR, FECHAINICIO, DNI
                        FROM restauracion
                        WHERE (" & rango0 & ")  and (CONFIRMADO = 'S') AND (ESTADO IS NULL or  ESTADO <> 'C' and ESTADO <> 'F') AND (IDCLIENTE = @CLI " & CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @EMPRESA AND CENTRO = @CENTRO " & cadenaUbicaciones & "
                        ORDER BY fechainicio, HORAENTRADA, TRABAJADOR", CONN)
        OBTIENE2.Parameters.AddWithValue("@FECHAMAIL", FECHAMAIL & "")
        OBTIENE2.Parameters.AddWithValue("@FECHAMAIL2", FECHAMAIL2 & "")
        OBTIENE2.Parameters.AddWithValue("@CLI", Cli & "")
        OBTIENE2.Parameters.AddWithValue("@EMPRESA", valorEmpresa & "")
        OBTIENE2.Parameters.AddWithValue("@CENTRO", valorCentro & "")
        Dim DT2 As New DataTable
        Dim DA2 As New SqlDataAdapter(OBTIENE2)
        DA2.Fill(DT2)
        DA2.Dispose()
        ' CUAREN is the total number of matching rows. It is printed in small type under the table
        ' on the last page.
        Dim CUAREN As Integer = DT2.Rows.Count


        ' The quoted '@' is a literal value, not a parameter. The statement uses the same filter
        ' as the SELECT, so every listed row is marked. Fill runs it but returns no rows, so DT3
        ' stays empty.
        Dim OBTIENE3 As New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                    FROM restauracion
                    WHERE (" & rango0 & ")  and (CONFIRMADO = 'S') AND (ESTADO IS NULL or  ESTADO <> 'C' and ESTADO <> 'F') AND (IDCLIENTE = @CLI " & CadenaSublientes & ") AND 
                    (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @EMPRESA AND CENTRO = @CENTRO" & cadenaUbicaciones & "", CONN)
        OBTIENE3.Parameters.AddWithValue("@FECHAMAIL", FECHAMAIL & "")
        OBTIENE3.Parameters.AddWithValue("@FECHAMAIL2", FECHAMAIL2 & "")
        OBTIENE3.Parameters.AddWithValue("@CLI", Cli & "")
        OBTIENE3.Parameters.AddWithValue("@EMPRESA", valorEmpresa & "")
        OBTIENE3.Parameters.AddWithValue("@CENTRO", valorCentro & "")
        Dim DT3 As New DataTable
        Dim DA3 As New SqlDataAdapter(OBTIENE3)
        DA3.Fill(DT3)
        DA3.Dispose()
        CONN.Close()


        ' Column x positions below are offsets from z. With z = 30, the Trabajador column starts
        ' at x = 160.
        x = 30
        z = 30
        j = 170

        '**** variables para saber la fecha actual *******

        Dim Hoy As Date


        Hoy = DateTime.Now


        ' The title and attention text are upper-cased in the form itself before being drawn. The
        ' observations text is handled the same way.
        TextBox1CREM.Text = TextBox1CREM.Text.ToUpper

        TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
        TextBox2CREM.Text = TextBox2CREM.Text.ToUpper

        fuente1 = New Font("arial", 6)
        fuente2 = New Font("arial", 18)
        fuente3 = New Font("arial", 10, FontStyle.Bold)
        fuente4 = New Font("arial", 7)
        fuente5 = New Font("arial", 12, FontStyle.Bold)
        fuente6 = New Font("arial", 8, FontStyle.Bold)
        fuente7 = New Font("arial", 11, FontStyle.Bold)
        fuente8 = New Font("arial", 9, FontStyle.Bold)

        e.Graphics.DrawString(TextBox1CREM.Text, fuente2, Brushes.Black, 350, 40)
        e.Graphics.DrawString("Fecha: " & FECHAMAIL, fuente5, Brushes.Black, 890, 40)

        e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente5, Brushes.Black, 10, 100)

        e.Graphics.DrawString("A la Atencion: " & TextBox4CREM.Text, fuente5, Brushes.Black, 800, 100)

        e.Graphics.DrawString("Fecha", fuente5, Brushes.Black, z - 5, 130)
        e.Graphics.DrawString("Trabajador", fuente5, Brushes.Black, z + 130, 130)
        e.Graphics.DrawString("Categoria", fuente5, Brushes.Black, z + 450, 130)

        e.Graphics.DrawString("Entada", fuente3, Brushes.Black, z + 615, 130)
        e.Graphics.DrawString("Salida", fuente3, Brushes.Black, z + 670, 115)

        e.Graphics.DrawString("Prevista", fuente3, Brushes.Black, z + 670, 130)

        e.Graphics.DrawString("Total", fuente6, Brushes.Black, z + 730, 120)
        e.Graphics.DrawString("Horas", fuente6, Brushes.Black, z + 730, 135)

        e.Graphics.DrawString("Ubicación/Grupo", fuente5, Brushes.Black, z + 775, 130)

        e.Graphics.DrawString("Firma", fuente5, Brushes.Black, z + 1030, 130)

        e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)

        ' DiasSemanal gets the day count between USUARIOTXT and USUARIOTXT2, using the values they
        ' hold at this point.
        DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

        ' y is the bottom edge of the current row. Each row fills the 50 units above y, so the
        ' first row sits between the header line at 150 and y = 200.
        y = 200


        e.Graphics.DrawLine(Pens.Black, 15, 150, 1145, 150)

        For i = posi1 To DT2.Rows.Count - 1


            diasalt = Mid(Convert.ToString(DT2.Rows(i)("fechainicio")), 1, 2)
            messalt = Mid(Convert.ToString(DT2.Rows(i)("fechainicio")), 4, 2)
            anosalt = Mid(Convert.ToString(DT2.Rows(i)("fechainicio")), 7, 4)

            USUARIOTXT = diasalt + "/" + messalt + "/" + anosalt

            ' When GRUPO is NULL, sal and salon take the salon alone.
            If Not DT2.Rows(i)("grupo") Is DBNull.Value Then
                Dim valunp As String

                valunp = Trim(DT2.Rows(i)("grupo"))

                If valunp = "" Then
                    sal = Trim(Convert.ToString(DT2.Rows(i)("Salon")))
                    salon = Trim(Convert.ToString(DT2.Rows(i)("Salon")))

                Else
                    sal = Trim(Convert.ToString(DT2.Rows(i)("Salon"))) & " - " & Trim(Convert.ToString(DT2.Rows(i)("Grupo")))
                    salon = Trim(Convert.ToString(DT2.Rows(i)("Salon"))) & " - " & Trim(Convert.ToString(DT2.Rows(i)("Grupo")))

                End If

            Else
                sal = Trim(Convert.ToString(DT2.Rows(i)("Salon")))
                salon = sal
            End If

            If CheckBox2CREM.Checked = True Then
                ' primeraFila stays "1" until the first row of this call has passed, so the first
                ' row on a page never triggers a break. A break happens once maspag exceeds 12,
                ' and with CheckBox2CREM also when the location/group changes.
                If (maspag > 12 Or salon <> salon2) And primeraFila <> "1" Then
                    ' After this reset maspag is 1, and the redrawn row raises it to 2. On a
                    ' continuation page, rows whose check sees maspag 1 through 12 are drawn:
                    ' twelve rows, the last with its bottom line at y = 750. The row after them
                    ' triggers the next break.
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente6, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    ' Exiting here skips the footer, so the count, observations and CPD line
                    ' appear only after the last row.
                    e.HasMorePages = True
                    maspag = maspag + 1
                    salon2 = salon
                    LiberarFuentes(fuente1, fuente2, fuente3, fuente4, fuente5, fuente6, fuente7, fuente8)
                    Exit Sub
                Else
                    ' Each drawn row clears HasMorePages, so the job ends when the loop reaches
                    ' the final row without another break.
                    e.HasMorePages = False
                    maspag = maspag + 1
                    salon2 = salon
                    primeraFila = "2"
                End If
            Else
                If maspag > 12 And primeraFila <> "1" Then
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente6, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    LiberarFuentes(fuente1, fuente2, fuente3, fuente4, fuente5, fuente6, fuente7, fuente8)
                    Exit Sub
                Else
                    e.HasMorePages = False
                    maspag = maspag + 1
                    primeraFila = "2"
                End If
            End If

            ' When CPD is null or blank, the identifier uses the fixed prefix 38315678 followed by
            ' a hyphen and IDTRABAJADOR. Otherwise it is CPD, a hyphen and IDTRABAJADOR.
            If Not DT2.Rows(i)("CPD") Is DBNull.Value Then
                Dim valauta As String
                valauta = Trim(Convert.ToString(DT2.Rows(i)("CPD")))

                If valauta = "" Then
                    sal2 = "38315678-" & Convert.ToString(DT2.Rows(i)("IDTRABAJADOR"))
                    e.Graphics.DrawString(sal2, fuente4, Brushes.Black, z + 50, y - 18)
                Else
                    sal2 = Trim(Convert.ToString(DT2.Rows(i)("CPD"))) & "-" & Convert.ToString(DT2.Rows(i)("IDTRABAJADOR"))
                    e.Graphics.DrawString(sal2, fuente4, Brushes.Black, z + 50, y - 18)
                End If
            Else
                sal2 = "38315678-" & Convert.ToString(DT2.Rows(i)("IDTRABAJADOR"))
                e.Graphics.DrawString(sal2, fuente4, Brushes.Black, z + 50, y - 18)
            End If

            e.Graphics.DrawString(DT2.Rows(i)("TRABAJADOR"), fuente8, Brushes.Black, z + 130, y - 20)

            e.Graphics.DrawString(DT2.Rows(i)("CATEGORIA"), fuente6, Brushes.Black, z + 450, y - 19)

            e.Graphics.DrawString(DT2.Rows(i)("HORAENTRADA"), fuente5, Brushes.Black, z + 615, y - 24)
            e.Graphics.DrawString(DT2.Rows(i)("HORASALIDA"), fuente5, Brushes.Black, z + 670, y - 24)

            ' With CheckBox8 ticked, the DNI is printed inside the signature box.
            If CheckBox8.Checked = True Then
                e.Graphics.DrawString(DT2.Rows(i)("DNI"), fuente4, Brushes.Black, z + 1030, y - 15)
            End If

            ' -----------FECHAS -------------------

            e.Graphics.DrawString(USUARIOTXT, fuente6, Brushes.Black, z - 15, y - 19)

            e.Graphics.DrawString(sal, fuente4, Brushes.Black, z + 775, y - 15)

            ' The signature box spans x = 1020 to 1145, so its right edge meets the end of the row
            ' line.
            e.Graphics.DrawRectangle(Pens.Black, z + 990, y - 50, 125, 50)

            ' The bottom rule and the vertical separators outline the cells. With z = 30, the
            ' separators fall at x = 15, 78, 478, 645, 700, 760 and 800.
            e.Graphics.DrawLine(Pens.Black, 15, y, 1145, y)

            e.Graphics.DrawLine(Pens.Black, z + 730, y, z + 730, y - 50)

            e.Graphics.DrawLine(Pens.Black, z + 770, y, z + 770, y - 50)

            e.Graphics.DrawLine(Pens.Black, z + 48, y, z + 48, y - 50)

            e.Graphics.DrawLine(Pens.Black, z + 448, y, z + 448, y - 50)

            e.Graphics.DrawLine(Pens.Black, z + 615, y, z + 615, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 670, y, z + 670, y - 50)

            e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)
            y += 50


            ' posi1 moves on only once the row is fully drawn, so a break never skips a row.
            posi1 += 1

            ' Parse uses the current culture. USUARIOTXT keeps the row's date plus one day until
            ' the next row overwrites it from FECHAINICIO, so after the loop it holds the last
            ' row's date plus one.
            Dim fechas As DateTime = DateTime.Parse(USUARIOTXT)

            USUARIOTXT = fechas.AddDays(1).ToString("dd/MM/yyyy")

            sal2 = ""

        Next


        ' pag counts the final page here, because breaks increment it only for the pages they
        ' close.
        pag = pag + 1


        e.Graphics.DrawString(CUAREN, fuente1, Brushes.Black, 40, y + 20)


        ' Long observations are split into up to three lines. Characters 1–130 go on the first
        ' line, 131–271 on the second and 272–671 on the third. For example, a 300-character note
        ' gives lines of 130, 141 and 29 characters.
        If Len(TextBox2CREM.Text) > 130 Then

            e.Graphics.DrawString("Observaciones: " & Mid(TextBox2CREM.Text, 1, 130), fuente6, Brushes.Black, 40, y + 30)
            e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente6, Brushes.Black, 40, y + 50)
            e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 400), fuente6, Brushes.Black, 40, y + 70)
            e.Graphics.DrawString("CPD/Cont: " & sal2, fuente3, Brushes.Black, 40, y + 90)

        Else

            e.Graphics.DrawString("Observaciones: " & TextBox2CREM.Text, fuente6, Brushes.Black, 40, y + 30)
            e.Graphics.DrawString("CPD/Cont: " & sal2, fuente3, Brushes.Black, 40, y + 50)
        End If

        e.Graphics.DrawString("Pagina: " & pag, fuente6, Brushes.Black, 600, 810)

        ' cadenaUbicaciones is cleared only after the last page, so every page of this job uses
        ' the same location filter.
        cadenaUbicaciones = ""

        LiberarFuentes(fuente1, fuente2, fuente3, fuente4, fuente5, fuente6, fuente7, fuente8)

    End Sub


    ''' <summary>
    ''' When the second picker changes, it is compared with today's date and can move the first
    ''' picker.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2CREM.ValueChanged

        ' para extraer dia

        Dim fecha As Integer
        Dim dia As String
        Dim mes As String
        Dim ano As String

        dia = Mid(DateTimePicker1CREM.Value, 1, 2)
        mes = Mid(DateTimePicker1CREM.Value, 4, 2)
        ano = Mid(DateTimePicker1CREM.Value, 7, 4)
        fecha = dia + mes + ano

        Dim dia2 As String
        Dim mes2 As String
        Dim ano2 As String

        ' para extraer dia

        dia2 = Mid(DateTimePicker2CREM.Value, 1, 2)
        mes2 = Mid(DateTimePicker2CREM.Value, 4, 2)
        ano2 = Mid(DateTimePicker2CREM.Value, 7, 4)

        Dim CHOFECHA As Integer

        ' Today's date is split with the same dd/MM/yyyy position assumption used for the pickers.
        dia = Mid(Date.Now, 1, 2)
        mes = Mid(Date.Now, 4, 2)
        ano = Mid(Date.Now, 7, 4)
        CHOFECHA = dia + mes + ano

        USUARIOTXT2 = ""
        ' USUARIOTXT2 holds today as day/month/year. The print handler uses it as the end date in
        ' its DateDiff call.
        USUARIOTXT2 = dia & "/" & mes & "/" & ano

        ' Both values are built in year-month-day order, so comparing them follows calendar order.
        FechaSalida2B = ano & mes & dia

        FechaSalida3B = ano2 & mes2 & dia2

        ' If the second picker is before today, its day/month/year text is written into the first
        ' picker.
        If FechaSalida3B < FechaSalida2B Then
            FechaSalida3B = dia2 & "/" & mes2 & "/" & ano2
            DateTimePicker1CREM.Value = FechaSalida3B
        End If

    End Sub

End Class
