' Exports one day's confirmed daily-contract requests for client 267, filtered by department and
' by the categories ticked on the form, to a formatted Excel sheet saved on a network share.
' Button1_Click does all the work in order: it sets Dpto, the date strings and the category filter
' Cadena1, reads the rows, builds and saves the workbook, then marks the same rows with '@'. Dpto,
' FECHAMAIL and Cadena1 are shared by the SELECT and the UPDATE, so both statements see the same
' filter. ComboBox6_SelectedIndexChanged also writes Dpto, and Button4 closes the form.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing

Public Class ExportarDallaren
    Dim NOVOFECHA
    Dim NOVOFACTURAR
    Dim NOVOFUNCIONES
    Dim NOVOCANTIDAD
    Dim NOVOENTRADA As String = ""
    Dim NOVOENTRADA2 As String = ""
    Dim NOVOSALIDA
    Dim NOVOESTIMADAS As String = ""
    Dim NOVOESTIMADAS2 As Double
    Dim NOVOSERVICIO
    Dim NOVODIMENSION
    Dim NOVOSALON
    Dim NOVOEVENTO
    Private nuevaID As Integer
    Private nuevaIDP As Integer
    Dim IDCLIENTE
    Dim CLIENTE
    Dim SUBCLIENTE
    Dim IDSUBCLIENTE
    Dim IDCATEGORIA
    Dim CATEGORIA

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        'hacemos el excel de las peticiones
        ProgressBar1.Visible = True
        Label4.Visible = True
        ' Maps the combo text to Dpto; for an item not listed here Dpto keeps whatever it already
        ' held, for example a value set by ComboBox6_SelectedIndexChanged.
        Select Case ComboBox6.SelectedItem
            Case Is = "Restauracion"
                Dpto = "Restauracion"
            Case Is = "Cocina"
                Dpto = "Cocina"
            Case Is = "RRHH"
                Dpto = "RRHH"
            Case Is = "PisosPP"
                Dpto = "PisosPP"
            Case Is = "PisosNH"
                Dpto = "PisosNH"
            Case Is = "PisosETT"
                Dpto = "PisosETT"
        End Select

        ' Mid on a Date uses its culture string, so these positions assume dd/MM/yyyy: characters
        ' 1-2 are the day, 4-5 the month and 7-10 the year.
        Dim dia1 = Mid(DateTimePicker1.Value, 1, 2)
        Dim mes1 = Mid(DateTimePicker1.Value, 4, 2)
        Dim año1 = Mid(DateTimePicker1.Value, 7, 4)
        FECHAMAIL = dia1 & "/" & mes1 & "/" & año1

        ' The same parts are joined with spaces instead of slashes because this string becomes
        ' part of the saved file name.
        Dim NOVOFECHA1 = dia1 & " " & mes1 & " " & año1
        'lo primero que tenemos que hacer para no ir a saco es comprobar que hay peticiones el dia de hoy, si las hay creamos el excel y luego las imprimimos

        'instruccion para el SQL de las categorias elegidas

        Cadena1 = ""
        ' Each ticked box adds one category id, and every id after the first is joined with OR;
        ' ticking boxes 1 and 3 gives "IDCATEGORIA = '12' OR IDCATEGORIA = '26'".
        If CheckBox1.Checked = True Then Cadena1 = "IDCATEGORIA = '12'"
        If CheckBox4.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = "IDCATEGORIA = '19'"
            Else
                Cadena1 &= " OR IDCATEGORIA = '19'"
            End If
        End If
        If CheckBox3.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = "IDCATEGORIA = '26'"
            Else
                Cadena1 &= " OR IDCATEGORIA = '26'"
            End If
        End If
        If CheckBox2.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = "IDCATEGORIA = '13'"
            Else
                Cadena1 &= " OR IDCATEGORIA = '13'"
            End If
        End If
        If CheckBox5.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = "IDCATEGORIA = '27'"
            Else
                Cadena1 &= " OR IDCATEGORIA = '27'"
            End If
        End If
        If CheckBox6.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = "IDCATEGORIA = '17'"
            Else
                Cadena1 &= " OR IDCATEGORIA = '17'"
            End If
        End If

        ' Checked after the chain is built; with no box ticked Cadena1 is still empty and the
        ' export stops before touching the database.
        If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False And CheckBox6.Checked = False Then
            MsgBox("Tienes que elegir una categoria como mínimo")
            Me.Cursor = Cursors.Default
            Return
        End If

        Dim NOVO
        ' Picks the word used in the file name: RESTAURACION if box 1, 3 or 4 is ticked, even when
        ' other boxes are ticked too, otherwise COCINA.
        If CheckBox1.Checked = True Or CheckBox4.Checked = True Or CheckBox3.Checked = True Then
            NOVO = "RESTAURACION"
        Else
            NOVO = "COCINA"
        End If
        ' Wrapping the chain as " AND (...)" makes it combine with IDCLIENTE = '267' inside the
        ' query's parentheses, so the ORs cannot widen the client filter.
        Cadena1 = " AND (" & Cadena1 & ")"

        ' The Try/Finally below closes the connection and quits Excel on every exit, including the
        ' early Exit Sub paths and unhandled exceptions, which still propagate after cleanup.
        Dim conn As New SqlConnection(CadenaConexionPrivavia)
        Dim NOVOXcelApp As Excel.Application = Nothing
        Try
        conn.Open()
        ' The selected columns map by position to sheet columns A to O. TRABAJO is repeated to
        ' fill SAL, PX, T H and FIRMA, so reordering the columns here requires the same change to
        ' the headers. The ORDER BY groups rows by entry time and then by service, room and
        ' function.
        Dim cmd1 As New SqlCommand("SELECT  FECHAINICIO,TRABAJADOR, RTRIM(NOVOFACTURAR) AS FACTURAR,RTRIM(NOVOFUNCIONES) AS FUNCIONES, CANTIDAD, HORAENTRADA, horas, TRABAJO,  RTRIM(NOVOSERVICIO) AS SERVICIO, 
                                    RTRIM(NOVODIMENSION) AS DIMENSION,RTRIM(NOVOSALON) AS SALON, RTRIM(NOVOEVENTO) AS GRUPO, TRABAJO,TRABAJO,TRABAJO,TRABAJO
                                    FROM restauracion
                                    WHERE DEPARTAMENTO = @Dpto and (FECHAINICIO = @Fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND 
                                    (IDCLIENTE = '267' " & Cadena1 & ") AND 
                                    (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') 
                                    ORDER BY HORAENTRADA, NOVOSERVICIO, NOVOSALON, NOVOFUNCIONES,TRABAJADOR", conn)
        cmd1.Parameters.AddWithValue("@Dpto", If(Dpto, ""))
        cmd1.Parameters.AddWithValue("@Fecha", FECHAMAIL)
        Dim da1 As New SqlDataAdapter(cmd1)
        Dim dt1 As New DataTable()
        da1.Fill(dt1)
        da1.Dispose()

        Dim vacio1 As Integer
        vacio1 = dt1.Rows.Count
        ' With no matching rows the method leaves before Excel is started, so no file is written
        ' and no row is marked.
        If vacio1 = 0 Then
            MsgBox("No hay peticiones de ese dia")
            Me.Cursor = Cursors.Default
            conn.Close()
            Exit Sub
        End If


        ' Excel runs hidden with alerts off, so SaveAs later overwrites an existing file of the
        ' same name without prompting.
        NOVOXcelApp = CreateObject("Excel.Application", "")
        NOVOXcelApp.Visible = False
        NOVOXcelApp.DisplayAlerts = False
        ' The loop below reads cells from the grid by column index, so the grid must keep the
        ' query's column order.
        DataGridView3.DataSource = dt1
        Dim NOVODP = Convert.ToString(dt1.Rows.Item(0).Item("FUNCIONES"))
        ' The outer loop runs RowCount + 3 times, from 0 to RowCount + 2. With 10 rows the bar
        ' ends at 12 of 13 and the label shows 92 %.
        ProgressBar1.Maximum = vacio1 + 3

        'abrimos excel y ajustamos las paginas
        Dim NOVOlibro As Excel.Workbook
        Dim NOVOhoja As Excel.Worksheet
        Dim NOVOrng As Excel.Range
        ' If Excel cannot create a workbook the user is asked to close open Excel windows, and the
        ' Finally block quits this instance.
        Try
            NOVOlibro = NOVOXcelApp.Workbooks.Add
            NOVOhoja = NOVOlibro.ActiveSheet
        Catch ex As Exception
            MsgBox("CIERRA LOS EXCEL QUE TENGAS ABIERTOS")
            Me.Cursor = Cursors.Default
            conn.Close()
            Exit Sub
        End Try
        'ponemos el encabezado
        NOVOXcelApp.Range("A1").RowHeight = 55
        NOVOXcelApp.Cells(1, 13).value = "Dpto"
        NOVOXcelApp.Cells(1, 9).value = "Calle Ejemplo 1, 00000 Ciudad - Telef. 000 000 000"
        'NOVO FORMATO NUEVO
        NOVOXcelApp.Cells(3, 1).value = "FECHA"
        ' A width set through one header cell applies to the whole column.
        NOVOXcelApp.Range("A3").ColumnWidth = 6.6
        NOVOXcelApp.Cells(3, 2).value = "NOMBRE Y APELLIDOS"
        NOVOXcelApp.Range("B3").ColumnWidth = 30
        NOVOXcelApp.Cells(3, 3).value = "FACTURAR A"
        NOVOXcelApp.Range("C3").ColumnWidth = 11
        NOVOXcelApp.Cells(3, 4).value = "FUNCIONES"
        NOVOXcelApp.Range("D3").ColumnWidth = 10
        NOVOXcelApp.Cells(3, 5).value = "UD"
        NOVOXcelApp.Range("E3").ColumnWidth = 2.5
        NOVOXcelApp.Cells(3, 6).value = "ENT"
        NOVOXcelApp.Range("F3").ColumnWidth = 3.5
        NOVOXcelApp.Cells(3, 7).value = "HE"
        NOVOXcelApp.Range("G3").ColumnWidth = 2.2
        NOVOXcelApp.Cells(3, 8).value = "SAL"
        NOVOXcelApp.Range("H3").ColumnWidth = 3.5
        NOVOXcelApp.Cells(3, 9).value = "T SERVICIO"
        NOVOXcelApp.Range("I3").ColumnWidth = 10
        NOVOXcelApp.Cells(3, 10).value = "DIMENSION"
        NOVOXcelApp.Range("J3").ColumnWidth = 13
        NOVOXcelApp.Cells(3, 11).value = "SALON"
        NOVOXcelApp.Range("K3").ColumnWidth = 11
        NOVOXcelApp.Cells(3, 12).value = "EVENTO"
        NOVOXcelApp.Range("L3").ColumnWidth = 11
        NOVOXcelApp.Cells(3, 13).value = "PX"
        NOVOXcelApp.Range("M3").ColumnWidth = 2
        NOVOXcelApp.Cells(3, 14).value = "T H"
        NOVOXcelApp.Range("N3").ColumnWidth = 2.5
        NOVOXcelApp.Cells(3, 15).value = "FIRMA"
        NOVOXcelApp.Range("O3").ColumnWidth = 14
        With NOVOhoja.Range("I1:I2")
            .Font.Name = "ARIAL"
            .WrapText = False
            .Font.Size = 8
        End With

        With NOVOhoja.Range("A3:O3")
            .Font.Name = "ARIAL"
            .Font.Bold = True
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            .Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Bisque)
            .Font.Size = 7
        End With
        'parametros de impresion
        With NOVOhoja.PageSetup
            .LeftMargin = NOVOXcelApp.InchesToPoints(0.1)
            .RightMargin = NOVOXcelApp.InchesToPoints(0.1)
            .TopMargin = NOVOXcelApp.InchesToPoints(0.3)
            .BottomMargin = NOVOXcelApp.InchesToPoints(0.3)
        End With
        NOVOhoja.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
        With NOVOhoja.PageSetup
            .PrintTitleRows = "$3:$3"
            .PrintTitleColumns = ""
        End With
        'ponemos bordes a la cabecera 
        NOVOhoja.Range(("A3"), ("O3")).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = (Excel.XlLineStyle.xlContinuous)
        NOVOhoja.Range(("A3"), ("O3")).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = (Excel.XlLineStyle.xlContinuous)
        NOVOhoja.Range(("A3"), ("O3")).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = (Excel.XlLineStyle.xlContinuous)
        NOVOhoja.Range(("A3"), ("O3")).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = (Excel.XlLineStyle.xlContinuous)

        ' Values are written only while FILA is at most RowCount - 1. The three extra passes add
        ' bordered, formatted empty rows, so 10 data rows fill sheet rows 4-13 and rows 14-16 are
        ' left blank.
        For FILA = 0 To DataGridView3.RowCount + 2
            For COLUMNA = 0 To 14

                If FILA <= DataGridView3.RowCount - 1 Then NOVOXcelApp.Cells(FILA + 4, COLUMNA + 1).value = DataGridView3(COLUMNA, FILA).Value
                'ponemos bordes a los registros de datos
                NOVOhoja.Cells(FILA + 4, COLUMNA + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = (Excel.XlLineStyle.xlContinuous)
                NOVOhoja.Cells(FILA + 4, COLUMNA + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = (Excel.XlLineStyle.xlContinuous)
                NOVOhoja.Cells(FILA + 4, COLUMNA + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = (Excel.XlLineStyle.xlContinuous)
                NOVOhoja.Cells(FILA + 4, COLUMNA + 1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = (Excel.XlLineStyle.xlContinuous)
                ' Every column except B, the name, is centred. Wrapping is turned on for B, D, I,
                ' J, K and L, the columns with longer text.
                If COLUMNA <> 1 Then NOVOhoja.Cells(FILA + 4, COLUMNA + 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                If COLUMNA = 3 Or COLUMNA = 8 Or COLUMNA = 9 Or COLUMNA = 10 Or COLUMNA = 11 Or COLUMNA = 1 Then NOVOhoja.Cells(FILA + 4, COLUMNA + 1).WrapText = True
                With NOVOhoja.Cells(FILA + 4, COLUMNA + 1)
                    ' Setting RowHeight through a single cell resizes the whole row, so each row
                    ' ends at 30 points.
                    .RowHeight = 30
                    .Font.Size = 7
                End With
            Next
            ProgressBar1.Value = FILA
            Label4.Text = CLng(ProgressBar1.Value * 100 / ProgressBar1.Maximum) & " %"
        Next

        Dim ar As Object = NOVOhoja.Cells(1, 1)
        Dim iLeft1 As Double
        ' The width of column A is the difference between the Left of B1 and the Left of A1. Half
        ' of it, minus 120, is added to A1's Left and the result is kept at 1 or more; the same is
        ' done vertically with the row height and 77.5.
        iLeft1 = ar.Offset(0, 1).Left - ar.Left
        Dim iTop1 As Single
        iTop1 = ar.Left + (iLeft1 / 2) - 120.0
        If iTop1 < 1 Then iTop1 = 1
        Dim iTop2 As Double
        iTop2 = ar.Offset(1, 0).Top - ar.Top
        Dim iLeft2 As Single
        iLeft2 = ar.Top + (iTop2 / 2) - 77.5
        If iLeft2 < 1 Then iLeft2 = 1

        ' Writes the embedded resource image to a file in the application folder.
        Dim imagePath As String = Path.Combine(Application.StartupPath, "DALLAREN1.PNG")
        My.Resources.dallaren.Save(imagePath)

        ' The same arithmetic is repeated with E1 as the reference cell.
        Dim gg As Object = NOVOhoja.Cells(1, 5)
        Dim iLeft3 As Double
        iLeft3 = gg.Offset(0, 1).Left - gg.Left
        iTop1 = gg.Left + (iLeft1 / 2) - 120.0
        Dim iHeight2 As Single
        If iHeight2 < 1 Then iTop1 = 1
        Dim iTop4 As Double
        iTop4 = gg.Offset(1, 0).Top - gg.Top
        Dim iLeft4 As Single
        iLeft4 = gg.Top + (iTop4 / 2) - 77.5
        If iLeft4 < 1 Then iLeft4 = 1

        ' A second embedded image is written to the user's temp folder.
        Dim imagePath2 As String = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(imagePath2)
        '*****************************************************************************************************'
        '******************************AQUI PONDREMOS EL CODIGO QUE GRABE LA HOJA******************************'
        '*****************************************************************************************************'


        NOVOlibro.SaveAs("\\" & rutacapIP & "\datos\shercocap\restauracion\@\" & "PETICION PRIVAVIA " & NOVO & " " & NOVOFECHA1 & ".xlsx")
        'ponemos un arroba en la columna impreso de las peticiones para que no se impriman 2 veces
        Dim cmdA As New SqlCommand("update restauracion 
                                    set impreso = '@' FROM restauracion
                                    WHERE DEPARTAMENTO = @Dpto and (FECHAINICIO = @Fecha) AND (CONFIRMADO = 'S') AND (ESTADO IS NULL OR ESTADO = '' OR ESTADO = 'L') AND 
                                    (IDCLIENTE = '267' " & Cadena1 & ") AND (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO')", conn)
        ' The UPDATE uses the same WHERE clause and parameters as the SELECT, so it stamps '@' on
        ' the rows just exported. Fill only executes the statement here, and dtA receives no rows.
        cmdA.Parameters.AddWithValue("@Dpto", If(Dpto, ""))
        cmdA.Parameters.AddWithValue("@Fecha", FECHAMAIL)
        Dim daA As New SqlDataAdapter(cmdA)
        Dim dtA As New DataTable()
        daA.Fill(dtA)
        daA.Dispose()
        conn.Close()

        'liberamos el libro , la hoja y la area rango
        NOVOhoja = Nothing
        NOVOlibro = Nothing
        NOVOrng = Nothing
        NOVOXcelApp.Quit()
        NOVOXcelApp = Nothing

        ProgressBar1.Visible = False
        Label4.Visible = False
        Me.Cursor = Cursors.Default
        ' The form closes after the message; the Finally block still runs when the method returns.
        MsgBox("Exportacion realizada con exito")

        'FIN FIN FIN FIN FIN FIN FIN----------------------------------------------------------------
        Me.Close()
        Finally
            ' Runs on every path out of the Try, so an early exit or an exception does not leave
            ' the connection or the Excel process open.
            conn.Close()
            If NOVOXcelApp IsNot Nothing Then NOVOXcelApp.Quit()
        End Try
    End Sub

    ''' <summary>
    ''' Sets Dpto as soon as the selection changes, but only for these three texts. Button1_Click
    ''' maps the combo text again, so a text matched by both handlers takes its value from
    ''' Button1_Click, and any other text keeps the earlier value.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Select Case ComboBox6.SelectedItem
            Case Is = "Restauración"
                Dpto = "Restauracion"
            Case Is = "Pisos"
                Dpto = "Pisos"
            Case Is = "RRHH"
                Dpto = "RRHH"
        End Select
    End Sub

    ''' <summary>
    ''' Closes the form without exporting anything.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
