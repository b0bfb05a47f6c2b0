' Prints a paged list of confirmed daily-contract shifts from the restauracion table for one
' client, company and centre, over one date or a date range, and stamps those rows as printed.
' Each PrintPage event re-runs the select and the IMPRESO update, then resumes drawing at row
' posi1, a counter kept outside the handler, so rows carry over from one page event to the next.
' The page number pag and the rows-on-page count maspag are also kept between calls and nothing
' here resets them, so a new job continues from their current values. LiberarFuentes releases the
' fonts built for each page, whether the page ends at a break or at the final footer.
Imports System.Net.Mime.MediaTypeNames
Imports System.Net.Mime.MediaTypeNames.Text
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Management
Imports iTextSharp.text
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.tool.xml
Imports Microsoft.Reporting.WinForms
Partial Public Class CreaMail
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument4_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        ' Mid cuts the date's string form at fixed positions 1–2, 4–5 and 7–10, so this relies on
        ' the culture formatting dates as dd/MM/yyyy text.
        Dim dia As String = Mid(DateTimePicker1CREM.Value, 1, 2)
        Dim mes As String = Mid(DateTimePicker1CREM.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1CREM.Value, 7, 4)
        Dim cadina As String = dia & "/" & mes & "/" & ano
        ' FECHAMAIL and FECHAMAIL2 are the fields that the @fecha1 and @fecha2 parameters read
        ' below.
        FECHAMAIL = dia & "/" & mes & "/" & ano
        Dim dia2 As String = Mid(DateTimePicker2CREM.Value, 1, 2)
        Dim mes2 As String = Mid(DateTimePicker2CREM.Value, 4, 2)
        Dim ano2 As String = Mid(DateTimePicker2CREM.Value, 7, 4)
        Dim cadina2 As String = dia2 & "/" & mes2 & "/" & ano2
        FECHAMAIL2 = dia2 & "/" & mes2 & "/" & ano2
        Dim grupo As String = ""
        Dim grupoAnterior As String = ""
        Dim primeraFila As String = "1"
        ' One connection serves both the select and the update, and it is disposed before any
        ' drawing starts.
        Dim miConexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        miConexion.Open()
        Dim cadinavacia As String = ""
        Dim cadinacheck As String = ""
        ' With CheckBox5CREM checked the filter takes the inclusive range between the two pickers;
        ' otherwise it takes only rows starting on the first picker's date.
        If CheckBox5CREM.Checked Then
            cadinacheck = "FECHAINICIO >= @fecha1 AND FECHAINICIO <= @fecha2"
        Else
            cadinacheck = "FECHAINICIO = @fecha1"
        End If
        ' The date filter, CadenaSublientes and cadenaUbicaciones are joined into the SQL text,
        ' while the dates, client, company and centre go in as parameters. The ORDER BY fixes the
        ' print order, and posi1 is an index into it.
        Dim comandogridCPD As New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, IDTRABAJADOR, FECHAINICIO, DNI
                        FROM restauracion
                        WHERE (" & cadinacheck & ")  and (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & AsignacionVariables.CadenaSublientes & ") AND 
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro " & cadenaUbicaciones & "
                        ORDER BY fechainicio, HORAENTRADA, TRABAJADOR", miConexion)
        ' If(..., "") sends an empty string when the field is Nothing.
        comandogridCPD.Parameters.AddWithValue("@fecha1", If(FECHAMAIL, ""))
        comandogridCPD.Parameters.AddWithValue("@fecha2", If(FECHAMAIL2, ""))
        comandogridCPD.Parameters.AddWithValue("@cli", If(CLI, ""))
        comandogridCPD.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comandogridCPD.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dataApaCC As New SqlDataAdapter(comandogridCPD)
        Dim TablaCPD As New DataTable()
        dataApaCC.Fill(TablaCPD)
        dataApaCC.Dispose()
        ' Count of all rows matched, not just this page's; it is printed under the list on the
        ' last page.
        Dim CANTREGISTROS1 As Integer = TablaCPD.Rows.Count()

        ' Uses the same filter as the select, so the rows it stamps with IMPRESO = '@' are the
        ' ones listed. Fill here only runs the update, and because it sits in PrintPage the update
        ' repeats on every page.
        Dim comandoFIJOmes As New SqlCommand("UPDATE RESTAURACION SET IMPRESO = '@'
                    FROM restauracion
                    WHERE (" & cadinacheck & ")  and (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND (IDCLIENTE = @cli " & AsignacionVariables.CadenaSublientes & ") AND 
                    (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro" & cadenaUbicaciones & "", miConexion)
        comandoFIJOmes.Parameters.AddWithValue("@fecha1", If(FECHAMAIL, ""))
        comandoFIJOmes.Parameters.AddWithValue("@fecha2", If(FECHAMAIL2, ""))
        comandoFIJOmes.Parameters.AddWithValue("@cli", If(CLI, ""))
        comandoFIJOmes.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        comandoFIJOmes.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dataApaImpreso As New SqlDataAdapter(comandoFIJOmes)
        Dim TablaImpreso As New DataTable()
        dataApaImpreso.Fill(TablaImpreso)
        dataApaImpreso.Dispose()
        miConexion.Dispose()
        ' z is the left origin for every column; headings sit at y 130 and each column is an
        ' offset from z.
        x = 30
        z = 30
        j = 170
        Dim ff1 As Date = System.DateTime.Now
        TextBox1CREM.Text = TextBox1CREM.Text.ToUpper
        TextBox4CREM.Text = TextBox4CREM.Text.ToUpper
        TextBox2CREM.Text = TextBox2CREM.Text.ToUpper
        Dim fuente8 As System.Drawing.Font = New System.Drawing.Font("arial", 6)
        Dim fuente10 As System.Drawing.Font = New System.Drawing.Font("arial", 18)
        Dim fuente12 As System.Drawing.Font = New System.Drawing.Font("arial", 10, System.Drawing.FontStyle.Bold)
        Dim fuente14 As System.Drawing.Font = New System.Drawing.Font("arial", 7)
        Dim fuente16 As System.Drawing.Font = New System.Drawing.Font("arial", 12, System.Drawing.FontStyle.Bold)
        Dim fuente18 As System.Drawing.Font = New System.Drawing.Font("arial", 8, System.Drawing.FontStyle.Bold)
        Dim fuente20 As System.Drawing.Font = New System.Drawing.Font("arial", 11, System.Drawing.FontStyle.Bold)
        Dim fuente22 As System.Drawing.Font = New System.Drawing.Font("arial", 9, System.Drawing.FontStyle.Bold)
        e.Graphics.DrawString(TextBox1CREM.Text, fuente10, Brushes.Black, 350, 40)
        e.Graphics.DrawString("Cliente: " & ClienteASacar, fuente16, Brushes.Black, 10, 100)
        e.Graphics.DrawString("Fecha", fuente12, Brushes.Black, (z - 5), 130)
        e.Graphics.DrawString("Trabajador", fuente12, Brushes.Black, (z + 80), 130)
        e.Graphics.DrawString("Categoria", fuente12, Brushes.Black, (z + 340), 130)
        e.Graphics.DrawString("Entada", fuente18, Brushes.Black, (z + 450), 130)
        e.Graphics.DrawString("Salida", fuente18, Brushes.Black, (z + 500), 130)
        e.Graphics.DrawString("Ubicación/Grupo", fuente12, Brushes.Black, (z + 560), 130)
        e.Graphics.DrawImage(PictureBox1.Image, 10, 10, 150, 75)
        ' Runs before the loop rewrites USUARIOTXT, so it uses whatever value earlier code or the
        ' previous page left there.
        AsignacionVariables.DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        ' Rows are drawn at y - 20, so the first lands at 155, just under the rule drawn at 150,
        ' and each row adds 20.
        y = 175
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 15, 150, 760, 150)

        ' posi1 is not reset here, so each page starts at the first row not yet printed.
        For i = posi1 To TablaCPD.Rows.Count - 1
            ' Same fixed-position cut as the pickers, rebuilding the start date as dd/MM/yyyy for
            ' the Fecha column.
            diasalt = Mid(Convert.ToString(TablaCPD.Rows(i)("fechainicio")), 1, 2)
            messalt = Mid(Convert.ToString(TablaCPD.Rows(i)("fechainicio")), 4, 2)
            anosalt = Mid(Convert.ToString(TablaCPD.Rows(i)("fechainicio")), 7, 4)
            AsignacionVariables.USUARIOTXT = diasalt + "/" + messalt + "/" + anosalt
            Dim b As DateTime
            ' When GRUPO is NULL, sal and grupo take the salon alone.
            If TablaCPD.Rows(i)("grupo") Is DBNull.Value = False Then
                Dim sal2folio As String = Trim(TablaCPD.Rows(i)("grupo"))
                If sal2folio = "" Then
                    sal = Trim(Convert.ToString(TablaCPD.Rows(i)("Salon")))
                    grupo = Trim(Convert.ToString(TablaCPD.Rows(i)("Salon")))
                Else
                    sal = Trim(Convert.ToString(TablaCPD.Rows(i)("Salon"))) & " - " & Trim(Convert.ToString(TablaCPD.Rows(i)("Grupo")))
                    grupo = Trim(Convert.ToString(TablaCPD.Rows(i)("Salon"))) & " - " & Trim(Convert.ToString(TablaCPD.Rows(i)("Grupo")))
                End If
            Else
                sal = Trim(Convert.ToString(TablaCPD.Rows(i)("Salon")))
                grupo = sal
            End If
            If CheckBox2CREM.Checked = True Then
                ' primeraFila = "1" blocks a break on the first row of each call, so every page
                ' prints at least one row. A break happens when a page has more than 12 rows or,
                ' with grouping checked, when the location/group changes. For example, the first
                ' page holds 13 rows (maspag 0 to 12 before the check). Later pages start at
                ' maspag = 1, so they hold 12.
                If (maspag > 12 Or grupo <> grupoAnterior) And Not primeraFila = "1" Then
                    ' A break ends the page before row i is drawn and without advancing posi1, so
                    ' row i opens the next page, where primeraFila lets it through.
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente18, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    grupoAnterior = grupo
                    ' The fonts are made anew on each page event, so they are released before this
                    ' early return.
                    LiberarFuentes(fuente8, fuente10, fuente12, fuente14, fuente16, fuente18, fuente20, fuente22)
                    Return
                Else
                    ' HasMorePages stays False after each drawn row, so if the loop runs to the
                    ' end the job finishes.
                    e.HasMorePages = False
                    maspag = maspag + 1
                    grupoAnterior = grupo
                    primeraFila = "2"
                End If
            Else
                ' Without grouping, only the row count forces a new page.
                If maspag > 12 And Not primeraFila = "1" Then
                    pag = pag + 1
                    e.Graphics.DrawString("Pagina: " & pag, fuente18, Brushes.Black, 600, 810)
                    maspag = 0
                    y = 200
                    e.HasMorePages = True
                    maspag = maspag + 1
                    LiberarFuentes(fuente8, fuente10, fuente12, fuente14, fuente16, fuente18, fuente20, fuente22)
                    Return
                Else
                    e.HasMorePages = False
                    maspag = maspag + 1
                    primeraFila = "2"
                End If
            End If
            e.Graphics.DrawString(TablaCPD.Rows(i)("TRABAJADOR"), fuente22, Brushes.Black, (z + 70), (y - 20))
            e.Graphics.DrawString(TablaCPD.Rows(i)("CATEGORIA"), fuente8, Brushes.Black, (z + 340), (y - 20))
            e.Graphics.DrawString(TablaCPD.Rows(i)("HORAENTRADA"), fuente22, Brushes.Black, (z + 450), (y - 20))
            e.Graphics.DrawString(TablaCPD.Rows(i)("HORASALIDA"), fuente22, Brushes.Black, (z + 500), (y - 20))
            ' CheckBox8 adds the DNI near the location column, 5 points lower than the rest of the
            ' row.
            If CheckBox8.Checked = True Then
                e.Graphics.DrawString(TablaCPD.Rows(i)("DNI"), fuente14, Brushes.Black, (z + 600), (y - 15))
            End If
            e.Graphics.DrawString(AsignacionVariables.USUARIOTXT, fuente22, Brushes.Black, (z - 10), (y - 20))
            e.Graphics.DrawString(sal, fuente8, Brushes.Black, (z + 560), (y - 20))
            y += 20
            posi1 += 1
            ' USUARIOTXT is moved on one day after each row. The next row overwrites it, so after
            ' the loop it holds the day after the last printed date.
            b = DateTime.Parse(AsignacionVariables.USUARIOTXT)
            AsignacionVariables.USUARIOTXT = b.AddDays(1).ToString("dd/MM/yyyy")
            sal2 = ""
        Next

        ' Reached only once every row has been drawn, so this is the final page.
        pag = pag + 1
        e.Graphics.DrawString(CANTREGISTROS1, fuente8, Brushes.Black, 40, (y + 20))

        ' Long observations are split into three lines: characters 1–130, 131–271 and 272–671. For
        ' example, 300 characters print as 130, 141 and 29.
        If Len(TextBox2CREM.Text) > 130 Then
            e.Graphics.DrawString("Observaciones: " & Mid(TextBox2CREM.Text, 1, 130), fuente18, Brushes.Black, 40, (y + 30))
            e.Graphics.DrawString(Mid(TextBox2CREM.Text, 131, 141), fuente18, Brushes.Black, 40, (y + 50))
            e.Graphics.DrawString(Mid(TextBox2CREM.Text, 272, 400), fuente18, Brushes.Black, 40, (y + 70))
            ' sal2 is cleared after each drawn row, so it is empty here whenever the loop drew at
            ' least one row.
            e.Graphics.DrawString("CPD/Cont: " & sal2, fuente12, Brushes.Black, 40, (y + 90))
        Else
            e.Graphics.DrawString("Observaciones: " & TextBox2CREM.Text, fuente18, Brushes.Black, 40, (y + 30))
            e.Graphics.DrawString("CPD/Cont: " & sal2, fuente12, Brushes.Black, 40, (y + 50))
        End If
        e.Graphics.DrawString("Pagina: " & pag, fuente18, Brushes.Black, 600, 810)
        ' Cleared only on the final page, so the location filter holds for every page of this job
        ' and has to be set again before the next one.
        AsignacionVariables.cadenaUbicaciones = ""
        LiberarFuentes(fuente8, fuente10, fuente12, fuente14, fuente16, fuente18, fuente20, fuente22)
    End Sub

    ''' <summary>
    ''' Disposes each font passed in, skipping Nothing entries, so each return path can release all
    ''' eight fonts in one call.
    ''' </summary>
    Private Sub LiberarFuentes(ParamArray fuentes() As System.Drawing.Font)
        For Each f As System.Drawing.Font In fuentes
            If f IsNot Nothing Then f.Dispose()
        Next
    End Sub

End Class
