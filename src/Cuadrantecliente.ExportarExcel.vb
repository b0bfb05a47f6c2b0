' Copies every row of the DataGridVPCUA grid into a new, hidden Excel workbook through COM interop
' and saves it as an .xlsx file in a folder the user picks. Headers go in row 6 and data from row
' 7 on, and each row gets a SUM formula over its day columns and a coloured verification cell. The
' centre name, a title and a logo fill rows 1 to 5. CheckBox2CCLI chooses between two layouts and
' also sets the file-name suffix, which is built from form-level values (ANNO, MES, Cli,
' valorEmpresa, valorCentro). Every failure path after Excel starts goes through
' CerrarExcelSinGuardar, while the success path closes and releases Excel itself.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Cuadrantecliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the export when PictureBox1CCLI is clicked; the status label is cleared first so an
    ''' earlier "completed" message does not linger.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1CCLI.Click
        Label12.Text = ""
        ' The row count is compared as the text "0"; in that case only a message is shown and
        ' neither the dialog nor Excel is started.
        If cuantoslineasexecl2 = "0" Then
            MsgBox("No hay datos para exportar")
        Else
            Dim nombrecarpeta As String = ""
            ' Rooting the dialog at MyComputer lists every drive, and the new-folder button lets
            ' the user create the destination on the spot.
            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
            FolderBrowserDialog1.ShowNewFolderButton = True
            ' Any result other than OK leaves before an Excel process exists, so there is nothing
            ' to clean up.
            If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            nombrecarpeta = FolderBrowserDialog1.SelectedPath
            ' If the folder dialog is cancelled or no path is chosen, nothing is created.
            If nombrecarpeta = "" Then
                Exit Sub
            Else
                Label12.Visible = True
                Me.Cursor = Cursors.WaitCursor
                ProgressBar1CCLI.Visible = True

                ' Starts a separate Excel process that stays invisible while it is filled; it must
                ' end either in CerrarExcelSinGuardar or in the Quit further down, or it stays in
                ' memory.
                Dim XApp As Excel.Application = CreateObject("Excel.Application", "")
                XApp.Visible = False
                Dim Bk As Excel.Workbook
                Dim Sht As Excel.Worksheet

                ' If the workbook cannot be created, the export stops here, the hidden instance is
                ' closed and the cursor is reset.
                Try
                    ' The new workbook becomes the active one, so XApp.Cells, used throughout
                    ' alongside Sht.Cells, addresses this same first sheet.
                    Bk = XApp.Workbooks.Add
                    Sht = Bk.ActiveSheet
                Catch ex As Exception
                    MsgBox("CIERRA LOS EXCEL QUE TENGAS ABIERTOS")
                    CerrarExcelSinGuardar(XApp, Bk, Sht)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Declared outside the Try so the release code at the end can reach it; it holds
                ' only the TOTAL cell of the last row written.
                Dim Rango As Excel.Range

                ' Wraps all filling and saving: any exception closes Excel without saving and is
                ' then rethrown to the caller.
                Try
                ' Also serves as the divisor for the percentage shown in Label12.
                ProgressBar1CCLI.Maximum = cuantoslineasexecl2

                'CABECERA

                XApp.Cells(6, 1).value = "DEPARTAMENTO"
                ' Columns A to C have the same headers in both layouts; rows 1 to 5 are left for
                ' the logo, the centre in A5 and the title in F3.
                XApp.Cells(6, 2).value = "CATEGORÍA"
                XApp.Cells(6, 3).value = "TIPO HORAS"


                ' Checked adds a TRABAJADOR column D, so TOTAL is E, days 1 to 31 are F to AJ and
                ' VERIFICADO is AK; unchecked, everything from TOTAL on moves one column left.
                If CheckBox2CCLI.Checked = True Then
                    XApp.Cells(6, 4).value = "TRABAJADOR"
                    XApp.Cells(6, 5).value = "TOTAL"
                    ' The 31 day headers are written as text into sheet columns 6 to 36, whatever
                    ' the length of the month.
                    XApp.Cells(6, 6).value = "1"
                    XApp.Cells(6, 7).value = "2"
                    XApp.Cells(6, 8).value = "3"
                    XApp.Cells(6, 9).value = "4"
                    XApp.Cells(6, 10).value = "5"
                    XApp.Cells(6, 11).value = "6"
                    XApp.Cells(6, 12).value = "7"
                    XApp.Cells(6, 13).value = "8"
                    XApp.Cells(6, 14).value = "9"
                    XApp.Cells(6, 15).value = "10"
                    XApp.Cells(6, 16).value = "11"
                    XApp.Cells(6, 17).value = "12"
                    XApp.Cells(6, 18).value = "13"
                    XApp.Cells(6, 19).value = "14"
                    XApp.Cells(6, 20).value = "15"
                    XApp.Cells(6, 21).value = "16"
                    XApp.Cells(6, 22).value = "17"
                    XApp.Cells(6, 23).value = "18"
                    XApp.Cells(6, 24).value = "19"
                    XApp.Cells(6, 25).value = "20"
                    XApp.Cells(6, 26).value = "21"
                    XApp.Cells(6, 27).value = "22"
                    XApp.Cells(6, 28).value = "23"
                    XApp.Cells(6, 29).value = "24"
                    XApp.Cells(6, 30).value = "25"
                    XApp.Cells(6, 31).value = "26"
                    XApp.Cells(6, 32).value = "27"
                    XApp.Cells(6, 33).value = "28"
                    XApp.Cells(6, 34).value = "29"
                    XApp.Cells(6, 35).value = "30"
                    XApp.Cells(6, 36).value = "31"
                    XApp.Cells(6, 37).value = "VERIFICADO"

                    Sht.Range("F:AJ").ColumnWidth = 4
                    Sht.Range("A:B").ColumnWidth = 30
                    Sht.Range("C:C").ColumnWidth = 15
                    Sht.Range("D:D").ColumnWidth = 30
                    Sht.Range("E:E").ColumnWidth = 7
                    Sht.Range("AK:AK").ColumnWidth = 12

                    ' The bold, coloured header spans the 37 columns A to AK written above.
                    With Sht.Range("A6", "AK6")
                        .Font.Bold = True
                        .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        .Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                        .RowHeight = 15
                    End With
                    ' On a multi-cell range the xlEdge borders draw only the outer box of the
                    ' whole range, not lines between the header cells.
                    Sht.Range("A6", "AK6").Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    Sht.Range("A6", "AK6").Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    Sht.Range("A6", "AK6").Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    Sht.Range("A6", "AK6").Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

                    ' Centres only the first data row here; the whole of E to AJ is centred after
                    ' the loop.
                    With Sht.Range("E7", "AK7")
                        .HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                    End With

                    ' Grid cell (column j, row i) goes to sheet row i + 7, column j + 1; for
                    ' example grid column 36 of the first row lands in AK7. This assumes the grid
                    ' columns follow the header order.
                    For i = 0 To DataGridVPCUA.RowCount - 1
                        For j = 0 To DataGridVPCUA.Columns.Count - 1
                            ' Each assignment is a separate COM call, so export time grows with
                            ' rows times columns.
                            XApp.Cells(i + 7, j + 1).value = DataGridVPCUA(j, i).Value
                            ' Non-null values in grid columns 6 to 35 are added to sumatotal,
                            ' which is reset after every row; the visible TOTAL comes from the
                            ' sheet formula instead.
                            If j > 5 And j < 36 Then
                                If DataGridVPCUA(j, i).Value Is System.DBNull.Value Then
                                Else
                                    sumatotal += DataGridVPCUA(j, i).Value
                                End If
                            End If
                            ' Setting the four edges of a single cell outlines that cell, which
                            ' gives the data area full grid lines.
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                            ' Grid column 36 is VERIFICADO; the code "N" becomes red "Sin
                            ' Verificar", and any other value, empty included, becomes green
                            ' "Verificado", with the TOTAL cell in column E taking the same
                            ' colour.
                            If j = 36 Then
                                Sht.Cells(i + 7, j + 1).HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                                If XApp.Cells(i + 7, j + 1).value = "N" Then
                                    XApp.Cells(i + 7, j + 1).value = "Sin Verificar"
                                    XApp.Cells(i + 7, j + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightCoral)
                                    XApp.Cells(i + 7, 5).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightCoral)

                                Else
                                    XApp.Cells(i + 7, j + 1).value = "Verificado"
                                    XApp.Cells(i + 7, j + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightGreen)
                                    XApp.Cells(i + 7, 5).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightGreen)
                                End If
                            End If
                            ' Grid column 3 is sheet column D (TRABAJADOR), shown in 8-point text.
                            If j = 3 Then
                                Dim dni As Excel.Range
                                dni = Sht.Range("D" & i + 7)
                                dni.Font.Size = 8
                            End If
                        Next
                        ' The TOTAL is a live formula, so editing a day in Excel updates it; for
                        ' the first row E7 gets "=SUM(F7:AJ7)".
                        Rango = Sht.Range("E" & i + 7)

                        Rango.Formula = "=SUM(F" & i + 7 & ":AJ" & i + 7 & ")"
                        sumatotal = 0  '-----AQUI PONEMOS LA SUMA A 0 PARA QUE EMPIECE LIMPIO-------
                        ' Percentage = Value * 100 / Maximum; with Maximum 40, row i = 39 gives
                        ' 97.5, which CLng rounds to 98, so the label does not reach 100 % inside
                        ' the loop.
                        ProgressBar1CCLI.Value = i
                        Label12.Text = CLng((ProgressBar1CCLI.Value * 100) / ProgressBar1CCLI.Maximum) & " %"
                    Next

                    With Sht.Range("E:AJ")
                        .HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                    End With
                Else

                    ' Without the worker column: TOTAL in D (4), days in E to AI (5 to 35),
                    ' VERIFICADO in AJ (36).
                    XApp.Cells(6, 4).value = "TOTAL"
                    XApp.Cells(6, 5).value = "1"
                    XApp.Cells(6, 6).value = "2"
                    XApp.Cells(6, 7).value = "3"
                    XApp.Cells(6, 8).value = "4"
                    XApp.Cells(6, 9).value = "5"
                    XApp.Cells(6, 10).value = "6"
                    XApp.Cells(6, 11).value = "7"
                    XApp.Cells(6, 12).value = "8"
                    XApp.Cells(6, 13).value = "9"
                    XApp.Cells(6, 14).value = "10"
                    XApp.Cells(6, 15).value = "11"
                    XApp.Cells(6, 16).value = "12"
                    XApp.Cells(6, 17).value = "13"
                    XApp.Cells(6, 18).value = "14"
                    XApp.Cells(6, 19).value = "15"
                    XApp.Cells(6, 20).value = "16"
                    XApp.Cells(6, 21).value = "17"
                    XApp.Cells(6, 22).value = "18"
                    XApp.Cells(6, 23).value = "19"
                    XApp.Cells(6, 24).value = "20"
                    XApp.Cells(6, 25).value = "21"
                    XApp.Cells(6, 26).value = "22"
                    XApp.Cells(6, 27).value = "23"
                    XApp.Cells(6, 28).value = "24"
                    XApp.Cells(6, 29).value = "25"
                    XApp.Cells(6, 30).value = "26"
                    XApp.Cells(6, 31).value = "27"
                    XApp.Cells(6, 32).value = "28"
                    XApp.Cells(6, 33).value = "29"
                    XApp.Cells(6, 34).value = "30"
                    XApp.Cells(6, 35).value = "31"
                    XApp.Cells(6, 36).value = "VERIFICADO"

                    Sht.Range("E:AI").ColumnWidth = 4
                    Sht.Range("A:B").ColumnWidth = 30
                    Sht.Range("C:C").ColumnWidth = 15
                    Sht.Range("D:D").ColumnWidth = 7
                    Sht.Range("AJ:AJ").ColumnWidth = 12

                    ' The header box here covers 36 columns, A to AJ.
                    With Sht.Range("A6", "AJ6")
                        .Font.Bold = True
                        .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        .Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                        .RowHeight = 15
                    End With
                    Sht.Range("A6", "AJ6").Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    Sht.Range("A6", "AJ6").Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    Sht.Range("A6", "AJ6").Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    Sht.Range("A6", "AJ6").Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                    ' In this layout the header row itself is centred from E to AJ, while the
                    ' other layout centres its first data row.
                    With Sht.Range("E6", "AJ6")
                        .HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                    End With

                    ' Same cell mapping as above, with one grid column fewer.
                    For i = 0 To DataGridVPCUA.RowCount - 1
                        For j = 0 To DataGridVPCUA.Columns.Count - 1
                            XApp.Cells(i + 7, j + 1).value = DataGridVPCUA(j, i).Value
                            ' Grid columns 4 to 34 are the sheet columns E to AI, which hold the
                            ' days in this layout.
                            If j > 3 And j < 35 Then
                                If DataGridVPCUA(j, i).Value Is System.DBNull.Value Then
                                Else
                                    sumatotal += DataGridVPCUA(j, i).Value
                                End If
                            End If
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                            Sht.Cells(i + 7, j + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                            ' Grid column 35 is VERIFICADO here, and the matching colour goes on
                            ' the TOTAL cell in column D.
                            If j = 35 Then
                                Sht.Cells(i + 7, j + 1).HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                                If XApp.Cells(i + 7, j + 1).value = "N" Then
                                    XApp.Cells(i + 7, j + 1).value = "Sin Verificar"
                                    XApp.Cells(i + 7, j + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightCoral)
                                    XApp.Cells(i + 7, 4).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightCoral)


                                Else
                                    XApp.Cells(i + 7, j + 1).value = "Verificado"
                                    XApp.Cells(i + 7, j + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightGreen)
                                    XApp.Cells(i + 7, 4).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightGreen)

                                End If
                            End If

                        Next
                        ' For the first row, D7 gets "=SUM(E7:AI7)".
                        Rango = Sht.Range("D" & i + 7)

                        Rango.Formula = "=SUM(E" & i + 7 & ":AI" & i + 7 & ")"
                        sumatotal = 0  '-----AQUI PONEMOS LA SUMA A 0 PARA QUE EMPIECE LIMPIO-------
                        ProgressBar1CCLI.Value = i
                        Label12.Text = CLng((ProgressBar1CCLI.Value * 100) / ProgressBar1CCLI.Maximum) & " %"

                    Next
                    With Sht.Range("D:AI")
                        .HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                    End With

                End If


                ' With wrapping off, the large title in F3 spills to the right across the empty
                ' cells beside it.
                With Sht.Cells(3, 6)
                    .Font.Bold = True
                    .Font.Size = 24
                    .WrapText = False
                End With

                ' The + between two strings concatenates, giving for example "CENTRO: " followed
                ' by the selected centre.
                XApp.Cells(5, 1).Value = "CENTRO: " + ComboBox1CCLI.Text
                With Sht.Range("A5", "B5")
                    .Font.Bold = True
                End With
                XApp.Cells(3, 6).Value = "CUADRANTE " & ComboBox7CCLI.Text & "-" & ComboBox5CCLI.Text


                ' Convert.ToInt16 throws for a value that is not a 16-bit integer; the outer Catch
                ' then closes Excel and rethrows.
                Dim CliPDF, CliPDF2, mesPDF, empresaPDF, centroPDF As Short
                Dim contratadoPDF As Object


                CliPDF = Convert.ToInt16(Cli)
                CliPDF2 = Convert.ToInt16(CLI2)
                mesPDF = Convert.ToInt16(MES)
                empresaPDF = Convert.ToInt16(valorEmpresa)
                centroPDF = Convert.ToInt16(valorCentro)

                ' The CT/ST suffix keeps the two layouts in different files for the same month and
                ' client.
                If CheckBox2CCLI.Checked = True Then
                    contratadoPDF = "CT"
                Else
                    contratadoPDF = "ST"
                End If
                ' Zero-padded parts give a fixed layout: MES 3, Cli 125, company 1, centre 7,
                ' checked gives ANNO & "03" & "000125" & "01" & "07" & "CT". A number wider than
                ' its mask prints in full.
                PDFPorra = ANNO & Format(mesPDF, "00") & Format(CliPDF, "000000") & Format(empresaPDF, "00") & Format(centroPDF, "00") & contratadoPDF

                Dim CrearPDF As String = nombrecarpeta & "\Cuadrante" & PDFPorra & ".xlsx"

                ' Deleting first keeps SaveAs from meeting an existing file; if the delete fails,
                ' usually because the file is open, the export is abandoned and Excel closed.
                If System.IO.File.Exists(CrearPDF) = True Then
                    Try
                        File.Delete(CrearPDF)
                    Catch ex As Exception
                        MsgBox("Ya esta abierto el el archivo, cierrelo primero")
                        CerrarExcelSinGuardar(XApp, Bk, Sht)
                        Exit Sub
                    End Try
                End If

                Dim miCelda = Sht.Cells(1, 1)
                Dim miAnchoCelda As Double = miCelda.Offset(0, 1).Left - miCelda.Left
                Dim miAltoCelda As Double = miCelda.Offset(1, 0).Top - miCelda.Top
                Dim miAncho As Single = miCelda.Left + (miAnchoCelda / 2) - 120
                Dim miAlto As Single = miCelda.Top + (miAltoCelda / 2) - 77.5
                If miAncho < 1 Then
                    miAncho = 1
                End If
                If miAlto < 1 Then
                    miAlto = 1
                End If
                ' AddPicture takes a file path, so the logo resource is written to the temporary
                ' folder first, replacing any earlier copy.
                Dim path As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
                My.Resources.logopegatina2.Save(path)
                ' The picture is placed 5 points from the top-left corner at 100 x 50 points, over
                ' rows 1 to 5; with SaveWithDocument true, a copy is stored in the workbook.
                Sht.Shapes.AddPicture(path, MsoTriState.msoCTrue, MsoTriState.msoCTrue, 5, 5, 100, 50)


                ' Any error while saving falls through to the Catch below.
                Bk.SaveAs(CrearPDF)
                Catch ex As Exception
                    ' Cleanup also hides the progress bar and restores the cursor; Throw then
                    ' passes the original exception on unchanged.
                    CerrarExcelSinGuardar(XApp, Bk, Sht)
                    Throw
                End Try

                'Cerrar la instancia de application
                XApp.DisplayAlerts = False
                ' With alerts off, closing the already saved workbook shows no prompt before Excel
                ' is quit.
                Bk.Close()
                XApp.Quit()

                'Finalizamos la instancia de excel para que no queden procesos en memoria

                If Sht IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(Sht)
                ' Releasing the interop wrappers lets the Excel process end instead of lingering
                ' after Quit.
                If Bk IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(Bk)
                If XApp IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(XApp)
                ' Rango is still Nothing when the grid had no rows, hence the check.
                If Rango IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(Rango)
                ProgressBar1CCLI.Visible = False
                Me.Cursor = Cursors.Default
                Label12.Text = "¡¡ Completado con exito !!"
                MsgBox("Registros añadidos con exito")

            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared cleanup for the failure paths: it quits Excel without saving and restores the form's
    ''' waiting state. Bk and Sht may be Nothing when creating the workbook failed, but XApp must be
    ''' set, since it is used without a check.
    ''' </summary>
    Private Sub CerrarExcelSinGuardar(XApp As Excel.Application, Bk As Excel.Workbook, Sht As Excel.Worksheet)
        XApp.DisplayAlerts = False
        ' Passing False discards the changes, so no save prompt can appear even apart from
        ' DisplayAlerts.
        If Bk IsNot Nothing Then Bk.Close(False)
        XApp.Quit()
        If Sht IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(Sht)
        If Bk IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(Bk)
        Runtime.InteropServices.Marshal.ReleaseComObject(XApp)
        ProgressBar1CCLI.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

End Class
