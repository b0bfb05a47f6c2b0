' Loads rows from the Restauracion table into one DataTable that both grids on the form display.
' The rows are filtered to company and centre '1', a fixed start date and contract type 'DIARIO DE
' CONTRATO'. Load binds the table to DataGridView1 and prepares DataGridViewVerPetPis with a
' doubled header height and seven placeholder columns. Button1 refills the same table, binds it to
' DataGridViewVerPetPis, rearranges and labels its columns by index, and colors cells row by row.
' The Paint and CellPainting handlers split each header into a lower half for titles and an upper
' band spanning several columns, and the width and scroll handlers make that band repaint.
Imports System.Data.SqlClient
Public Class pruebaFiltros
    Dim cliotro
    Dim subcliotro
    Dim delotro
    Dim dt4 As New DataTable
    Dim dt As New DataTable
    Dim dt8 As New DataTable
    Dim dt8p As New DataTable
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dtLimpia3 As New DataTable
    Dim dt8X As New DataTable
    Dim dt8X2 As New DataTable
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    Dim contaCOM3 As Integer = 0
    ''' <summary>
    ''' Image columns that Button1 inserts at positions 0 to 3 of DataGridViewVerPetPis; Load gives
    ''' them their names, one-letter headers, default images and a 25-pixel width.
    ''' </summary>
    Dim BotConfirma As New DataGridViewImageColumn()
    Dim BotASIGNAR As New DataGridViewImageColumn()
    Dim BotMODIFICAR As New DataGridViewImageColumn()
    Dim BotELIMINAR As New DataGridViewImageColumn()
    Dim BotDIARIO As New DataGridViewImageColumn()
    Dim SePuedeMod As String
    Dim VERD
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim VERD2
    ''' <summary>
    ''' Set to 1 after Button1's first click has inserted the image columns and moved the
    ''' placeholders, so later clicks keep that layout and do not insert the same column objects
    ''' again.
    ''' </summary>
    Dim contaCOM2 As Integer = 0
    Dim contaCOM2B As Integer = 0
    Dim contaCOM2C As Integer = 0
    Dim cell As DataGridViewCheckBoxCell
    Dim FECHAPETI As String
    Dim FechaSalida2 As String
    Dim TotalHoras As New DataGridViewTextBoxColumn
    Dim totalMarca As Double = 0
    Dim totalConf As Double = 0
    Dim totalMarca2 As Double = 0
    Dim totalConf2 As Double = 0
    Dim totalSin As Double = 0
    Dim totalLpz As Double = 0
    Dim CODI = ""
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim VarIdcli
    ''' <summary>
    ''' One table shared by both grids: Load binds it to DataGridView1 and Button1 refills it for
    ''' DataGridViewVerPetPis, so a Button1 click also changes what DataGridView1 shows, including
    ''' the TIPO values rewritten in the row loop.
    ''' </summary>
    Dim dt8p4 As New DataTable
    Dim colnumidpadre As New DataGridViewTextBoxColumn
    Dim colnumid As New DataGridViewTextBoxColumn
    Dim colcliente As New DataGridViewTextBoxColumn
    Dim colsubcliente As New DataGridViewTextBoxColumn
    Dim colcategoria As New DataGridViewTextBoxColumn
    Dim coltrabajador As New DataGridViewTextBoxColumn
    Dim colIdtrabajador As New DataGridViewTextBoxColumn
    Dim colenblanco1 As New DataGridViewTextBoxColumn
    Dim tb As TextBox
    Dim WithEvents txt1 As TextBox

    Private Sub pruebaFiltros_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        BotConfirma.Name = "BConfirmar"
        BotConfirma.HeaderText = "C"
        BotConfirma.Image = My.Resources.OK2

        BotMODIFICAR.Name = "BMODIFICAR"
        BotMODIFICAR.HeaderText = "M"
        BotMODIFICAR.Image = My.Resources.editar

        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar

        BotDIARIO.Name = "BTDIARIO"
        BotDIARIO.HeaderText = "D"
        BotDIARIO.Image = My.Resources.mas

        BotConfirma.Width = 25
        BotMODIFICAR.Width = 25
        BotELIMINAR.Width = 25
        BotDIARIO.Width = 25

        With DataGridViewVerPetPis

            ' These seven unbound columns are added before any DataSource is set, so the columns
            ' generated from the query are placed after them until the first Button1 click moves
            ' these seven to the end.
            .Columns.Add("Team", "Team")
            .Columns.Add("JanWin", "Win")
            .Columns.Add("JanLoss", "Loss")

            .Columns.Add("FebWin", "Win")
            .Columns.Add("FebLoss", "Loss")

            .Columns.Add("MarWin", "Win")
            .Columns.Add("MarLoss", "Loss")

            ' Starts at 1, so Team keeps its default width and the six Win/Loss columns become 45
            ' pixels; the Paint handler doubles one column's width to span a pair, which lines up
            ' only while neighbouring columns share a width.
            For col As Integer = 1 To .Columns.Count - 1
                .Columns(col).Width = 45
            Next

            ' Under an AutoSize mode the grid sizes the header itself, so this mode lets the
            ' manual height on the next line take effect.
            .ColumnHeadersHeightSizeMode =
                        DataGridViewColumnHeadersHeightSizeMode.EnableResizing

            ' Doubling leaves the top half free for the band drawn in DataGridViewVerPetPis_Paint,
            ' while the BottomCenter alignment and CellPainting keep the titles in the bottom
            ' half.
            .ColumnHeadersHeight *= 2

            .ColumnHeadersDefaultCellStyle.Alignment =
                        DataGridViewContentAlignment.BottomCenter

        End With

        ' Same query as Button1. Rows need a non-null IDPADRE and STATUS 'N' or null, and are
        ' ordered by parent, then id, then entry hour; SqlDataAdapter.Fill opens and closes
        ' ConexionPrivavia itself when it is closed.
        Dim cmd8p4 As SqlClient.SqlCommand
        cmd8p4 = New SqlClient.SqlCommand("SELECT distinct idpadre,id, 'P' AS TIPO,cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,IMPRESO,FECHAINICIO, 
		 FECHAFIN, HORAENTRADA,HORASALIDA,horas, SALON, TIPOCONTRATO, PEDIDOPOR , Restauracion.OBSERVACIONES, GUARDIA, CONFIRMADO, CONTABILIZADA,modificada,ESTADO,departamento,STATUS, empresa,centro,
         idcliente,idsubcliente,CONTRATO, RECIBIDOPOR,IDCATEGORIA,tipotrabajo
		 FROM Restauracion 
         WHERE  (EMPRESA = '1' AND CENTRO = '1') and fechainicio = '5/1/2022' and 
         IDPADRE IS NOT NULL and tipocontrato = 'DIARIO DE CONTRATO' and (status = 'N' or status is null)
         order by empresa desc,idpadre, id,HORAENTRADA", ConexionPrivavia)
        Dim da8p4 As New SqlClient.SqlDataAdapter(cmd8p4)
        da8p4.Fill(dt8p4)
        Dim count8p4 As Integer
        count8p4 = dt8p4.Rows.Count()

        ' DataGridView1 generates its columns from the SELECT list, so the Paint handler's indices
        ' 0 to 6 are idpadre, id, TIPO, cliente, SUBCLIENTE, CATEGORIA and IDTRABAJADOR.
        DataGridView1.DataSource = dt8p4


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cmd8p4 As SqlClient.SqlCommand
        cmd8p4 = New SqlClient.SqlCommand("SELECT distinct idpadre,id, 'P' AS TIPO,cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,IMPRESO,FECHAINICIO, 
		 FECHAFIN, HORAENTRADA,HORASALIDA,horas, SALON, TIPOCONTRATO, PEDIDOPOR , Restauracion.OBSERVACIONES, GUARDIA, CONFIRMADO, CONTABILIZADA,modificada,ESTADO,departamento,STATUS, empresa,centro,
         idcliente,idsubcliente,CONTRATO, RECIBIDOPOR,IDCATEGORIA,tipotrabajo
		 FROM Restauracion 
         WHERE  (EMPRESA = '1' AND CENTRO = '1') and fechainicio = '5/1/2022' and 
         IDPADRE IS NOT NULL and tipocontrato = 'DIARIO DE CONTRATO' and (status = 'N' or status is null)
         order by empresa desc,idpadre, id,HORAENTRADA", ConexionPrivavia)
        Dim da8p4 As New SqlClient.SqlDataAdapter(cmd8p4)
        ' Clear drops the old rows but keeps the columns, so Fill adds fresh rows instead of
        ' appending them to those loaded before.
        dt8p4.Clear()
        da8p4.Fill(dt8p4)
        Dim count8p4 As Integer
        count8p4 = dt8p4.Rows.Count()
        DataGridViewVerPetPis.DataSource = dt8p4

        ' After the four inserts, positions 4 to 10 hold the placeholders. Taking the column at 4
        ' and appending it seven times moves Team through MarLoss to the end in their original
        ' order, so the 33 query columns sit at 4 to 36 and the placeholders at 37 to 43.
        If contaCOM2 = 0 Then
            DataGridViewVerPetPis.Columns.Insert(0, BotConfirma)
            DataGridViewVerPetPis.Columns.Insert(1, BotMODIFICAR)
            DataGridViewVerPetPis.Columns.Insert(2, BotELIMINAR)
            DataGridViewVerPetPis.Columns.Insert(3, BotDIARIO)
            For k As Integer = 1 To 7
                Dim colLibre As DataGridViewColumn = DataGridViewVerPetPis.Columns(4)
                DataGridViewVerPetPis.Columns.RemoveAt(4)
                DataGridViewVerPetPis.Columns.Add(colLibre)
            Next
            contaCOM2 = 1
        End If

        ' These fixed indices follow the SELECT order from 4 (idpadre) to 36 (tipotrabajo), so
        ' adding, removing or reordering a selected column shifts every header, width and
        ' visibility below; 10 is IDTRABAJADOR and 34 is RECIBIDOPOR.
        DataGridViewVerPetPis.Columns(4).HeaderText = "Nº"
        DataGridViewVerPetPis.Columns(4).Width = 50
        DataGridViewVerPetPis.Columns(5).HeaderText = "Petición"
        DataGridViewVerPetPis.Columns(5).Width = 60
        DataGridViewVerPetPis.Columns(6).HeaderText = "T"
        DataGridViewVerPetPis.Columns(6).Width = 55
        DataGridViewVerPetPis.Columns(7).HeaderText = "Cliente"
        DataGridViewVerPetPis.Columns(7).Width = 180
        DataGridViewVerPetPis.Columns(8).HeaderText = "Subcliente"
        DataGridViewVerPetPis.Columns(8).Width = 100
        DataGridViewVerPetPis.Columns(9).HeaderText = "Categoria"
        DataGridViewVerPetPis.Columns(9).Width = 130
        DataGridViewVerPetPis.Columns(10).HeaderText = "SYDANIA"
        DataGridViewVerPetPis.Columns(10).Width = 40
        DataGridViewVerPetPis.Columns(11).HeaderText = "Trabajador"
        DataGridViewVerPetPis.Columns(11).Width = 150
        DataGridViewVerPetPis.Columns(12).HeaderText = "I"
        DataGridViewVerPetPis.Columns(12).Width = 30
        DataGridViewVerPetPis.Columns(13).HeaderText = "Inicio"
        DataGridViewVerPetPis.Columns(13).Width = 70
        DataGridViewVerPetPis.Columns(14).HeaderText = "Fin"
        DataGridViewVerPetPis.Columns(14).Width = 70
        DataGridViewVerPetPis.Columns(15).HeaderText = "Entrada"
        DataGridViewVerPetPis.Columns(15).Width = 45
        DataGridViewVerPetPis.Columns(16).HeaderText = "Salida"
        DataGridViewVerPetPis.Columns(16).Width = 45
        DataGridViewVerPetPis.Columns(17).HeaderText = "H"
        DataGridViewVerPetPis.Columns(17).Width = 30
        DataGridViewVerPetPis.Columns(18).HeaderText = "Salon"
        DataGridViewVerPetPis.Columns(18).Width = 100
        DataGridViewVerPetPis.Columns(19).HeaderText = "Tipo Contrato"
        DataGridViewVerPetPis.Columns(19).Width = 100
        DataGridViewVerPetPis.Columns(20).HeaderText = "Pedido por"
        DataGridViewVerPetPis.Columns(20).Width = 100
        DataGridViewVerPetPis.Columns(21).HeaderText = "Observaciones"
        DataGridViewVerPetPis.Columns(21).Width = 150
        DataGridViewVerPetPis.Columns(22).HeaderText = "G"
        DataGridViewVerPetPis.Columns(22).Width = 30
        ' Columns 23 to 26 are CONFIRMADO, CONTABILIZADA, modificada and ESTADO; they are hidden
        ' but the row loop still reads them by name.
        DataGridViewVerPetPis.Columns(23).Visible = False
        DataGridViewVerPetPis.Columns(24).Visible = False
        DataGridViewVerPetPis.Columns(25).Visible = False
        DataGridViewVerPetPis.Columns(26).Visible = False
        DataGridViewVerPetPis.Columns(27).HeaderText = "DPTO"
        DataGridViewVerPetPis.Columns(27).Width = 80
        ' Columns 28 to 33 are STATUS, empresa, centro, idcliente, idsubcliente and CONTRATO.
        DataGridViewVerPetPis.Columns(28).Visible = False
        DataGridViewVerPetPis.Columns(29).Visible = False
        DataGridViewVerPetPis.Columns(30).Visible = False
        DataGridViewVerPetPis.Columns(31).Visible = False
        DataGridViewVerPetPis.Columns(32).Visible = False
        DataGridViewVerPetPis.Columns(33).Visible = False
        DataGridViewVerPetPis.Columns(34).HeaderText = "Hecho por"
        DataGridViewVerPetPis.Columns(34).Width = 100
        ' Columns 35 and 36 are IDCATEGORIA and tipotrabajo; the placeholders at 37 to 43 stay
        ' visible.
        DataGridViewVerPetPis.Columns(35).Visible = False
        DataGridViewVerPetPis.Columns(36).Visible = False

        Dim STATUS2

        ' Colors the headers of the four image columns and of the data columns up to RECIBIDOPOR
        ' at 34; the last two data columns and the placeholders keep the default header color.
        For q = 0 To 34
            DataGridViewVerPetPis.Columns(q).HeaderCell.Style.BackColor = Color.Orange
        Next

        DataGridViewVerPetPis.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        SUMA = 0
        SUMA2 = 0

        ' Cells are read by column name, so this loop does not depend on the index layout above.
        ' Later If blocks overwrite colors set earlier for the same cell, so their order decides
        ' the final color.
        For Each row As DataGridViewRow In DataGridViewVerPetPis.Rows
            ' ESTADO colors the CATEGORIA cell: 'C' yellow, 'X' light sky blue, 'L' light green; a
            ' null ESTADO or any other value leaves it unchanged.
            If row.Cells("ESTADO").Value Is DBNull.Value Then
            Else
                If row.Cells("ESTADO").Value = "C" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                End If
                If row.Cells("ESTADO").Value = "X" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.LightSkyBlue
                End If
                If row.Cells("ESTADO").Value = "L" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.LightGreen
                End If
            End If
            ' A null STATUS counts as 'N', matching the query's condition that status is 'N' or
            ' null.
            If Not row.Cells("STATUS").Value Is DBNull.Value Then
                STATUS2 = row.Cells("STATUS").Value
            Else
                STATUS2 = "N"
            End If
            ' For a row with 'DIARIO DE CONTRATO' and a null STATUS, STATUS2 is 'N' and TIPO turns
            ' IndianRed; STATUS 'S' would give LightSeaGreen.
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And STATUS2 = "N" Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And STATUS2 = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If
            End If
            ' The four checks depend on the contract type alone: whether empresa is '1' or not,
            ' 'DIARIO DE CONTRATO' gives 'Presencia' and any other type gives 'Contrato'. Writing
            ' the cell replaces the 'P' literal from the query in the bound row of dt8p4.
            If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And row.Cells("empresa").Value = "1" Then
                row.Cells("TIPO").Value = "Presencia"
            End If
            If Trim(row.Cells("TIPOCONTRATO").Value) <> "DIARIO DE CONTRATO" And row.Cells("empresa").Value = "1" Then
                row.Cells("TIPO").Value = "Contrato"
            End If
            If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And row.Cells("empresa").Value <> "1" Then
                row.Cells("TIPO").Value = "Presencia"
            End If
            If Trim(row.Cells("TIPOCONTRATO").Value) <> "DIARIO DE CONTRATO" And row.Cells("empresa").Value <> "1" Then
                row.Cells("TIPO").Value = "Contrato"
            End If
            ' Colors the CLIENTE cell by contract type. A 'DIARIO' row first gets white, and if
            ' its FECHAFIN is later than FECHAINICIO the next check overrides that with blue.
            If Not Trim(row.Cells("tipocontrato").Value) Is DBNull.Value Then
                If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.White
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" And row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If
                ' TRABAJADOR becomes pink when confirmed, then takes the ESTADO color instead when
                ' CONTABILIZADA is also 'S'.
                If Not row.Cells("CONFIRMADO").Value Is DBNull.Value Then
                    If row.Cells("CONFIRMADO").Value = "S" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If
                If Not row.Cells("CONTABILIZADA").Value Is DBNull.Value Then
                    If row.Cells("CONTABILIZADA").Value = "S" Then
                        If Not row.Cells("ESTADO").Value Is DBNull.Value Then
                            If row.Cells("ESTADO").Value = "C" Then
                                row.Cells("TRABAJADOR").Style.BackColor = Color.Yellow
                            End If
                            If row.Cells("ESTADO").Value = "X" Then
                                row.Cells("TRABAJADOR").Style.BackColor = Color.LightSkyBlue
                            End If
                            If row.Cells("ESTADO").Value = "L" Then
                                row.Cells("TRABAJADOR").Style.BackColor = Color.LightGreen
                            End If
                        End If
                    End If
                End If

                ' Because this block runs after the TRABAJADOR colors above, a 'DIARIO DE
                ' CONTRATO' row, the type the query selects, ends with an orange client cell and a
                ' white worker cell.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    row.Cells("trabajador").Style.BackColor = Color.White
                End If
            End If

            ' This block comes after the one above, so its colors override the white: a CONTRATO
            ' that compares greater than "0" makes TRABAJADOR olive, and ESTADO 'P' then turns it
            ' red.
            If Not row.Cells("CONTRATO").Value Is DBNull.Value Then
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If

                If Not row.Cells("ESTADO").Value Is DBNull.Value Then
                    If row.Cells("ESTADO").Value = "P" Then
                        row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                    End If
                End If
            End If

            ' INDEFINIDO or FIN DE OBRA rows whose end date is already past get both date cells
            ' blacked out and emptied. The next block empties FECHAFIN for these two types even
            ' when the date has not passed.
            If Trim(row.Cells("FECHAFIN").Value) < Date.Now And
                (Trim(row.Cells("TIPOCONTRATO").Value) = "INDEFINIDO" Or Trim(row.Cells("TIPOCONTRATO").Value) = "FIN DE OBRA") Then
                row.Cells("FECHAINICIO").Style.BackColor = Color.Black
                row.Cells("FECHAFIN").Style.BackColor = Color.Black
                row.Cells("FECHAFIN").Value = ""
                row.Cells("FECHAinicio").Value = ""
            End If
            If Trim(row.Cells("TIPOCONTRATO").Value) = "INDEFINIDO" Or Trim(row.Cells("TIPOCONTRATO").Value) = "FIN DE OBRA" Then
                row.Cells("FECHAFIN").Value = ""
            End If

            ' Cells 1 and 2 are the Modify and Delete image columns: access level '7' shows the
            ' llamadox image in both, and other levels show the editar and cancelar images that
            ' replace the column defaults.
            If AsignacionVariables.VarAcceso = "7" Then
                row.Cells(1).Value = New Bitmap(My.Resources.llamadox)
                row.Cells(2).Value = New Bitmap(My.Resources.llamadox)
            Else
                row.Cells(1).Value = New Bitmap(My.Resources.editar)
                row.Cells(2).Value = New Bitmap(My.Resources.cancelar)
            End If
        Next
        cadenita = ""
        Cadena1 = ""
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DataGridViewVerPetPis_Paint(sender As Object, e As PaintEventArgs) Handles DataGridViewVerPetPis.Paint

        ' Draws a band over the top half of the header: a strip over columns 0 and 1, then
        ' 'January', 'February' and 'March' each over two columns starting at 1, 3 and 5. Paint
        ' runs after the grid has drawn itself, so these strips cover the upper half that
        ' CellPainting left empty.
        Dim month As String() = {"January", "February", "March"}

        Dim r As Rectangle =
        DataGridViewVerPetPis.GetCellDisplayRectangle(0, -1, True)

        r.X += 1
        r.Y += 1
        ' Doubling the width minus 2 spans this column and the next one when both are the same
        ' width; halving the height minus 1 gives a 22-pixel band for a 46-pixel header.
        r.Width = r.Width * 2 - 2
        r.Height = (r.Height / 2) - 1

        Using fondo As New SolidBrush(DataGridViewVerPetPis.ColumnHeadersDefaultCellStyle.BackColor)
            e.Graphics.FillRectangle(fondo, r)
        End Using

        Dim s As StringFormat = New StringFormat()

        s.Alignment = StringAlignment.Center
        s.LineAlignment = StringAlignment.Center

        ' x = 0, 2, 4 picks columns 1, 3, 5 and month index x / 2 = 0, 1, 2, so x = 4 draws
        ' 'March' over columns 5 and 6. These positions hold the placeholders only until Button1
        ' moves them; after that, columns 1 to 6 are BotMODIFICAR, BotELIMINAR, BotDIARIO,
        ' idpadre, id and TIPO.
        For x As Integer = 0 To 5 Step 2

            r = DataGridViewVerPetPis.GetCellDisplayRectangle(x + 1, -1, True)

            r.X += 1
            r.Y += 1
            r.Width = r.Width * 2 - 2
            r.Height = (r.Height / 2) - 1

            Using fondoBanda As New SolidBrush(DataGridViewVerPetPis.ColumnHeadersDefaultCellStyle.BackColor)
                e.Graphics.FillRectangle(fondoBanda, r)
            End Using

            s = New StringFormat()

            s.Alignment = StringAlignment.Center
            s.LineAlignment = StringAlignment.Center

            Using texto As New SolidBrush(DataGridViewVerPetPis.ColumnHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString(month((x / 2)),
                    DataGridViewVerPetPis.ColumnHeadersDefaultCellStyle.Font,
                    texto,
                    r,
                    s)
            End Using

        Next
    End Sub

    Private Sub DataGridViewVerPetPis_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridViewVerPetPis.CellPainting
        ' Header cells from column 2 onward get their background over the whole cell but their
        ' content only in the lower half. A 45-pixel cell gives 22.5, which Visual Basic rounds to
        ' 22. Handled stops the default painting, which would draw the title across the full
        ' height; columns 0 and 1 keep the default painting.
        If (e.RowIndex = -1 And e.ColumnIndex >= 2) Then
            e.PaintBackground(e.ClipBounds, False)

            Dim r2 As Rectangle = e.CellBounds

            r2.Y = e.CellBounds.Height / 2
            r2.Height = e.CellBounds.Height / 2

            e.PaintContent(r2)
            e.Handled = True
        End If
    End Sub

    Private Sub AjustarPropiedadesGrid()

        ' Each call doubles DataGridView1's header height again, so two calls make it four times
        ' its original height.
        DataGridView1.ColumnHeadersHeightSizeMode =
                        DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        DataGridView1.ColumnHeadersHeight *= 2

        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment =
                      DataGridViewContentAlignment.BottomCenter
    End Sub

    Private Sub DataGridView1_Paint(sender As Object, e As PaintEventArgs) Handles DataGridView1.Paint
        ' Draws group bands across the top of DataGridView1's header: a plain light-blue strip
        ' over column 0, 'Datos Básicos' across columns 1 to 4 and 'Dimensiones' across columns 5
        ' and 6.
        Dim s As StringFormat = New StringFormat()

        s.Alignment = StringAlignment.Center
        s.LineAlignment = StringAlignment.Center

        Dim nHeightRowCabectera As Integer

        Dim r As Rectangle =
        DataGridView1.GetCellDisplayRectangle(0, -1, True)
        ' The band height is half the header minus 2, so a 40-pixel header gives 18. Nothing in
        ' this handler moves the titles down, so the band paints over the top of the header cells
        ' as the grid already drew them.
        nHeightRowCabectera = r.Height / 2 - 2

        r.X += 1
        r.Y += 0
        r.Width = r.Width - 2
        r.Height = nHeightRowCabectera

        e.Graphics.FillRectangle(
            Brushes.LightBlue, r)

        e.Graphics.DrawString("",
            DataGridView1.ColumnHeadersDefaultCellStyle.Font,
            Brushes.Black,
            r,
            s)


        Dim rr As Rectangle =
        DataGridView1.GetCellDisplayRectangle(1, -1, True)

        ' Each width comes from GetCellDisplayRectangle with cutOverflow True, so a column that is
        ' partly scrolled away adds only its visible part; widths of 60, 80, 50 and 100 give
        ' 60+80+50+100-2 = 288.
        rr.Width = DataGridView1.GetCellDisplayRectangle(1, -1, True).Width +
                   DataGridView1.GetCellDisplayRectangle(2, -1, True).Width +
                   DataGridView1.GetCellDisplayRectangle(3, -1, True).Width +
                   DataGridView1.GetCellDisplayRectangle(4, -1, True).Width - 2
        rr.Height = nHeightRowCabectera
        rr.X += 1
        rr.Y += 0

        e.Graphics.FillRectangle(
            Brushes.LightSteelBlue, rr)

        e.Graphics.DrawString("Datos Básicos",
            DataGridView1.ColumnHeadersDefaultCellStyle.Font,
            Brushes.Black,
            rr,
            s)


        Dim rrr As Rectangle =
       DataGridView1.GetCellDisplayRectangle(5, -1, True)

        ' Spans only columns 5 and 6, summed the same way minus 2 for the border inset.
        rrr.Width = DataGridView1.GetCellDisplayRectangle(5, -1, True).Width +
                    DataGridView1.GetCellDisplayRectangle(6, -1, True).Width - 2
        rrr.Height = nHeightRowCabectera
        rrr.X += 1
        rrr.Y += 0

        e.Graphics.FillRectangle(
            Brushes.LightSlateGray, rrr)

        e.Graphics.DrawString("Dimensiones",
            DataGridView1.ColumnHeadersDefaultCellStyle.Font,
            Brushes.Black,
            rrr,
            s)

    End Sub

    Private Sub DataGridView1_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        ' The bands span several columns, so a single column's width change can leave part of an
        ' old band on screen; invalidating the top half of the grid makes Paint redraw the whole
        ' band.
        Dim rtHeader As Rectangle = Me.DataGridView1.DisplayRectangle
        rtHeader.Height = Me.DataGridView1.ColumnHeadersHeight / 2
        Me.DataGridView1.Invalidate(rtHeader)
    End Sub

    Private Sub DataGridView1_Scroll(sender As Object, e As ScrollEventArgs) Handles DataGridView1.Scroll
        ' Scrolling shifts the columns under the band, so the same top half is invalidated to
        ' redraw it at the new positions.
        Dim rtHeader As Rectangle = Me.DataGridView1.DisplayRectangle
        rtHeader.Height = Me.DataGridView1.ColumnHeadersHeight / 2
        Me.DataGridView1.Invalidate(rtHeader)
    End Sub
End Class
