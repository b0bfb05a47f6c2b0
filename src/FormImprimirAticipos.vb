' Loads the current month's advance records from AGENDA into the grid when the form opens, then
' prints the grid's rows as plain text lines through a print preview. Month and year are cut from
' the current date's text and passed as query parameters. The filaImpresa field carries the
' printing position from one page to the next, and Button1 sets it back to zero before each
' preview.
Imports System.Data.SqlClient

''' <summary>
''' The advances of the current month (VerCitas's "Imprimir Listado mes actual"), all companies,
''' listed and printed a row per line.
''' </summary>
Public Class FormImprimirAticipos

    ''' <summary>
    ''' Index of the next grid row to print; it persists between PrintPage calls so each page
    ''' resumes where the previous one stopped.
    ''' </summary>
    Private filaImpresa As Integer = 0

    Private Sub FormImprimirAticipos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Same month and year test as VerCitas's company buttons: characters 5 and 6 of FECHACITA,
        ' then its first four.
        Dim dtmMes As String = Mid(Date.Now, 4, 2)
        Dim ConectarPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim Cmd1 As New SqlCommand("SELECT FECHACITA, codigotti, TRABAJADOR, ANTICIPOCANTIDAD, ANTICIPOACEPTADO, ANTICIPORECHAZADO, EMPRESA, IDAGENDA
                                    FROM AGENDA where PAPELESPAROBSERVA = 'Anticipo' AND SUBSTRING(FECHACITA,5,2) = @Mes AND SUBSTRING(FECHACITA,1,4) = @Ano order by EMPRESA, FECHACITA", ConectarPrivavia)
        Cmd1.Parameters.AddWithValue("@Mes", dtmMes)
        Cmd1.Parameters.AddWithValue("@Ano", Mid(Date.Now, 7, 4))
        Dim da As New SqlDataAdapter(Cmd1)
        Dim Tabla As New DataTable
        Try
            da.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se han podido listar los anticipos" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' Column indexes below follow the SELECT column order.
        DataGridView1.DataSource = Tabla
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(1).HeaderText = "SYDANIA"
        DataGridView1.Columns(2).HeaderText = "Trabajador"
        DataGridView1.Columns(2).Width = 250
        DataGridView1.Columns(3).HeaderText = "Cantidad"
        DataGridView1.Columns(4).HeaderText = "Acep."
        DataGridView1.Columns(5).HeaderText = "Rechz"
        DataGridView1.Columns(6).HeaderText = "Empresa"
        DataGridView1.Columns(7).HeaderText = "ID"
        For index = 0 To 7
            DataGridView1.Columns.Item(index).HeaderCell.Style.BackColor = Color.Orange
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Starts the preview at row 0 even if an earlier print stopped part-way.
        filaImpresa = 0
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' One line per advance; HasMorePages asks for another page while rows remain.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim letra As New Font("Arial", 9)
        Dim y As Single = e.MarginBounds.Top
        ' Characters 4-10 of the date text give "MM/yyyy" under the dd/MM/yyyy layout.
        e.Graphics.DrawString("Anticipos del mes " & Mid(Date.Now, 4, 7), New Font("Arial", 12, FontStyle.Bold), Brushes.Black, e.MarginBounds.Left, y)
        y += 30
        While filaImpresa < DataGridView1.Rows.Count
            Dim fila As DataGridViewRow = DataGridView1.Rows(filaImpresa)
            Dim linea As String = ""
            For Each celda As DataGridViewCell In fila.Cells
                linea = linea & Trim(Convert.ToString(celda.Value)) & "   "
            Next
            e.Graphics.DrawString(linea, letra, Brushes.Black, e.MarginBounds.Left, y)
            y += letra.GetHeight(e.Graphics) + 4
            filaImpresa += 1
            ' The check comes after drawing, so the last row on a page may cross the bottom
            ' margin. With 50 rows and 40 per page, the second page starts at row 40.
            If y > e.MarginBounds.Bottom Then
                e.HasMorePages = filaImpresa < DataGridView1.Rows.Count
                Exit Sub
            End If
        End While
        e.HasMorePages = False
        ' Resetting lets a later print from the preview start again at the first row.
        filaImpresa = 0
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
