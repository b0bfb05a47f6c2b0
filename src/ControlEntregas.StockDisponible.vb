' Lets the user pick a garment from a list, check how many units are available in stock, and
' export a grid of delivered stock to Excel. Clicking a row header in DataGridViewLisUnfd copies
' that garment's name, sex, size, quantity and price into the filter controls and the IDPRENDAX,
' IDTALLAX, IDSEXOX and NUEVOX fields, and empties the availability grid. Button4 then rebuilds
' those IDs from the controls, resolves the garment and size names to database IDs, and fills
' DataGridViewverdisp with one availability row per brand. Clicking a row there copies its brand
' into TextBoxtxtmarca.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.Odbc

Partial Public Class ControlEntregas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a new Excel workbook from the visible columns of DataGridViewentu. Headers go in
    ''' sheet row 7 and data starts at row 8, leaving the top rows for the title and the logo.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim appXL As Excel.Application
        Dim wbXl As Excel.Workbook
        Dim shXL As Excel.Worksheet
        Dim Rango As Excel.Range

        appXL = New Excel.Application

        wbXl = appXL.Workbooks.Add

        shXL = wbXl.Worksheets.Add

        Dim numerocolum As Integer
        numerocolum = DataGridViewentu.ColumnCount
        Dim numerofilas As Integer
        numerofilas = DataGridViewentu.RowCount

        ' x only advances for visible columns, so hidden grid columns leave no gaps. With columns
        ' A (visible), B (hidden) and C (visible), the headers land in Excel columns 1 and 2.
        Dim x As Integer = 1

        For i As Integer = 1 To numerocolum
            If (DataGridViewentu.Columns(i - 1).Visible) Then
                shXL.Cells(7, x) = DataGridViewentu.Columns(i - 1).HeaderText
                shXL.Cells(7, x).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                shXL.Cells(7, x).Font.Bold = True
                x = x + 1
            End If
        Next

        Dim y As Integer
        y = 1
        ' Grid row i goes to sheet row i + 8, so grid row 0 is written directly under the header
        ' row. y is reset to 1 after each row, so every row starts again in the first Excel
        ' column.
        For i As Integer = 0 To numerofilas - 1
            For j As Integer = 0 To numerocolum - 1

                If (DataGridViewentu.Columns(j).Visible) Then
                    Rango = shXL.Cells
                    shXL.Cells(i + 8, y) = DataGridViewentu.Rows(i).Cells(j).Value
                    y = y + 1
                End If
            Next
            y = 1
        Next

        shXL.Rows(7).Font.Bold = 1
        shXL.Rows(7).HorizontalAlignment = 3


        shXL.Columns.AutoFit()


        Dim LeftD As Double
        Dim TopD As Double
        Dim Range1 = shXL.Cells(1, 1)
        LeftD = CSng(Range1.Offset(0, 1).Left - Range1.Left)
        TopD = CSng(Range1.Top + (LeftD / 2)) + 120
        If TopD < 1 Then TopD = 1
        LeftD = CSng(Range1.Offset(1, 0).Top - Range1.Top)
        TopD = CSng(Range1.Top + (LeftD / 2)) + 77.5
        If TopD < 1 Then TopD = 1

        With shXL.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        shXL.Cells(3, 4).value = "STOCK ENTREGADO"
        Dim fitxerPNG As String = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture needs a file path, so the embedded logo is written to the temporary folder
        ' first. It is overwritten on every export.
        My.Resources.logopegatina2.Save(fitxerPNG)
        ' The logo is placed 5 points from the top-left corner at 100 x 50 points, above the
        ' header row. The title is in cell D3.
        shXL.Shapes.AddPicture(fitxerPNG, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)


        ' Excel is shown but not closed, so the user can review and save the workbook. Only the
        ' local references are released here.
        appXL.Application.Visible = True

        shXL = Nothing
        wbXl = Nothing
        appXL = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the clicked garment's values into the filter controls and the shared ID fields that
    ''' Button4 and later steps read. If several rows are selected, the last one processed wins.
    ''' </summary>
    Private Sub DataGridViewLisUnfd_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewLisUnfd.RowHeaderMouseClick


        For Each dr As DataGridViewRow In DataGridViewLisUnfd.SelectedRows
            ComboBoxgtprenda.Text = Trim(dr.Cells("AG2PRENDA").Value)
            ComboBoxufsexo.Text = Trim(dr.Cells("AG2SEXO").Value)
            ComboBoxuftalla.Text = Trim(dr.Cells("AG2TALLA").Value)
            TextBoxufcant.Text = Trim(dr.Cells("AG2CANTPRENDA").Value)
            ' Any read error in this block is ignored. The fields after the failing column then
            ' keep whatever values they held before.
            Try
                IDPRENDAX = Trim(dr.Cells("AG2IDPRENDA").Value)
                IDTALLAX = Trim(dr.Cells("AG2IDTALLA").Value)
                IDSEXOX = Trim(dr.Cells("AG2IDSEXO").Value)
                NUEVOX = Trim(dr.Cells("AG2NUEVO").Value)
                escursou = Trim(dr.Cells("AG2ESCURSO").Value)
            Catch ex As Exception

            End Try

            escursouxx = escursou

            ' "0" in AG2NUEVO means new and selects CheckBoxnuevoE. Any other value selects the
            ' second-hand box. Button4 reverses the same mapping when it sets NUEVOX.
            If NUEVOX = "0" Then
                CheckBoxnuevoE.Checked = True
            Else
                CheckBoxSegManoE.Checked = True
            End If

            ' Rows flagged AG2SINCOSTE = 1 show a price of 0 instead of the row's price column.
            If Trim(dr.Cells("AG2SINCOSTE").Value) = 1 Then
                TextBoxeuprecio.Text = "0"
            Else
                TextBoxeuprecio.Text = Trim(dr.Cells("precio").Value)
            End If
            ' The availability results belong to the previously selected garment, so their rows
            ' are removed until Button4 runs again. When the grid has never been filled there is
            ' no table to clear.
            dtLimpia = DataGridViewverdisp.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Resolves the selected garment and size to IDs through two lookups, then queries available
    ''' stock per brand for that garment, size, sex and condition. The result is bound to
    ''' DataGridViewverdisp.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' Only the exact trimmed text FEMENINO maps to 0. Any other text, including an empty box,
        ' maps to 1.
        If ComboBoxufsexo.Text.Trim = "FEMENINO" Then
            IDSEXOX = "0"
        Else
            IDSEXOX = "1"
        End If
        Dim conn As SqlConnection
        conn = New SqlConnection(CadenaConexionPrivavia)
        ' A failed open is swallowed here and reported by the state check below instead.
        Try
            conn.Open()
        Catch ex As SqlException
        End Try
        Try
        If conn.State = ConnectionState.Open Then
            Dim strcommand As SqlCommand
            Dim adaptador As SqlDataAdapter
            Dim tabla As New DataTable

            ' Only garments that appear in STOCKROPA are matched. If several share the name, the
            ' first returned row supplies IDPRENDAX.
            strcommand = New SqlCommand("SELECT [IDPRENDA],[PRENDA],[PRECIO],[PRENDA2] FROM [PRIVAVIA].[dbo].[PRENDAS] 
                 where IDPRENDA in (select skidproducto from STOCKROPA)
                and PRENDA = @PRENDA
                 order by prenda ", conn)
            strcommand.Parameters.AddWithValue("@PRENDA", ComboBoxgtprenda.Text)
            adaptador = New SqlDataAdapter(strcommand)
            Try
                adaptador.Fill(tabla)
            Catch ex As Exception
                MsgBox("No se ha podido ENCONTRAR LAS PRENDAS")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If tabla.Rows.Count = 0 Then
                MsgBox("No se ha podido encontrar la prenda", MsgBoxStyle.Critical)
                Exit Sub
            End If


            IDPRENDAX = Convert.ToString(tabla.Rows(0)("IDPRENDA"))

            Dim strcommandT As SqlCommand
            Dim adaptadorT As SqlDataAdapter
            Dim tablaT As New DataTable

            strcommandT = New SqlCommand("SELECT [IDTALLA],[TALLA] FROM [PRIVAVIA].[dbo].[TALLAS]
                 where TALLA = @TALLA", conn)
            strcommandT.Parameters.AddWithValue("@TALLA", ComboBoxuftalla.Text)
            adaptadorT = New SqlDataAdapter(strcommandT)

            Try
                adaptadorT.Fill(tablaT)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar la talla")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            If tablaT.Rows.Count = 0 Then
                MsgBox("No se ha podido encontrar la talla", MsgBoxStyle.Critical)
                Exit Sub
            End If

            IDTALLAX = Convert.ToString(tablaT.Rows(0)("IDTALLA"))

            If CheckBoxnuevoE.Checked = True Then
                NUEVOX = "0"
            Else NUEVOX = "1"
            End If

            Dim queryL

            ' Available stock equals the stock entries outside location 3, minus the sum of
            ' deliveries in state 1 and stock entries at location 3. Only records from a fixed
            ' cut-off date onward count. For example, 10 units outside location 3, 4 delivered and
            ' 1 at location 3 give 10 - (4 + 1) = 5.
            queryL = "SELECT prendas.PRENDA,case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END as Sexo,tallas.TALLA,MANOMBRE as Marca,
                
               isnull((SELECT SUM([SKCANTIDAD]) 
                FROM [PRIVAVIA].[dbo].[STOCKROPA]
                WHERE SKIDPRODUCTO = @IDPRENDA  and SKTALLA = @IDTALLA  and SKUBICACION <> 3 AND SKSEXO = @IDSEXO AND SKNUEVO = @NUEVO AND SKFECHA >= '18/4/2024' ),0) - (isnull((SELECT SUM([CECANTIDAD]) 
                FROM [PRIVAVIA].[dbo].[CONTROLUNIFORMES]
                WHERE [CEIDPRENDA] = @IDPRENDA and [CEIDTALLA] = @IDTALLA AND CEIDSEXO = @IDSEXO AND CENUEVO = @NUEVO AND [CEESTADO] = 1 AND CEFECHA >= '18/4/2024' ),0) + isnull((SELECT SUM([SKCANTIDAD]) 
                FROM [PRIVAVIA].[dbo].[STOCKROPA]
                WHERE SKIDPRODUCTO = @IDPRENDA  and SKTALLA = @IDTALLA  and SKUBICACION = 3 AND SKSEXO = @IDSEXO AND SKNUEVO = @NUEVO AND SKFECHA >= '18/4/2024' ),0)) as en_Stock

              ,rtrim(prendas.PRENDA) + case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END  + rtrim(tallas.TALLA) + rtrim(MANOMBRE) as cod
              ,case SKNUEVO when 0 then 'Nuevo' WHEN 1 THEN 'Segunda mano' END as Estado
              FROM PRIVAVIA.dbo.STOCKROPA SK
              inner join PRIVAVIA.dbo.PRENDAS on SKIDPRODUCTO = IDPRENDA
              inner join tallas on IDTALLA = SKTALLA
              inner join TIPOMARCA on MAID = SKMARCA
		      where SKIDPRODUCTO = @IDPRENDA AND sksexo = @IDSEXO AND SKTALLA = @IDTALLA AND SKNUEVO = @NUEVO
              group by prendas.PRENDA,sksexo,tallas.TALLA,MANOMBRE,SKNUEVO
              order by prendas.PRENDA,sksexo,tallas.TALLA,MANOMBRE,SKNUEVO"

            Dim strcommandX As SqlCommand
            Dim adaptadoX As SqlDataAdapter
            Dim tablaX As New DataTable

            strcommandX = New SqlCommand(queryL, conn)
            strcommandX.Parameters.AddWithValue("@IDPRENDA", IDPRENDAX)
            strcommandX.Parameters.AddWithValue("@IDTALLA", IDTALLAX)
            strcommandX.Parameters.AddWithValue("@IDSEXO", IDSEXOX)
            strcommandX.Parameters.AddWithValue("@NUEVO", NUEVOX)
            adaptadoX = New SqlDataAdapter(strcommandX)
            ' The timeout is raised to 100 seconds because each output row runs three aggregate
            ' subqueries.
            strcommandX.CommandTimeout = 100

            Try
                adaptadoX.Fill(tablaX)
            Catch ex As Exception
                MsgBox("No se ha podido obtener los datos disponibles" & vbLf &
                       ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            DataGridViewverdisp.DataSource = tablaX

            ' These indexes follow the column order of the SELECT. Index 5 is cod, the
            ' concatenated garment, sex, size and brand key, which is hidden.
            DataGridViewverdisp.Columns(0).HeaderText = "Prenda"
            DataGridViewverdisp.Columns(0).Width = 150
            DataGridViewverdisp.Columns(1).HeaderText = "Sexo"
            DataGridViewverdisp.Columns(1).Width = 80
            DataGridViewverdisp.Columns(2).HeaderText = "Talla"
            DataGridViewverdisp.Columns(2).Width = 50
            DataGridViewverdisp.Columns(3).HeaderText = "Marca"
            DataGridViewverdisp.Columns(3).Width = 100
            DataGridViewverdisp.Columns(4).HeaderText = "Disponibles"
            DataGridViewverdisp.Columns(4).Width = 80
            DataGridViewverdisp.Columns(5).Visible = False
            DataGridViewverdisp.Columns(6).HeaderText = "Estado"
            DataGridViewverdisp.Columns(6).Width = 100


            DataGridViewverdisp.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewverdisp.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        Finally
            ' Finally also runs on the early Exit Sub paths above, so the connection is disposed
            ' on every route.
            conn.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' "Marca" is the alias the availability query gives to MANOMBRE. Renaming it in the SQL would
    ''' break this lookup.
    ''' </summary>
    Private Sub DataGridViewverdisp_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewverdisp.RowHeaderMouseClick

        For Each dr As DataGridViewRow In DataGridViewverdisp.SelectedRows
            TextBoxtxtmarca.Text = Trim(dr.Cells("Marca").Value)
        Next
    End Sub


End Class
