''' <summary>
''' Exports the visible columns of DataGridViewRPN to a new Excel worksheet through COM interop when
''' PictureBox1 is clicked. Headers go to row 7, data starts at row 8, a "Resumen" title goes to D3
''' and a logo near the top left, and then Excel is shown. If any step throws, Excel is closed
''' without prompts and the exception is rethrown.
''' </summary>
Public Class ResumenParteNaranja

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Cursor = Cursors.WaitCursor


        Dim aplicacion As New Microsoft.Office.Interop.Excel.Application
        Try
        Dim libros_trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        libros_trabajo = aplicacion.Workbooks.Add()
        hoja = libros_trabajo.Worksheets.Add()

        Dim NumeroColumnas As Integer = DataGridViewRPN.ColumnCount
        Dim NumeroFilas As Integer = DataGridViewRPN.RowCount

        Dim i As Integer
        Dim j As Integer
        Dim s As Integer
        Dim h As Integer
        Dim K1 As Double
        Dim K2 As Double
        Dim Left As Object
        Dim ii As Single
        Dim jj As Single


        s = 1
        ' s counts only visible columns, so hidden columns leave no gaps; with five columns and
        ' the second hidden, the headers fill A to D.
        For i = 1 To NumeroColumnas
            If DataGridViewRPN.Columns(i - 1).Visible = True Then
                hoja.Cells(7, s) = DataGridViewRPN.Columns(i - 1).HeaderText.ToString
                hoja.Cells(7, s).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hoja.Cells(7, s).Font.Bold = True
                s = s + 1
            End If
        Next

        h = 1
        ' h restarts at 1 for each row so data lines up under the headers; grid row j lands in
        ' sheet row j + 8.
        For j = 0 To NumeroFilas - 1
            For i = 0 To NumeroColumnas - 1
                If DataGridViewRPN.Columns(i).Visible = True Then
                    hoja.Cells(j + 8, h) = DataGridViewRPN.Rows(j).Cells(i).Value
                    h = h + 1
                End If
            Next
            h = 1
        Next
        ' para ajustar el ancho de las columnas  del excel al texto
        hoja.Rows.Item(7).Font.Bold = 1
        hoja.Rows.Item(7).HorizontalAlignment = 3
        ' Runs after all cells are filled so widths fit the final contents.
        hoja.Columns.AutoFit()


        Left = hoja.Cells(1, 1)
        K1 = Left.Offset(0, 1).Left - Left.Left

        ii = Left.Left + (K1 / 2) - 120.0
        If ii < 1 Then
            ii = 1
        End If


        K2 = Left.Offset(1, 0).Top - Left.Top

        jj = Left.Top + (K2 / 2) - 77.5
        If jj < 1 Then
            jj = 1
        End If

        'Titulo del excel
        With hoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        hoja.Cells(3, 4).value = "Resumen"

        ' AddPicture takes a file path, so the resource image is first saved to the temp folder.
        Dim ruta As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(ruta)
        hoja.Shapes.AddPicture(ruta, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        aplicacion.Application.Visible = True
        hoja = Nothing
        libros_trabajo = Nothing
        aplicacion = Nothing
        Me.Cursor = Cursors.Default
        Catch
            ' Turning alerts off lets Quit discard the unsaved workbook without asking.
            aplicacion.DisplayAlerts = False
            aplicacion.Quit()
            Me.Cursor = Cursors.Default
            Throw
        End Try

    End Sub

End Class
