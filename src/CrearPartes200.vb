' Prints a sign-in sheet for the workers returned by a fixed query on the restauracion table.
' Button1_Click picks a printer and starts the job. PrintPage then runs once per sheet: it re-runs
' the query each time, draws a header, and draws rows starting at posi1. It stops the sheet after
' twelve rows, or when the salon/group of the next row differs from the row before it. The fields
' pag, maspag, posi1 and i carry state from one page event to the next within a print job.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Public Class CrearPartes200

    Dim ClienteASacar As String = ""
    ''' <summary>
    ''' maspag counts rows drawn on the current sheet, plus one, so it starts at 1 and the sheet
    ''' breaks when it passes 12.
    ''' </summary>
    Dim cuenta As Integer = 0, maspag As Integer = 1
    Dim pag As Integer = 0, i As Integer, y As Integer, z As Integer, x As Integer, j As Integer
    Dim sal As String, sal2 As String
    ''' <summary>
    ''' posi1 is the index of the next row still to be printed; it only grows, so each page resumes
    ''' where the previous one stopped.
    ''' </summary>
    Dim posi1 As Integer = 0
    Dim sELECpEDIDO As Integer = 0
    Dim FechaTra As String = ""
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim diasalt, messalt, anosalt

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Cancelling the dialog returns without printing and leaves the form open.
        If PrintDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' For the PDF writer, fresh PrinterSettings are built with PrintToFile set; any other
        ' printer uses the dialog's settings as they stand.
        If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then

            Dim pkSettings As New PrinterSettings()
            pkSettings.PrinterName = "CutePDF Writer"
            PrintDocument1.PrinterSettings = pkSettings
            PrintDocument1.PrinterSettings.PrintToFile = True
            PrintDocument1.Print()

        Else
            PrintDocument1.Print()
        End If
        ' Print runs every PrintPage event before returning, so the form closes only after the
        ' whole job has been produced.
        Me.Close()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' These Mid positions take day (1-2), month (4-5) and year (7-10) only when the picker's
        ' date converts to text as dd/MM/yyyy.
        Dim dia1txt As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim mes1txt As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim ano1txt As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim USUARIOTXT As String = dia1txt & "/" & mes1txt & "/" & ano1txt
        AsignacionVariables.FECHAMAIL = dia1txt & "/" & mes1txt & "/" & ano1txt
        Dim Grupo2 As String = ""
        Dim Grupo3 As String = ""
        Dim muestro As String = "1"
        Dim Fuente5 As Font
        Dim Fuente As Font
        Dim Fuente1 As Font
        Dim Fuente4 As Font
        Dim Fuente2 As Font
        Dim Fuente6 As Font
        Dim Fuente7 As Font
        Dim CONECCLIENTE As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        CONECCLIENTE.Open()
        ' This is the text a DataRowView gives when converted to a string, so NEXO holds no real
        ' selection; the job stops before querying.
        If AsignacionVariables.NEXO = "System.Data.DataRowView" Then
            MsgBox("Selecciona una peticion")
            CONECCLIENTE.Dispose()
            Exit Sub
        End If
        ' The sort order decides both the printed order and where group breaks happen. Rows are
        ' sorted by date first, so one salon/group can appear in several separate runs, and each
        ' change starts a new sheet.
        Dim dtopedido2 As New SqlCommand("SELECT CPD, TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA, HORASALIDA, RTRIM(CLIENTE) AS CLIENTE, horas, fechainicio, 
                        IDTRABAJADOR,fechafin
                        FROM restauracion
                        WHERE nexo = '100010196' and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                        ORDER BY fechainicio,HORAENTRADA, TRABAJADOR", CONECCLIENTE)
        Dim DTEANDRES As New SqlDataAdapter(dtopedido2)
        Dim dtpedido As New DataTable
        DTEANDRES.Fill(dtpedido)
        DTEANDRES.Dispose()
        CONECCLIENTE.Dispose()
        ' With no rows nothing is drawn and HasMorePages keeps its default of False, so the job
        ' ends with a blank page.
        If dtpedido.Rows.Count = 0 Then Exit Sub
        Dim peo As Integer = dtpedido.Rows.Count
        x = 30
        z = 30
        j = 170
        ' i is a field: it is 0 on the first page and, on later pages, the row where the previous
        ' page stopped, so each page header uses the salon and group of its first row. An empty
        ' result ends the job before this point.
        Dim gruposalon As String = Trim(dtpedido.Rows(i)("grupo"))
        sal = Trim(Convert.ToString(dtpedido.Rows(i)("Salon")))

        Dim dia0 = DateTime.Now
        Dim DiasSemana As String = Format(DateTimePicker1.Value, "dddd")
        DiasSemana = DiasSemana.ToUpper
        Dim FechaMail2 As String = DiasSemana & " " & AsignacionVariables.FECHAMAIL

        Fuente1 = New Font("arial", 6)
        Fuente = New Font("arial", 18)
        Fuente2 = New Font("arial", 10, FontStyle.Bold)
        Fuente4 = New Font("arial", 7)
        Fuente5 = New Font("arial", 12, FontStyle.Bold)
        Fuente6 = New Font("arial", 8, FontStyle.Bold)
        Fuente7 = New Font("arial", 11, FontStyle.Bold)

        e.Graphics.DrawString("HOTEL LORLENIA CASTILLA", Fuente5, Brushes.Black, 10, 20)
        e.Graphics.DrawImage(PictureBox1.Image, 10, 50, 150, 75)

        e.Graphics.DrawString("Fecha: " & FechaMail2, Fuente2, Brushes.Black, 10, 145)

        e.Graphics.DrawString("DEPARTAMENTO: " & ClienteASacar, Fuente5, Brushes.Black, 100, 170)
        e.Graphics.DrawString("SALON " & sal & "GRUPO " & gruposalon, Fuente5, Brushes.Black, 100, 195)

        ' pag counts the pages already finished, so this sheet is pag + 1.
        e.Graphics.DrawString("HOJA: " & (pag + 1), Fuente5, Brushes.Black, 350, 140)

        e.Graphics.DrawString("Nº", Fuente1, Brushes.Black, z - 5, 250)
        e.Graphics.DrawString("TRABAJADOR", Fuente1, Brushes.Black, z + 100, 250)
        e.Graphics.DrawString("HORA ENTRADA", Fuente1, Brushes.Black, z + 200, 250)
        e.Graphics.DrawString("HORA SALIDA", Fuente1, Brushes.Black, z + 250, 250)
        e.Graphics.DrawString("TOTAL", Fuente1, Brushes.Black, z + 300, 250)
        e.Graphics.DrawString("AMPLIACION", Fuente1, Brushes.Black, z + 350, 250)
        e.Graphics.DrawString("TOTAL HORAS", Fuente1, Brushes.Black, z + 400, 250)
        e.Graphics.DrawString("FIRMA TRABAJADOR", Fuente1, Brushes.Black, z + 480, 250)
        e.Graphics.DrawString("FIRMA RESPONSABLE", Fuente1, Brushes.Black, z + 550, 250)


        ' This builds the "salon - group" label from the header row, or just the salon when the
        ' group is blank.
        If Not dtpedido.Rows(i)("grupo") Is DBNull.Value Then
            If gruposalon = "" Then
                Grupo2 = Trim(Convert.ToString(dtpedido.Rows(i)("Salon")))
            Else
                sal = Trim(Convert.ToString(dtpedido.Rows(i)("Salon"))) + " - " + Trim(Convert.ToString(dtpedido.Rows(i)("Grupo")))
                Grupo2 = Trim(Convert.ToString(dtpedido.Rows(i)("Salon"))) & " - " & Trim(Convert.ToString(dtpedido.Rows(i)("Grupo")))
            End If
        End If
        Dim dia8 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechainicio")), 1, 2)
        Dim mes8 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechainicio")), 4, 2)
        Dim ano8 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechainicio")), 7, 4)
        AsignacionVariables.USUARIOTXT = dia8 & "/" & mes8 & "/" & ano8
        Dim dia9 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechafin")), 1, 2)
        Dim mes9 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechafin")), 4, 2)
        Dim ano9 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechafin")), 7, 4)
        AsignacionVariables.USUARIOTXT2 = dia9 & "/" & mes9 & "/" & ano9
        ' This is the whole-day gap between the first row's start and end dates, e.g. a start on
        ' day 1 and an end on day 4 of one month gives 3.
        AsignacionVariables.DiasSemanal = DateDiff("d", AsignacionVariables.USUARIOTXT, AsignacionVariables.USUARIOTXT2)

        y = 300
        e.Graphics.DrawLine(Pens.Black, 15, 250, 800, 250)

        ' The loop starts from posi1, not from 0, so rows already printed on earlier sheets are
        ' skipped.
        For i = posi1 To dtpedido.Rows.Count - 1

            ' The same label rule as the header is applied to every row: null group gives "",
            ' blank group gives the salon alone, otherwise "salon - group".
            Dim grupoFila As String = Trim(Convert.ToString(dtpedido.Rows(i)("Grupo")))
            If dtpedido.Rows(i)("grupo") Is DBNull.Value Then
                Grupo2 = ""
            ElseIf grupoFila = "" Then
                Grupo2 = Trim(Convert.ToString(dtpedido.Rows(i)("Salon")))
            Else
                Grupo2 = Trim(Convert.ToString(dtpedido.Rows(i)("Salon"))) & " - " & grupoFila
            End If

            ' Grupo3 and muestro are locals, so on each new sheet the first row never triggers a
            ' break. Example: after twelve rows maspag is 13. The thirteenth row then ends the
            ' sheet without being drawn and without advancing posi1, so it becomes the first row
            ' of the next sheet.
            If (maspag > 12 Or (Grupo2 <> Grupo3)) And muestro <> "1" Then
                pag = pag + 1
                e.Graphics.DrawString("Pagina: " & pag, Fuente6, Brushes.Black, 50, 800)
                ' Resetting to 0 and adding 1 leaves maspag at 1 for the next sheet, the same
                ' start value the first sheet had.
                maspag = 0
                y = 200
                e.HasMorePages = True
                maspag = maspag + 1
                Grupo3 = Grupo2
                ' The fonts are created anew on every page event, so they are released here before
                ' leaving early.
                Fuente1.Dispose() : Fuente.Dispose() : Fuente2.Dispose() : Fuente4.Dispose() : Fuente5.Dispose() : Fuente6.Dispose() : Fuente7.Dispose()
                Exit Sub
            End If

            ' This is cleared on every drawn row, so if the loop runs out of rows the job ends
            ' after this sheet.
            e.HasMorePages = False
            maspag = maspag + 1
            Grupo3 = Grupo2
            muestro = "2"

            Dim dia10 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechainicio")), 1, 2)
            Dim mes10 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechainicio")), 4, 2)
            Dim ano10 As String = Mid(Convert.ToString(dtpedido.Rows(i)("fechainicio")), 7, 4)
            AsignacionVariables.USUARIOTXT = dia10 & "/" & mes10 & "/" & ano10
            e.Graphics.DrawString(dtpedido.Rows(i)("TRABAJADOR"), Fuente7, Brushes.Black, z + 100, y - 20)
            e.Graphics.DrawString(dtpedido.Rows(i)("HORAENTRADA"), Fuente5, Brushes.Black, z + 200, y - 24)
            e.Graphics.DrawString(dtpedido.Rows(i)("HORASALIDA"), Fuente5, Brushes.Black, z + 250, y - 24)
            ' Each row is a 50-unit band ending at y. The rectangle is the signature box, and the
            ' vertical lines separate the columns of the header at y = 250.
            e.Graphics.DrawRectangle(Pens.Black, z + 500, y - 50, 125, 50)
            e.Graphics.DrawLine(Pens.Black, 15, y, 600, y)
            e.Graphics.DrawLine(Pens.Black, z + 450, y, z + 450, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 500, y, z + 500, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 98, y, z + 98, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 200, y, z + 200, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 250, y, z + 250, y - 50)
            e.Graphics.DrawLine(Pens.Black, z + 300, y, z + 300, y - 50)
            e.Graphics.DrawLine(Pens.Black, z - 15, y, z - 15, y - 50)

            y = y + 50
            posi1 = posi1 + 1
            ' DateTime.Parse reads the text with the current culture, then the date is moved
            ' forward one day and stored back as dd/MM/yyyy.
            Dim dt3 As DateTime = DateTime.Parse(AsignacionVariables.USUARIOTXT)
            AsignacionVariables.USUARIOTXT = dt3.AddDays(1).ToString("dd/MM/yyyy")
            sal2 = ""

        Next

        ' This counts the last sheet, which is the one that leaves the loop normally.
        pag = pag + 1
        ' sal2 joins the first row's CPD, or the fixed prefix when CPD is null or blank, with that
        ' row's IDTRABAJADOR.
        If Not dtpedido.Rows(0)("CPD") Is DBNull.Value Then
            Dim solicita2 As String = Trim(Convert.ToString(dtpedido.Rows(0)("CPD")))

            If solicita2 = "" Then
                sal2 = "38315678" & "-" & Convert.ToString(dtpedido.Rows(0)("IDTRABAJADOR"))
            Else
                sal2 = Trim(Convert.ToString(dtpedido.Rows(0)("CPD"))) & "-" & Convert.ToString(dtpedido.Rows(0)("IDTRABAJADOR"))
            End If
        Else
            sal2 = "38315678" & "-" & Convert.ToString(dtpedido.Rows(0)("IDTRABAJADOR"))
        End If
        ' peo is the row count of the whole query, not of this sheet, and it is printed under the
        ' last row drawn.
        e.Graphics.DrawString(peo, Fuente1, Brushes.Black, 40, y + 20)


        e.Graphics.DrawString("OBSERVACIONES: ", Fuente6, Brushes.Black, 40, y + 30)
        e.Graphics.DrawString("FIRMA DEL RESPONSABLE: ", Fuente2, Brushes.Black, 40, y + 50)

        ' This footer uses the pag value incremented above, so it matches the "HOJA" number in
        ' this sheet's header.
        e.Graphics.DrawString("Pagina: " & pag, Fuente6, Brushes.Black, 100, 810)
        Fuente1.Dispose() : Fuente.Dispose() : Fuente2.Dispose() : Fuente4.Dispose() : Fuente5.Dispose() : Fuente6.Dispose() : Fuente7.Dispose()
    End Sub
End Class
