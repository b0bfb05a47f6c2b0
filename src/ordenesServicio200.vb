' Builds a per-contract work-order list for client 200 and exports it to Excel. Button1_Click
' reads the matching rows of the RESTAURACION table into DataGridView1. It then walks them in
' contract order and writes one line per contract into DataGridView2, joining that contract's
' periods, hours and location fields into single cells. PictureBox2CUPIS_Click copies the visible
' columns of DataGridView2 into a new worksheet below a title and logo. It therefore has something
' to export only after Button1_Click has filled the second grid.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Public Class ordenesServicio200

    ''' <summary>
    ''' The query in Button1_Click uses this connection; the adapter's Fill opens it and closes it
    ''' again when it is closed, so nothing here opens it.
    ''' </summary>
    Private ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The loop below depends on this ORDER BY: rows of one contract must arrive next to each
        ' other, sorted by start date, or one contract would be split into several grouped lines.
        ' Hotel, CIF and CCC come back as fixed literals. Dates come back as dd/MM/yyyy text, so
        ' the order takes the start date itself from the hidden last column FECHAORDEN.
        Dim OrdenSQL As New SqlCommand("SELECT distinct [CONTRATO],IDTRABAJADOR,TRABAJADOR,IDCATEGORIA,CATEGORIA, FORMAT( FECHAINICIO, 'dd/MM/yyyy','es-ES') AS  FECHAINICIO,
FORMAT( FECHAFIN, 'dd/MM/yyyy','es-ES') AS FECHAFIN, SALON,GRUPO,PROYECTO
,'C.PROPIETARIOS EDIFICIO SOLMAR' as Hotel, 'E12345678' as CIF, '28-12345678-90' as CCC,HORAENTRADA2,HORASALIDA2, CONVERT(date, FECHAINICIO) AS FECHAORDEN

  FROM [PRIVAVIA].[dbo].[RESTAURACION]
  where IDCLIENTE = 200 and EMPRESA = 1
  and TIPOCONTRATO = 'DIARIO DE CONTRATO'
  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
  and FECHAINICIO >= '31/3/2022'
  and CONTRATO is not null
  order by CONTRATO,FECHAORDEN", ConexionPrivavia)
        Dim mitablaSQL As New SqlDataAdapter(OrdenSQL)
        Dim mitabla As New DataTable
        ' Fill runs the query and keeps the ORDER BY sequence, which the grouping loop below reads
        ' by row index.
        mitablaSQL.Fill(mitabla)
        Me.DataGridView1.DataSource = mitabla

        ' Column indices follow the SELECT list, from 0 for CONTRATO to 14 for HORASALIDA2; index
        ' 15 is FECHAORDEN.
        Me.DataGridView1.Columns(0).HeaderText = "contrato"
        Me.DataGridView1.Columns(0).Width = 70

        Me.DataGridView1.Columns(1).HeaderText = "SYDANIA"
        Me.DataGridView1.Columns(1).Width = 50

        Me.DataGridView1.Columns(2).HeaderText = "Trabajador"
        Me.DataGridView1.Columns(2).Width = 120


        Me.DataGridView1.Columns(3).HeaderText = "idcat"
        Me.DataGridView1.Columns(3).Width = 50

        Me.DataGridView1.Columns(4).HeaderText = "Categoria"
        Me.DataGridView1.Columns(4).Width = 80

        Me.DataGridView1.Columns(5).HeaderText = "Funciones"
        Me.DataGridView1.Columns(5).Width = 80

        Me.DataGridView1.Columns(6).HeaderText = "Funciones"
        Me.DataGridView1.Columns(6).Width = 80

        Me.DataGridView1.Columns(7).HeaderText = "salon"
        Me.DataGridView1.Columns(7).Width = 100

        Me.DataGridView1.Columns(8).HeaderText = "grupo"
        Me.DataGridView1.Columns(8).Width = 100

        Me.DataGridView1.Columns(9).HeaderText = "proyecto"
        Me.DataGridView1.Columns(9).Width = 70

        Me.DataGridView1.Columns(10).HeaderText = "Hotel"
        Me.DataGridView1.Columns(10).Width = 100

        Me.DataGridView1.Columns(11).HeaderText = "CIF"
        Me.DataGridView1.Columns(11).Width = 70

        Me.DataGridView1.Columns(12).HeaderText = "CCC"
        Me.DataGridView1.Columns(12).Width = 70

        Me.DataGridView1.Columns(13).HeaderText = "ent"
        Me.DataGridView1.Columns(13).Width = 70


        Me.DataGridView1.Columns(14).HeaderText = "sal"
        Me.DataGridView1.Columns(14).Width = 70
        ' FECHAORDEN is needed only for sorting, so it is hidden in the grid.
        Me.DataGridView1.Columns(15).Visible = False



        ' These are accumulators for the contract being grouped: salontmp collects location text,
        ' cadena2 collects periods and fechainicio holds the group's first start date. They
        ' persist across iterations and are cleared after each emitted line.
        Dim cona, conb, salon, grupo, proyecto, cadena2, empresa,
            salontmp, IDTRABAJADOR, nombreTrabajador, IDCATEGORIA,
                nombreCategoria, fechainicio As Object
        ' cont is 1 while the loop is inside a run of rows that share one contract; t is the row
        ' index returned by Rows.Add.
        Dim cont, t As Integer

        cont = 0
        For i = 0 To mitabla.Rows.Count - 1

            conb = Convert.ToString(mitabla.Rows(i).Item("CONTRATO"))

            ' This is a look-ahead: the next row's contract decides whether the current row
            ' continues a run or ends it.
            If i + 1 <= mitabla.Rows.Count - 1 Then
                cona = Convert.ToString(mitabla.Rows(i + 1).Item("CONTRATO"))
            Else
                cona = 0
            End If

            ' A matching next contract starts or continues a run. cont is not reset here, so it
            ' stays 1 for the run's final row, whose next contract differs.
            If conb = cona Then
                cont = 1
            End If
            salon = Trim(Convert.ToString(mitabla.Rows(i).Item("salon")))

            grupo = Trim(Convert.ToString(mitabla.Rows(i).Item("grupo")))
            proyecto = Trim(Convert.ToString(mitabla.Rows(i).Item("proyecto")))
            IDTRABAJADOR = Convert.ToString(mitabla.Rows(i).Item("IDTRABAJADOR"))
            nombreTrabajador = Trim(Convert.ToString(mitabla.Rows(i).Item("TRABAJADOR")))
            IDCATEGORIA = Trim(Convert.ToString(mitabla.Rows(i).Item("IDCATEGORIA")))
            nombreCategoria = Trim(Convert.ToString(mitabla.Rows(i).Item("CATEGORIA")))

            ' Only the first row of a group sets fechainicio, while cadena2 holds no period yet;
            ' Mid(…, 1, 10) keeps the ten characters of a dd/MM/yyyy date.
            If cadena2 = "" Then
                fechainicio = Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechainicio"))), 1, 10)
            End If


            ' Example with contracts A, A, B: at i=0 the next row is A, so cont becomes 1 and the
            ' row is accumulated without output. At i=1 the next row is B, so the row is appended
            ' and the check below writes one line for A. At i=2 cont is 0, so the Else branch
            ' writes B on its own.
            If cont = 1 Then

                ' Location parts are joined with "//" before a salon and "/" before grupo and
                ' proyecto, each only if salontmp already has text. For example, S1, G1, P1
                ' followed by a row with only S2 gives S1/G1/P1//S2.
                If salon <> "" Then
                    If salontmp <> "" Then
                        salontmp = salontmp & "//" & Trim(Convert.ToString(mitabla.Rows(i).Item("salon")))
                    Else
                        salontmp = Trim(Convert.ToString(mitabla.Rows(i).Item("salon")))
                    End If

                End If
                If grupo <> "" Then
                    If salontmp <> "" Then
                        salontmp = salontmp & "/" & Trim(Convert.ToString(mitabla.Rows(i).Item("grupo")))
                    Else
                        salontmp = Trim(Convert.ToString(mitabla.Rows(i).Item("grupo")))
                    End If
                End If
                If proyecto <> "" Then
                    If salontmp <> "" Then
                        salontmp = salontmp & "/" & Trim(Convert.ToString(mitabla.Rows(i).Item("proyecto")))
                    Else
                        salontmp = Trim(Convert.ToString(mitabla.Rows(i).Item("proyecto")))
                    End If
                End If
                ' Each row adds "start al end de in a out", with times cut to their first five
                ' characters, such as hh:mm. Periods are joined by "-", for example D1 al D1 de
                ' 08:00 a 16:00-D2 al D2 de 08:00 a 16:00.
                If cadena2 <> "" Then
                    cadena2 = cadena2 & "-" & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechainicio"))), 1, 10) & " al " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechafin"))), 1, 10) & " de " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORAENTRADA2"))), 1, 5) & " a " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORASALIDA2"))), 1, 5)
                Else
                    cadena2 = Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechainicio"))), 1, 10) & " al " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechafin"))), 1, 10) & " de " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORAENTRADA2"))), 1, 5) & " a " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORASALIDA2"))), 1, 5)
                End If

                ' The group is written on its last row, where the next contract differs: cell 5
                ' gets every period and cell 6 the first start date. DataGridView2 needs at least
                ' eleven columns, and rows are appended to whatever the grid already holds.
                If cont = 1 And conb <> cona Then
                    t = DataGridView2.Rows.Add
                    DataGridView2.Rows(t).Cells(0).Value = conb
                    DataGridView2.Rows(t).Cells(1).Value = IDTRABAJADOR
                    DataGridView2.Rows(t).Cells(2).Value = nombreTrabajador
                    DataGridView2.Rows(t).Cells(3).Value = IDCATEGORIA
                    DataGridView2.Rows(t).Cells(4).Value = nombreCategoria
                    DataGridView2.Rows(t).Cells(5).Value = cadena2
                    DataGridView2.Rows(t).Cells(6).Value = fechainicio
                    DataGridView2.Rows(t).Cells(7).Value = salontmp
                    DataGridView2.Rows(t).Cells(8).Value = "C.PROPIETARIOS EDIFICIO SOLMAR"
                    DataGridView2.Rows(t).Cells(9).Value = "E12345678"
                    DataGridView2.Rows(t).Cells(10).Value = "28-12345678-90"
                    salon = ""
                    grupo = ""
                    proyecto = ""
                    salontmp = ""
                    empresa = ""
                    cadena2 = ""
                    cont = 0
                End If

            Else

                ' For a single-row contract the accumulators start empty, so salontmp and cadena2
                ' hold only this row's values when the line is written.
                If salon <> "" Then
                    If salontmp <> "" Then
                        salontmp = salontmp & "//" & Trim(Convert.ToString(mitabla.Rows(i).Item("salon")))
                    Else
                        salontmp = Trim(Convert.ToString(mitabla.Rows(i).Item("salon")))
                    End If

                End If
                If grupo <> "" Then
                    If salontmp <> "" Then
                        salontmp = salontmp & "/" & Trim(Convert.ToString(mitabla.Rows(i).Item("grupo")))
                    Else
                        salontmp = Trim(Convert.ToString(mitabla.Rows(i).Item("grupo")))
                    End If
                End If
                If proyecto <> "" Then
                    If salontmp <> "" Then
                        salontmp = salontmp & "/" & Trim(Convert.ToString(mitabla.Rows(i).Item("proyecto")))
                    Else
                        salontmp = Trim(Convert.ToString(mitabla.Rows(i).Item("proyecto")))
                    End If
                End If


                If cadena2 <> "" Then
                    cadena2 = cadena2 & "-" & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechainicio"))), 1, 10) & " al " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechafin"))), 1, 10) & " de " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORAENTRADA2"))), 1, 5) & " a " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORASALIDA2"))), 1, 5)
                Else
                    cadena2 = Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechainicio"))), 1, 10) & " al " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("fechafin"))), 1, 10) & " de " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORAENTRADA2"))), 1, 5) & " a " & Mid(Trim(Convert.ToString(mitabla.Rows(i).Item("HORASALIDA2"))), 1, 5)
                End If
                ' This line is written the same way as a grouped line; cont needs no reset because
                ' it is already 0 in this branch.
                Dim indice As Integer = DataGridView2.Rows.Add
                DataGridView2.Rows(indice).Cells(0).Value = conb
                DataGridView2.Rows(indice).Cells(1).Value = IDTRABAJADOR
                DataGridView2.Rows(indice).Cells(2).Value = nombreTrabajador
                DataGridView2.Rows(indice).Cells(3).Value = IDCATEGORIA
                DataGridView2.Rows(indice).Cells(4).Value = nombreCategoria
                DataGridView2.Rows(indice).Cells(5).Value = cadena2
                DataGridView2.Rows(indice).Cells(6).Value = fechainicio
                DataGridView2.Rows(indice).Cells(7).Value = salontmp
                DataGridView2.Rows(indice).Cells(8).Value = "C.PROPIETARIOS EDIFICIO SOLMAR"
                DataGridView2.Rows(indice).Cells(9).Value = "E12345678"
                DataGridView2.Rows(indice).Cells(10).Value = "28-12345678-90"
                salon = ""
                grupo = ""
                proyecto = ""
                salontmp = ""
                empresa = ""
                cadena2 = ""

            End If


        Next
    End Sub

    ''' <summary>
    ''' Exports DataGridView2 into a new, unsaved workbook that is left open: title and logo take
    ''' the top rows, headers go on row 7 and data starts on row 8.
    ''' </summary>
    Private Sub PictureBox2CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPIS.Click
        Me.Cursor = Cursors.WaitCursor


        Dim aplicacion As New Excel.Application
        Dim libros As Excel.Workbook = aplicacion.Workbooks.Add
        Dim hoja As Excel.Worksheet = libros.Worksheets.Add

        Dim numFilas As Integer = DataGridView2.RowCount()


        Dim numColum As Integer = DataGridView2.ColumnCount()
        Dim x As Integer = 1

        ' Ponemos los nombres de las columnas del dataGridView

        Dim Col As Integer
        Col = 1
        ' Only visible columns are written, and Col advances only for them, so hidden grid columns
        ' leave no empty sheet column; sheet columns start at 1, hence k - 1 for the grid.
        For k As Integer = 1 To numColum
            If (DataGridView2.Columns(k - 1).Visible = True) Then
                'Genera la fila de cabecera con el nombre de las columnas y lo pone
                'en negrita
                hoja.Cells(7, Col) = DataGridView2.Columns(k - 1).HeaderText.ToString
                hoja.Cells(7, Col).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hoja.Cells(7, Col).Font.Bold = True
                Col = Col + 1
            End If
        Next

        x = 1


        Dim i, j As Integer
        For i = 0 To numFilas - 1
            ' x restarts at 1 for each grid row and advances only for visible columns, matching
            ' the header layout; grid row i lands on sheet row i + 8.
            For j = 0 To numColum - 1
                ' Vamos a generar el valor y lo ponemos en el lugar que toque.
                ' Solo visible
                If (DataGridView2.Columns(j).Visible = True) Then
                    hoja.Cells(i + 8, x) = DataGridView2.Rows(i).Cells(j).Value
                    x = x + 1
                End If

            Next
            x = 1
        Next
        ' Inicio codigo de Formato resultante
        hoja.Rows(7).Font.Bold = 1
        hoja.Rows(7).HorizontalAlignment = 3
        ' AutoFit runs before the title is written, so the large title in D3 does not widen column
        ' D.
        hoja.Columns.AutoFit()
        ' Fin codigo de Formato resultante

        Dim PPP As Object = hoja.Cells(1, 1)

        Dim Dimension As Double = (PPP.Offset(0, 1).Left - PPP.Left)
        Dim X_PERIOD As Single = (PPP.Left + (Dimension / 2) - 120)
        If X_PERIOD < 1 Then X_PERIOD = 1
        Dimension = (PPP.Offset(1, 0).Top - PPP.Top)
        Dim Y_PERIOD As Single = (PPP.Top + (Dimension / 2) - 77.5)
        If Y_PERIOD < 1 Then Y_PERIOD = 1

        ' The title sits in D3 above the header row and is unwrapped, so it can spill into the
        ' empty cells to its right.
        With hoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        hoja.Cells(3, 4).value = "lISTADO SOLMAR"

        Dim pathLopopegatina2 As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")

        ' AddPicture takes a file path, so the logo resource is first written to the
        ' temporary folder. The file is overwritten on every export.
        My.Resources.logopegatina2.Save(pathLopopegatina2)

        ' The logo goes at 5,5 points with a size of 100 by 50, both linked to the temp file and
        ' saved with the workbook; it covers the first rows, which stay free because the header
        ' starts at row 7.
        hoja.Shapes.AddPicture(pathLopopegatina2, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' Excel is shown with the workbook unsaved, so whether to keep the list is left to the
        ' user.
        aplicacion.Application.Visible = True
        hoja = Nothing
        libros = Nothing
        aplicacion = Nothing
        Me.Cursor = Cursors.Default

    End Sub
End Class
