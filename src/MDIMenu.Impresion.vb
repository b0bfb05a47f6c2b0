' Prints a per-client attendance report for daily-contract staff, one page per call of
' PrintDocument1's PrintPage event. Each call reruns the same query, filtered by the client,
' company, centre and date held in the fields mailcliente, mailempresa, mailcentro and
' FechaSalida2. It resumes at row posi1, which persists across calls together with the counters
' maspag and pag. A page ends when a row's location label changes or the row count passes its
' limit, and that row is held over for the next call. These counters are not reset here, so each
' print job depends on their starting values.
Imports BelteLio.AsignacionVariables
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class MDIMenu
    Inherits Form

    ''' <summary>
    ''' Filter values for the query; they are untyped, so each is converted to a string when bound
    ''' as a parameter.
    ''' </summary>
    Dim mailcliente
    Dim mailempresa
    Dim mailcentro
    ''' <summary>
    ''' The loop index is a field, so it keeps its last value between calls.
    ''' </summary>
    Dim i As Integer
    Dim y As Integer
    Dim z As Integer
    Dim x As Integer
    Dim j As Integer
    ''' <summary>
    ''' Location label of the current row: the salon alone, or the salon and group joined by " - ".
    ''' </summary>
    Dim sal As String
    Dim sal2 As String
    ''' <summary>
    ''' Bound to FECHAINICIO, and also the first date printed in the date column of every page.
    ''' </summary>
    Dim FechaSalida2 As String

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim SalonAsacarNOMBRE As String = ""
        Dim SalonAsacarNOMBRE2 As String = ""
        ' Marks that no row has been printed on this page yet, which disables the page-break test
        ' for the first row so a page is never left empty.
        Dim NUEVO = "1"

        Dim DAOConexion As New SqlConnection(CadenaConexionPrivavia)
        DAOConexion.Open()

        ' The rows are fetched again on every page, so the result must stay the same between pages
        ' for posi1 to point at the intended row.
        Dim daoComando As New SqlCommand("SELECT TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADAREAL, HORASALIDAREAL, " &
                                                "RTRIM(CLIENTE) AS CLIENTE, horas2 " &
                        "FROM restauracion
                        WHERE (IDCLIENTE = @IDCLIENTE) AND OKENTRADA = 'S' AND
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @EMPRESA AND CENTRO = @CENTRO AND FECHAINICIO = @FECHAINICIO 
                        ORDER BY TRABAJADOR", DAOConexion)
        daoComando.Parameters.AddWithValue("@IDCLIENTE", Convert.ToString(mailcliente))
        daoComando.Parameters.AddWithValue("@EMPRESA", Convert.ToString(mailempresa))
        daoComando.Parameters.AddWithValue("@CENTRO", Convert.ToString(mailcentro))
        daoComando.Parameters.AddWithValue("@FECHAINICIO", FechaSalida2)

        Dim lector As SqlDataAdapter = New SqlDataAdapter(daoComando)
        Dim TABLA As DataTable = New DataTable

        lector.Fill(TABLA)
        daoComando.Dispose()
        DAOConexion.Dispose()

        ' An empty result draws nothing and leaves HasMorePages False, which ends the job.
        If TABLA.Rows.Count = 0 Then
            Exit Sub
        End If

        lector.Dispose()

        ' z is the left edge that every heading and row column is offset from.
        x = 30
        z = 30

        j = 170

        ClienteASacar = Convert.ToString(TABLA.Rows(i)("CLIENTE"))

        Dim FechaHoraActual As DateTime
        FechaHoraActual = DateTime.Now

        Dim times As New Font("arial", 6)
        Dim times2 As New Font("arial", 18)
        Dim times3 As New Font("arial", 10, FontStyle.Bold)
        Dim times5 As New Font("arial", 7)

        Dim times6 As New Font("arial", 12, FontStyle.Bold)
        Dim times7 As New Font("arial", 8, FontStyle.Bold)
        Dim times8 As New Font("arial", 11, FontStyle.Bold)
        Dim times9 As New Font("arial", 10)

        e.Graphics.DrawString("Cliente: " & ClienteASacar, times6, Brushes.Black, 10, 100)

        e.Graphics.DrawString("Fecha", times3, Brushes.Black, z - 5, 130)
        e.Graphics.DrawString("Trabajador", times3, Brushes.Black, z + 80, 130)
        e.Graphics.DrawString("Categoria", times3, Brushes.Black, z + 340, 130)

        e.Graphics.DrawString("Entada", times7, Brushes.Black, z + 450, 130)
        e.Graphics.DrawString("Salida", times7, Brushes.Black, z + 500, 130)
        e.Graphics.DrawString("Horas", times7, Brushes.Black, z + 550, 130)

        e.Graphics.DrawString("Ubicación/Grupo", times3, Brushes.Black, z + 600, 130)

        USUARIOTXT = FechaSalida2
        ' Row text is drawn at y - 20, so the first row lands at 155, just under the rule at 150,
        ' and each later row is 20 points lower.
        y = 175

        e.Graphics.DrawLine(Pens.Black, 15, 150, 760, 150)

        ' Starting at posi1 lets each page continue where the previous page stopped.
        For i = posi1 To TABLA.Rows.Count - 1

            ' When grupo is null, sal and SalonAsacarNOMBRE take the salon alone.
            If Not (TABLA.Rows(i)("grupo") Is DBNull.Value) Then
                'si el grupo tiene datos, se lo asignamos a la variable sal y es con el que se va a tratar
                'de lo contrario le asignamos el salón
                Dim grp = Trim(TABLA.Rows(i)("grupo"))

                If grp = "" Then
                    sal = Trim(Convert.ToString(TABLA.Rows(i)("Salon")))
                    SalonAsacarNOMBRE = Trim(Convert.ToString(TABLA.Rows(i)("Salon")))
                Else
                    sal = Trim(Convert.ToString(TABLA.Rows(i)("Salon"))) & " - " &
                         Trim(Convert.ToString(TABLA.Rows(i)("Grupo")))
                    SalonAsacarNOMBRE = Trim(Convert.ToString(TABLA.Rows(i)("Salon"))) & " - " & Trim(Convert.ToString(TABLA.Rows(i)("Grupo")))
                End If

            Else
                sal = Trim(Convert.ToString(TABLA.Rows(i)("Salon")))
                SalonAsacarNOMBRE = Trim(Convert.ToString(TABLA.Rows(i)("Salon")))
            End If

            ' Worked count: if maspag is 0 when the first page starts, rows 1 to 13 print, and the
            ' 14th finds maspag at 13 and breaks. The break leaves maspag at 1, so later pages
            ' hold 12 rows. A change of location also breaks, but never on a page's first row.
            If (maspag > 12 Or Not (SalonAsacarNOMBRE = SalonAsacarNOMBRE2)) And Not (NUEVO = "1") Then

                ' posi1 is not advanced on a break, so the row that caused it prints first on the
                ' next page.
                pag = pag + 1

                e.Graphics.DrawString("Pagina: " & pag, times7, Brushes.Black, 600, 810)

                maspag = 0
                y = 200
                e.HasMorePages = True

                maspag = maspag + 1
                SalonAsacarNOMBRE2 = SalonAsacarNOMBRE

                times.Dispose() : times2.Dispose() : times3.Dispose() : times5.Dispose() : times6.Dispose() : times7.Dispose() : times8.Dispose() : times9.Dispose()
                Exit Sub
            Else
                e.HasMorePages = False
            End If

            maspag = maspag + 1

            SalonAsacarNOMBRE2 = SalonAsacarNOMBRE

            NUEVO = "2"

            e.Graphics.DrawString(TABLA.Rows(i)("TRABAJADOR"), times9, Brushes.Black, z + 70, y - 20)
            e.Graphics.DrawString(TABLA.Rows(i)("CATEGORIA"), times, Brushes.Black, z + 340, y - 20)

            If Not (TABLA.Rows(i)("HORAENTRADAREAL") Is DBNull.Value) Then
                e.Graphics.DrawString(TABLA.Rows(i)("HORAENTRADAREAL"), times9, Brushes.Black, z + 450, y - 20) 'ENTRADA REAL
            End If

            If Not (TABLA.Rows(i)("HORASALIDAREAL") Is DBNull.Value) Then
                e.Graphics.DrawString(TABLA.Rows(i)("HORASALIDAREAL"), times9, Brushes.Black, z + 500, y - 20) 'SALIDA REAL
            End If

            e.Graphics.DrawString(TABLA.Rows(i)("horas2"), times9, Brushes.Black, z + 550, y - 20)

            e.Graphics.DrawString(USUARIOTXT, times9, Brushes.Black, z - 10, y - 20)
            e.Graphics.DrawString(sal, times, Brushes.Black, z + 600, y - 20)

            y += 20

            ' Advancing posi1 once per printed row records progress for the next PrintPage call.
            posi1 = posi1 + 1

            ' The date column gains one day per printed row and starts again from FechaSalida2 on
            ' each page; DateTime.Parse reads USUARIOTXT with the current culture.
            Dim numero = DateTime.Parse(USUARIOTXT)
            USUARIOTXT = numero.AddDays(1).ToString("dd/MM/yyyy")

            sal2 = ""
        Next

        ' Reached only after the last row is printed; HasMorePages is still False from that row's
        ' check, so this is the final page.
        pag = pag + 1
        e.Graphics.DrawString("Pagina: " & pag, times7, Brushes.Black, 600, 810)
        times.Dispose() : times2.Dispose() : times3.Dispose() : times5.Dispose() : times6.Dispose() : times7.Dispose() : times8.Dispose() : times9.Dispose()

    End Sub
End Class
