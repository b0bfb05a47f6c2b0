' Lists a worker's uniform items that have not been returned for the current company, and lets the
' user mark one as returned. On load it fills the text boxes, sets emp from EMPRESA, queries
' UNIFORMES and adds an image button column to the grid. Clicking a button cell stores the row's
' id and garment in shared fields and asks for confirmation. It can then print a return receipt
' through PrintDocument1 before updating the row. The print handler reads PRENDA and the grid's
' current row, so it relies on the click handler having set them just before.
Imports System.Data.SqlClient
Public Class DevolverUniforme

    Dim BotConfirma As New DataGridViewImageColumn
    Dim FechaSalida2 As String
    Dim Fechaent As String
    Dim PRENDA As String
    Dim HOTEL As String
    Dim CONTRATO As String
    Dim sexo As String
    Dim TALLA As String
    Dim FECHADEV As String = ""

    Private Sub DevolverUniforme_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = TRABAJADOR
        TextBox4.Text = CodigoSYDANIA
        Dim Dia As String
        Dim Mes As String
        Dim Año As String
        ' Mid converts Date.Now to text in the current culture, so these offsets assume a layout
        ' like dd/MM/yyyy hh:mm:ss. Characters 1–2 give the day, 4–5 the month and 7–10 the year.
        Dia = Mid(Date.Now, 1, 2)
        Mes = Mid(Date.Now, 4, 2)
        Año = Mid(Date.Now, 7, 4)

        ' Any EMPRESA value other than these four leaves emp unchanged.
        Select Case EMPRESA
            Case "ETT"
                emp = "1"
            Case "OUT"
                emp = "3"
            Case "ALD"
                emp = "5"
            Case "RIA"
                emp = "6"
        End Select


        ' Built day-first here, while the click handler rebuilds the same field year-first.
        FechaSalida2 = Dia & "/" & Mes & "/" & Año


        BotConfirma.Name = "BdEVOLVER"
        BotConfirma.HeaderText = "D"
        BotConfirma.Width = 20
        BotConfirma.Image = My.Resources.Resources.OK2

        ''CARGAMOS DATAGRID1
        Using sqlcon As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        sqlcon.Open()
        ' Only rows with DEVOLUCIONTRAJE still NULL are listed. CALZADO rows appear only when
        ' their delivery date equals @fecha, while other garments appear whatever their date.
        Dim sqlcmd1 As SqlCommand = New SqlCommand("SELECT IDENTREGA, PRENDA, FECHAENTREGA, EMPLEADO, CONTRATO, HOTEL, TALLA, PRECIO, NOMINA, OBSEVACIONES 
                                   FROM uniformes where numss = @numss and empresa = @empresa And DEVOLUCIONTRAJE IS NULL and 
                                    ((prenda = 'CALZADO' AND convert(date,FECHAENTREGA) = @fecha) or 
                                    (prenda <> 'CALZADO' ))", sqlcon)
        ' A Nothing NumSS is sent as an empty string, so the query returns no rows instead of
        ' failing on a missing parameter value.
        sqlcmd1.Parameters.AddWithValue("@numss", If(NumSS, ""))
        sqlcmd1.Parameters.AddWithValue("@empresa", Trim(EMPRESA))
        sqlcmd1.Parameters.AddWithValue("@fecha", FechaSalida2)
        Dim sqlda1 As SqlDataAdapter = New SqlDataAdapter(sqlcmd1)
        Dim dt22 As DataTable = New DataTable
        sqlda1.Fill(dt22)
        Me.DataGridView1.DataSource = dt22

        ' These indexes follow the SELECT column order. Index 9 is OBSEVACIONES until the button
        ' column is inserted.
        DataGridView1.Columns(0).HeaderText = "ID"
        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).HeaderText = "Prenda"
        DataGridView1.Columns(1).Width = 160
        DataGridView1.Columns(2).HeaderText = "Fecha"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Por"
        DataGridView1.Columns(3).Width = 160
        DataGridView1.Columns(4).HeaderText = "Contrato"
        DataGridView1.Columns(4).Width = 150
        DataGridView1.Columns(5).HeaderText = "Hotel"
        DataGridView1.Columns(5).Width = 160
        DataGridView1.Columns(6).HeaderText = "Talla"
        DataGridView1.Columns(6).Width = 50
        DataGridView1.Columns(7).HeaderText = "Precio"
        DataGridView1.Columns(7).Width = 80
        DataGridView1.Columns(8).HeaderText = "Nomina"
        DataGridView1.Columns(8).Width = 60

        ' Inserting at 9 shifts Observaciones to index 10, which is why the next lines use 10 and
        ' CellClick tests for column 9.
        DataGridView1.Columns.Insert(9, BotConfirma)

        DataGridView1.Columns(10).HeaderText = "Observaciones"
        DataGridView1.Columns(10).Width = 250

        sqlcon.Close()
        End Using

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' RowIndex >= 0 ignores clicks on the column header.
        If e.ColumnIndex = 9 AndAlso e.RowIndex >= 0 Then

            ' The values come from CurrentRow, which is the clicked row after a cell click.
            ' Cadena1 keeps the IDENTREGA for the UPDATE below.
            Cadena1 = Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value)
            PRENDA = Convert.ToString(DataGridView1.CurrentRow.Cells(1).Value)
            Dim Dia As String
            Dim Mes As String
            Dim Año As String
            Dia = Mid(Date.Now, 1, 2)
            Mes = Mid(Date.Now, 4, 2)
            Año = Mid(Date.Now, 7, 4)
            FechaSalida2 = Año & "/" & Mes & "/" & Dia


            Dim Mens As String
            Mens = "¿Estas seguro de devolver este uniforme?"
            Dim respuesta As MsgBoxResult
            Dim respuesta1 As MsgBoxResult
            respuesta = MsgBox(Mens,
                MsgBoxStyle.YesNo)
            If respuesta = MsgBoxResult.Yes Then

                respuesta1 = MsgBox("¿QUIERES IMPRIMIR EL INFORME DE DEVOLUCION?", MsgBoxStyle.YesNo, "¿ESTA SEGUR@?")
                If respuesta1 = MsgBoxResult.Yes Then
                    ' Print raises PrintPage synchronously, so the receipt uses the PRENDA just
                    ' read and is produced before the database row changes.
                    PrintDocument1.DefaultPageSettings.Landscape = True
                    PrintDocument1.Print()

                End If


                Using sqlcon As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
                sqlcon.Open()
                ' Setting DEVOLUCIONTRAJE to 'S' removes the item from the load query's results.
                ' The grid is not reloaded here, so the row stays visible until the form is opened
                ' again.
                Dim sqlcmd1 As SqlCommand = New SqlCommand("update UNIFORMES
                                    set DEVOLUCIONTRAJE = 'S', DEVUELTOA = @devueltoa, FECHADEVOLUCION = @fechadevolucion
                                    from UNIFORMES
                                    where IDENTREGA = @identrega", sqlcon)
                sqlcmd1.Parameters.AddWithValue("@devueltoa", If(NOMBREACCESO, ""))
                ' The return date is sent as the culture-formatted text of the current date and
                ' time.
                sqlcmd1.Parameters.AddWithValue("@fechadevolucion", CStr(Date.Now))
                sqlcmd1.Parameters.AddWithValue("@identrega", If(Cadena1, ""))
                Dim sqlda1 As SqlDataAdapter = New SqlDataAdapter(sqlcmd1)
                Dim dt33 As DataTable = New DataTable
                ' Fill is what executes the UPDATE. It returns no result set, so dt33 stays empty.
                sqlda1.Fill(dt33)

                sqlcon.Close()
                End Using

                MsgBox("Uniforme devuelto", MsgBoxStyle.OkOnly)
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Close()

    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Column 2 is FECHAENTREGA, so FECHADEV is the delivery date that appears in the deposit
        ' sentence. Fechaent receives the current date and time as text and is printed as the
        ' return date.
        FECHADEV = Convert.ToString(DataGridView1.CurrentRow.Cells(2).Value)
        Fechaent = Date.Now


        ' The Using block disposes all four fonts after drawing. NumSS is drawn in the a39n font
        ' at size 30.
        Using fuentetexto As New Font("arial", 10),
            fuentebarras As New Font("a39n", 30),
            fuentetextoBold As New Font("arial", 10, FontStyle.Bold),
            fuentetextoBold1 As New Font("arial", 15)
        ' Every element is drawn twice, with x shifted by about 580–600. This gives two identical
        ' copies side by side on the landscape page set before Print.
        e.Graphics.DrawString(NumSS, fuentebarras, Brushes.Black, 20, 35)
        e.Graphics.DrawString(NumSS, fuentebarras, Brushes.Black, 600, 35)
        e.Graphics.DrawString("FECHA DEVOLUCIÓN: " & Fechaent, fuentetexto, Brushes.Black, 22, 75)
        e.Graphics.DrawString("FECHA DEVOLUCIÓN: " & Fechaent, fuentetexto, Brushes.Black, 605, 75)
        e.Graphics.DrawString("TRABAJADOR: " & TRABAJADOR, fuentetextoBold, Brushes.Black, 22, 110)
        e.Graphics.DrawString("TRABAJADOR: " & TRABAJADOR, fuentetextoBold, Brushes.Black, 605, 110)
        e.Graphics.DrawString("PRENDA DEVUELTA: " & PRENDA, fuentetexto, Brushes.Black, 22, 130)
        e.Graphics.DrawString("PRENDA DEVUELTA: " & PRENDA, fuentetexto, Brushes.Black, 605, 130)


        e.Graphics.DrawString("La empresa Privavia le abona el deposito", fuentetextoBold1, Brushes.Black, 60, 200)
        e.Graphics.DrawString("La empresa Privavia le abona el deposito", fuentetextoBold1, Brushes.Black, 650, 200)
        e.Graphics.DrawString("por el uniforme de fecha " & FECHADEV, fuentetextoBold1, Brushes.Black, 22, 230)
        e.Graphics.DrawString("por el uniforme de fecha " & FECHADEV, fuentetextoBold1, Brushes.Black, 602, 230)


        e.Graphics.DrawString("Firmado por duplicado este documento quedando", fuentetextoBold1, Brushes.Black, 60, 330)
        e.Graphics.DrawString("Firmado por duplicado este documento quedando", fuentetextoBold1, Brushes.Black, 650, 330)
        e.Graphics.DrawString("saldada y finiquitada por todos los conceptos.", fuentetextoBold1, Brushes.Black, 22, 360)
        e.Graphics.DrawString("saldada y finiquitada por todos los conceptos.", fuentetextoBold1, Brushes.Black, 602, 360)

        e.Graphics.DrawString("Firmado: " & TRABAJADOR, fuentetextoBold, Brushes.Black, 40, 600)
        e.Graphics.DrawString("Firmado: " & TRABAJADOR, fuentetextoBold, Brushes.Black, 640, 600)

        ' PictureBox2's image is scaled to 100×50 at the top of each copy.
        e.Graphics.DrawImage(PictureBox2.Image, 400, 20, 100, 50)
        e.Graphics.DrawImage(PictureBox2.Image, 1000, 20, 100, 50)
        End Using
    End Sub

End Class
