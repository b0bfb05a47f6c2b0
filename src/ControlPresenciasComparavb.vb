' Compares yearly counts of contract-day records from the RESTAURACION table across a chosen range
' of years, month by month, optionally split by company, centre, department, client, subclient,
' category and receiving user. The load handler fills the two year combos. The button handler
' builds a dynamic PIVOT query from the checked boxes, binds the result to DataGridViewCPETAC, and
' then relabels, hides and colours grid columns by position, so the order of the select list and
' the header loop must stay in step. Selecting cells shows their numeric sum, clicking a header
' recolours negative values, and the picture box exports the visible columns to a new Excel
' workbook.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SqlClient
Public Class ControlPresenciasComparavb
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim dt8 As New DataTable
    Dim dt8X As New DataTable
    Dim cadena1CPED As String
    ''' <summary>
    ''' Labelled select list for the final query, built on each click from the checked dimensions;
    ''' it is emptied at the start and end of a run so earlier choices never carry over.
    ''' </summary>
    Dim cadenaselect As String
    ''' <summary>
    ''' Connection used by the pivot command; the data adapter opens it for the fill and closes it
    ''' again, since it starts closed.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim dtLimpia3 As New DataTable

    ''' <summary>
    ''' From and to year texts taken from the combos, held as Object so the comparison and
    ''' subtraction in Button1_Click are late-bound.
    ''' </summary>
    Dim ANNOCP As Object = ""
    Dim ANNOCPH As Object = ""
    Dim MESCP As Object = ""
    Dim valorCentroCP
    Dim valorEmpresaCP
    Dim DPTOCP
    ''' <summary>
    ''' Each checked box sets up to three fragments: a labelled select expression, a raw column with
    ''' a leading comma for the pivot source and the trailing select, and for some an ORDER BY term
    ''' qualified with PivotTable.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        cadenaselect = ""
        Dim conexion As New SqlConnection(CadenaConexionPrivavia)
        conexion.Open()
        ' Clears the rows of a previously bound table before a new query; on the first run the
        ' grid has no source and this is skipped.
        dt8 = DataGridViewCPETAC.DataSource
        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If
        Cursor = Cursors.WaitCursor
        Dim x As String
        Dim clientecoma As String
        Dim USUARIO As String
        Dim clientepivot As String
        Dim USUARIOCOMA As String
        Dim cliente As String
        Dim SUBCLIENTECOMA As String
        Dim SUBCLIENTE As String
        Dim subclientepivot As String
        Dim CATEGORIA2 As String
        Dim CATEGORIA As String
        Dim categoriapivot As String
        Dim DPTO2 As String
        Dim DPTOCOMA As String
        Dim EMPRESA3 As String
        Dim EMPRESA As String
        Dim DELEGACION2 As String
        Dim DELEGACIONCOMA As String
        Dim cd As String
        If CheckBoxCliente.Checked = True Then
            cliente = " cliente"
            clientecoma = ",cliente  "
            clientepivot = ",PivotTable.cliente"
        Else
            cliente = ""
            clientecoma = ""
            clientepivot = ""
        End If
        If CheckBoXusuario.Checked = True Then
            USUARIO = " RECIBIDOPOR"
            USUARIOCOMA = ",RECIBIDOPOR"
        Else
            USUARIO = ""
            USUARIOCOMA = ""
        End If
        If CheckBoxSubcliente.Checked = True Then
            SUBCLIENTECOMA = " ,SuBCLIENTE "
            SUBCLIENTE = " subcliente"
            subclientepivot = ",PivotTable.SuBCLIENTE"
        Else
            SUBCLIENTE = ""
            SUBCLIENTECOMA = ""
            subclientepivot = ""
        End If

        If CheckBoxCategoria.Checked = True Then
            CATEGORIA2 = " CATEGORIA"
            CATEGORIA = ",CATEGORIA"
            categoriapivot = ",PivotTable.CATEGORIA"
        Else
            CATEGORIA2 = ""
            CATEGORIA = ""
            categoriapivot = ""
        End If

        If CheckBoxdpto.Checked = True Then
            ' Department, company and centre are shown as text through CASE expressions, while
            ' their numeric codes travel as raw columns (IDDPTO, EMPRESA, CENTRO), so the pivot
            ' groups by the code and the label is derived from it.
            DPTO2 = " CASE 
           WHEN IDDPTO = 1 THEN 'Sala'
           WHEN IDDPTO = 2 THEN 'Cocina'
           WHEN IDDPTO = 3 THEN 'Pisos'
           WHEN IDDPTO = 4 THEN 'Botones/Recepción'
           WHEN IDDPTO = 5 THEN 'Mantenimiento'
           WHEN IDDPTO = 6 THEN 'Azafata'
           WHEN IDDPTO = 8 THEN 'Aux. Admin'
           ELSE 'Otros'
       END AS DPTO"
            DPTOCOMA = ",IDDPTO"
        Else
            DPTO2 = ""
            DPTOCOMA = ""

        End If
        If CheckBoxempresa.Checked = True Then
            EMPRESA3 = " CASE 
           WHEN empresa = 1 THEN 'ETT'
           WHEN empresa = 3 THEN 'OUT'
           WHEN empresa = 5 THEN 'ALD'
           WHEN empresa = 6 THEN 'RIA'
           WHEN empresa = 9 THEN 'HOR'
           ELSE 'DES'
       END AS EMP"
            EMPRESA = ",EMPRESA"
        Else
            EMPRESA3 = ""
            EMPRESA = ""
        End If
        If CheckBoxdelegacion.Checked = True Then
            DELEGACION2 = " CASE 
           WHEN centro = 1 THEN 'Madrid'
           WHEN centro = 2 THEN 'Málaga'
           WHEN centro = 3 THEN 'Sevilla'
           WHEN centro = 19 THEN 'Guadalajara'
           WHEN centro = 8 THEN 'Barcelona'
           WHEN centro = 46 THEN 'Valencia'
           WHEN centro = 48 THEN 'Bilbao'
           ELSE 'DES'
       END AS CENT"
            DELEGACIONCOMA = ",CENTRO"
        Else
            DELEGACION2 = ""
            DELEGACIONCOMA = ""
        End If

        ' Labelled expressions are joined in a fixed order: company, centre, department, client,
        ' subclient, category, user. The header loop after the fill walks the same order, so the
        ' two must change together.
        If EMPRESA3 <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & EMPRESA3
            Else
                cadenaselect = EMPRESA3
            End If
        End If
        If DELEGACION2 <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & DELEGACION2
            Else
                cadenaselect = DELEGACION2
            End If
        End If

        If DPTO2 <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & DPTO2
            Else
                cadenaselect = DPTO2
            End If
        End If

        If cliente <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & cliente
            Else
                cadenaselect = cliente
            End If
        End If
        If SUBCLIENTE <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & SUBCLIENTE
            Else
                cadenaselect = SUBCLIENTE
            End If
        End If
        If CATEGORIA2 <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & CATEGORIA2
            Else
                cadenaselect = CATEGORIA2
            End If
        End If
        If USUARIO <> "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & USUARIO
            Else
                cadenaselect = USUARIO
            End If
        End If
        ' With no dimension checked there would be nothing before the month name in the select
        ' list, so the query is not run.
        If cadenaselect = "" Then
            MsgBox("Seleccion algo para ver")
            conexion.Close()
            Cursor = Cursors.Default
        Else

            ANNOCP = ComboBoxD.Text
            ANNOCPH = ComboBoxH.Text

            ' Both operands are combo strings, so this is a text comparison, which orders
            ' four-digit years as numbers would; an equal or reversed range is refused, so at
            ' least two years are always compared.
            If ANNOCP >= ANNOCPH Then
                MsgBox("Años no válidos")
                conexion.Close()
                Cursor = Cursors.Default
            Else
                Dim AN1 As Object
                AN1 = ANNOCP
                Dim AN2 As Object
                AN2 = ANNOCPH
                Dim DifAnn As Integer = 1
                ' Subtracting the two strings converts them to numbers, e.g. "2022" - "2020" gives
                ' 2, so the loop below runs three times.
                DifAnn = CInt(AN2 - AN1)

                Dim YearCols As String = "" ' Construiremos la cadena de columnas dinámicamente 

                Dim SelectCols As String = ""
                Dim conteocol1 As Integer = 0
                ' Builds the pivot's IN list and the output columns. Each year after the first is
                ' followed by its percentage change over the previous year. For 2020 to 2022:
                ' YearCols = [2020],[2021],[2022]; SelectCols =
                ' [2020],[2021],%Var_2021,[2022],%Var_2022; conteocol1 = 5, the count of year and
                ' variation columns, used later to locate the columns to hide.
                For cnamb = 0 To DifAnn
                    Dim yRestante As Integer = AN1 + cnamb
                    Dim yRestantePrev As Integer = yRestante - 1
                    conteocol1 = conteocol1 + 1

                    If YearCols = "" Then
                        YearCols = "[" & yRestante & "]"
                        SelectCols = "[" & yRestante & "]"
                    Else
                        YearCols = YearCols & ",[" & yRestante & "]"
                        SelectCols = SelectCols & ",[" & yRestante & "]"
                        If cnamb > 0 Then
                            ' The change is formatted to two decimals and is NULL when the
                            ' previous year's count is zero or NULL, which avoids a division by
                            ' zero.
                            SelectCols = SelectCols & ", FORMAT(CASE WHEN [" & yRestantePrev & "] > 0 THEN (([" & yRestante & "] - [" & yRestantePrev & "]) * 100.0 / [" & yRestantePrev & "]) ELSE NULL END, 'N2') AS '%Var_" & yRestante & "'"
                            conteocol1 = conteocol1 + 1
                        End If

                    End If

                Next

                cadena1CPED = ""
                ' Years go in as parameters; only the pivot column names are concatenated, because
                ' PIVOT needs literal column names.
                cadena1CPED = " YEAR(FECHAINICIO) BETWEEN @AnnoDesde AND @AnnoHasta "
                ' Also drops the grid columns so that the new result's columns, whose count
                ' depends on the years and dimensions, are generated again from the new table.
                dtLimpia3 = DataGridViewCPETAC.DataSource
                If dtLimpia3 IsNot Nothing Then

                    dtLimpia3.Rows.Clear()
                    DataGridViewCPETAC.Columns.Clear()
                End If
                Dim consultaSQL3 As String
                consultaSQL3 = ""
                ' PivotData yields one row per record with a count of 1, its year, month and raw
                ' dimension columns, excluding ESTADO F or C, non-positive IDDPTO and other
                ' contract types. PIVOT sums the counts per year for each distinct month and
                ' dimension combination. The final select lists the labelled dimensions, the month
                ' name (month added to a fixed January base date), the year and variation columns,
                ' then the raw columns and mes again.
                consultaSQL3 = "WITH PivotData AS (
    SELECT YEAR(FECHAINICIO) AS Año, 
           DATEPART(MONTH, FECHAINICIO) AS Mes, 
           1 AS cuenta " & cd & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & EMPRESA & " " & DELEGACIONCOMA & " " & DPTOCOMA & "
           
    FROM RESTAURACION
    WHERE  " & cadena1CPED & "
          AND ((ESTADO <> 'F' AND ESTADO <> 'C') OR ESTADO IS NULL)
          AND IDDPTO > 0
          AND TIPOCONTRATO = 'DIARIO DE CONTRATO'
    ), 
    PivotTable AS (
    SELECT *
    FROM PivotData
    PIVOT (
        SUM(cuenta) 
        FOR Año IN (" & YearCols & ") 
    ) AS pvt
    )
    SELECT " & cadenaselect & ", DATENAME(MONTH, DATEADD(MONTH, Mes - 1, '2000-01-01')) AS NombreMes, " & SelectCols & " " & cd & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & EMPRESA & " " & DELEGACIONCOMA & " " & DPTOCOMA & ",mes
    FROM PivotTable
    ORDER BY Mes" & EMPRESA & " " & DELEGACIONCOMA & " " & cd & " " & categoriapivot & " " & USUARIOCOMA & " " & subclientepivot & " " & clientepivot & " " & DPTOCOMA & ""
                Dim cmd4 As New SqlCommand(consultaSQL3, ConexionPrivavia)
                Dim adapter4 As New SqlDataAdapter(cmd4)
                Dim dt7 As New DataTable()
                cmd4.CommandTimeout = 100
                ' Years are sent as doubles, and YEAR() compares them numerically.
                cmd4.Parameters.AddWithValue("@AnnoDesde", CDbl(ANNOCP))
                cmd4.Parameters.AddWithValue("@AnnoHasta", CDbl(ANNOCPH))
                Try

                    ' Fill runs on ConexionPrivavia; the local conexion opened above is not used
                    ' by this command.
                    adapter4.Fill(dt7)
                    DataGridViewCPETAC.DataSource = dt7
                Catch ex As Exception

                    ' On a failed query the error text is shown and the method ends without
                    ' rebinding the grid, whose old rows were already cleared.
                    MsgBox("ERROR AL EJECUTAR LA CONSULTA" + vbNewLine + ex.Message)
                    conexion.Close()
                    Cursor = Cursors.Default
                    cadenaselect = ""
                    cadena1CPED = ""
                    x = ""
                    USUARIO = ""
                    cliente = ""
                    SUBCLIENTE = ""
                    CATEGORIA2 = ""
                    cd = ""
                    clientecoma = ""
                    SUBCLIENTECOMA = ""
                    USUARIOCOMA = ""
                    CATEGORIA = ""
                    DPTOCOMA = ""
                    EMPRESA = ""
                    DELEGACIONCOMA = ""
                    EMPRESA3 = ""
                    DELEGACION2 = ""
                    DPTO2 = ""
                    Exit Sub
                End Try
                ' Columns come back in select-list order, so the labelled dimensions occupy index
                ' 0 onward. valconsulta starts at -1 and ends on the index of the last labelled
                ' column; conteo1 counts them.
                Dim valconsulta As Integer
                valconsulta = -1
                Dim conteo1 As Integer = 0
                If Not EMPRESA3 = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Empresa"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 80
                    conteo1 = conteo1 + 1
                End If
                If Not DELEGACION2 = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Centro"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 80
                    conteo1 = conteo1 + 1
                End If
                If Not DPTO2 = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Dpto"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 120
                    conteo1 = conteo1 + 1
                End If
                If Not cliente = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Cliente"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 160
                    conteo1 = conteo1 + 1
                End If
                If Not SUBCLIENTE = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Subcliente"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 150
                    conteo1 = conteo1 + 1
                End If
                If Not CATEGORIA2 = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Categoría"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 170
                    conteo1 = conteo1 + 1
                End If
                If Not USUARIO = "" Then
                    valconsulta = valconsulta + 1

                    DataGridViewCPETAC.Columns(valconsulta).HeaderText = "Usuario"
                    DataGridViewCPETAC.Columns(valconsulta).Width = 100
                    conteo1 = conteo1 + 1
                End If


                Dim columnaInicioVariab As Integer
                ' Index of the last year or variation column: the labelled columns, then
                ' NombreMes, then conteocol1 columns. The loop hides the conteo1 raw columns plus
                ' mes that follow. Example: company and centre checked, 2020 to 2022: valconsulta
                ' 1, conteocol1 5, start 7; columns 8, 9 and 10 (EMPRESA, CENTRO, mes) are hidden.
                columnaInicioVariab = valconsulta + (conteocol1 + 1)
                Dim variablecolumfin = conteo1 + 1
                For ff1 = 1 To variablecolumfin
                    columnaInicioVariab = columnaInicioVariab + 1
                    DataGridViewCPETAC.Columns(columnaInicioVariab).Visible = False
                Next

                ' Rewrites the dpto labels in the grid from iddpto, with the same code list as the
                ' SQL CASE but 'Desconocido' for empty or non-numeric codes. The two conditions
                ' are equivalent at this point.
                If CheckBoxdpto.Checked = True Or DPTO2 <> "" Then
                    ' Asegúrate de que la columna "dpto" exista antes de intentar acceder a ella
                    If Not DataGridViewCPETAC.Columns.Contains("dpto") Then
                        MessageBox.Show("La columna 'dpto' no existe en el DataGridView.")
                        conexion.Close()
                        Exit Sub
                    End If

                    ' Actualizar valores en las filas, basados en la columna "iddpto"
                    For Each row As DataGridViewRow In DataGridViewCPETAC.Rows
                        ' Verificar que la celda "iddpto" no esté vacía
                        If row.Cells("iddpto").Value IsNot Nothing AndAlso IsNumeric(row.Cells("iddpto").Value) Then
                            ' Comprobar el valor de "iddpto" y actualizar la celda "dpto"
                            Select Case CInt(row.Cells("iddpto").Value)
                                Case 1
                                    row.Cells("dpto").Value = "Sala"
                                Case 2
                                    row.Cells("dpto").Value = "Cocina"
                                Case 3
                                    row.Cells("dpto").Value = "Pisos"
                                Case 4
                                    row.Cells("dpto").Value = "Botones/Recepcion"
                                Case 5
                                    row.Cells("dpto").Value = "Mantenimiento"
                                Case 6
                                    row.Cells("dpto").Value = "Azafata"
                                Case 8
                                    row.Cells("dpto").Value = "Aux. Admin"
                                Case Else
                                    row.Cells("dpto").Value = "Otros"
                            End Select
                        Else
                            ' Caso en que "iddpto" está vacío o no es un número
                            row.Cells("dpto").Value = "Desconocido"
                        End If
                    Next


                    ' Forzar el refresco de la vista del DataGridView
                    DataGridViewCPETAC.Refresh()
                End If
                ' Colours negative numbers red. The variation columns arrive as formatted text,
                ' which IsNumeric accepts, so a fall such as -12.50 turns red as well.
                For Each packingRow As DataGridViewRow In DataGridViewCPETAC.Rows

                    For Each packingCell As DataGridViewCell In packingRow.Cells
                        If IsNumeric(packingCell.Value) Then
                            Dim numericValue As Double = CDbl(packingCell.Value)
                            If numericValue < 0 Then
                                packingCell.Style.ForeColor = Color.Red
                            Else
                                packingCell.Style.ForeColor = Color.Black
                            End If
                        End If
                    Next

                Next


                ' cadenaselect and cadena1CPED are fields and must be empty for the next click;
                ' the other names here are locals.
                cadenaselect = ""
                cadena1CPED = ""
                x = ""
                USUARIO = ""
                cliente = ""
                SUBCLIENTE = ""
                CATEGORIA2 = ""
                cd = ""
                clientecoma = ""
                SUBCLIENTECOMA = ""
                USUARIOCOMA = ""
                CATEGORIA = ""
                DPTOCOMA = ""
                EMPRESA = ""
                DELEGACIONCOMA = ""
                EMPRESA3 = ""
                DELEGACION2 = ""
                DPTO2 = ""
                conexion.Close()
                Cursor = Cursors.Default
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills both combos with 2020 through the current year. The first item is the string itself;
    ''' the rest come from adding the loop counter to that string, which Visual Basic does as
    ''' numeric addition, e.g. "2020" + 1 gives 2021.
    ''' </summary>
    Private Sub ControlPresenciasComparavb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim AnnomesControlPresencia As String = "2020"


        Dim AnnoPRcontrolPresencia3 As Integer = Year(DateTime.Now)

        ComboBoxD.Items.Add(AnnomesControlPresencia)


        Dim tamanocomboControlPresencia1 As Integer = 1
        ' The string converts to a number for the subtraction; if the current year is 2020, the
        ' loop body never runs and each combo holds only 2020.
        tamanocomboControlPresencia1 = (AnnoPRcontrolPresencia3 - AnnomesControlPresencia)
        For wq3 = 1 To tamanocomboControlPresencia1
            ComboBoxD.Items.Add(AnnomesControlPresencia + wq3)

        Next


        ComboBoxH.Items.Add(AnnomesControlPresencia)


        Dim tamanocomboControlPresencia2 As Integer = 1
        tamanocomboControlPresencia2 = (AnnoPRcontrolPresencia3 - AnnomesControlPresencia)
        For yt = 1 To tamanocomboControlPresencia2
            ComboBoxH.Items.Add(AnnomesControlPresencia + yt)

        Next
    End Sub
    ''' <summary>
    ''' Any exception while summing is discarded, leaving the total label as it was.
    ''' </summary>
    Private Sub DataGridViewCPET_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridViewCPETAC.MouseUp
        Try
            Dim cantidad As Double

            For Each cell As DataGridViewCell In DataGridViewCPETAC.SelectedCells
                ' DBNull cells, such as empty year counts or variations, are skipped. Text cells,
                ' such as a month name or a label, are skipped as well.
                If cell.Value IsNot Convert.DBNull AndAlso IsNumeric(cell.Value) Then
                    cantidad += Convert.ToDouble(cell.Value)
                End If
            Next
            Labelcptot.Text = cantidad.ToString
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes only visible grid columns, so the hidden raw dimension and mes columns are left out.
    ''' The remaining columns are packed into consecutive sheet columns, with headers in row 7 and
    ''' data from row 8.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Cursor = Cursors.WaitCursor

        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet

        oExcel = New Excel.Application
        oBook = oExcel.Workbooks.Add

        oSheet = oBook.Worksheets.Add

        'Asigno nombre a la hoja
        oSheet.Name = "Control presencia Comparativa"

        Dim columnas As Integer = DataGridViewCPETAC.ColumnCount
        Dim filas As Integer = DataGridViewCPETAC.RowCount
        Dim indicecab As Integer = 1

        'Cabecera de las columnas
        For c As Integer = 1 To columnas
            ' indicecab advances only for visible columns, so the sheet columns are consecutive,
            ' with no gaps.
            If DataGridViewCPETAC.Columns(c - 1).Visible = True Then
                oSheet.Cells(7, indicecab) = DataGridViewCPETAC.Columns(c - 1).HeaderText.ToString()
                oSheet.Cells(7, indicecab).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                oSheet.Cells(7, indicecab).Font.Bold = True
                indicecab = indicecab + 1
            End If
        Next

        Dim indicex1 As Integer
        indicex1 = 1

        'Recorremos todas las filas, y por cada fila todas las columnas
        'y vamos escribiendo.
        For i As Integer = 0 To filas - 1
            For j As Integer = 0 To columnas - 1

                If DataGridViewCPETAC.Columns.Item(j).Visible = True Then

                    oSheet.Cells(i + 8, indicex1) = (DataGridViewCPETAC.Rows(i).Cells(j).Value)

                    indicex1 = indicex1 + 1
                End If

            Next j
            indicex1 = 1
        Next

        'format the header
        oSheet.Rows(7).Font.Bold = 1
        oSheet.Rows(7).HorizontalAlignment = 3

        oSheet.Columns.AutoFit()

        ' Title taken from Label6, placed in cell D3 in large bold type above the table.
        With oSheet.Cells(3, 4)

            .Font.Bold = True

            .Font.Size = 24
            .WrapText = False
        End With
        oSheet.Cells(3, 4).value = Label6.Text


        ' The logo file name in the temporary folder is fixed, so each export reuses the same
        ' path.
        Dim imageFilePcp As String = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' The logo is written to the temporary folder before being placed, overwriting any file
        ' of that name there.
        My.Resources.logopegatina2.Save(imageFilePcp)
        ' Arguments are link-to-file, save-with-document, then left, top, width and height in
        ' points, putting a 100 by 50 logo near the top-left corner.
        oSheet.Shapes.AddPicture(imageFilePcp, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' The workbook is left open for the user to save; clearing the references below does not
        ' close Excel.
        oExcel.Application.Visible = True

        oSheet = Nothing
        oBook = Nothing
        oExcel = Nothing
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Repeats the negative-number colouring from Button1_Click, applying it again whenever a
    ''' column header is clicked.
    ''' </summary>
    Private Sub DataGridViewCPETAC_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewCPETAC.ColumnHeaderMouseClick
        ' Recorre todas las filas y celdas del DataGridView
        For Each row As DataGridViewRow In DataGridViewCPETAC.Rows
            For Each cell As DataGridViewCell In row.Cells
                ' Verifica si el valor de la celda es numérico
                If IsNumeric(cell.Value) Then
                    ' Convierte el valor de la celda en un número decimal
                    Dim numericValue As Double = CDbl(cell.Value)

                    ' Verifica si el valor es negativo
                    If numericValue < 0 Then
                        ' Establece el color de fuente de la celda en rojo
                        cell.Style.ForeColor = Color.Red
                    Else
                        ' Restablece el color de fuente de la celda al valor predeterminado
                        cell.Style.ForeColor = Color.Black
                    End If
                End If
            Next
        Next
    End Sub
End Class
