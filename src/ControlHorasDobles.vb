''' <summary>
''' Lists the shifts in RESTAURACION that fall on 24/12, 25/12 or 31/12 of the chosen year, or on
''' 1/1 of the next year. For each row it works out the extra hours in the grid's HorasMas and total
''' columns. The grid can then be exported to Excel, or its totals written back into horas2. The
''' search must run first, because the export and the write-back read only what it left in the grid.
''' ANOcu and ANOpos carry the chosen year and the next one from the search into the row
''' calculations, and the single connection field serves both the search and the updates.
''' </summary>
Public Class ControlHorasDobles

    Dim ANOcu
    Dim ANOpos
    ''' <summary>
    ''' The connection is never opened explicitly; SqlDataAdapter.Fill opens it for each command and
    ''' closes it again because it starts closed.
    ''' </summary>
    Dim ConexionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)


    Private Sub ControlHorasDobles_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The year box starts on the current year and offers it and the two years before it.
        ANOcu = Year(Date.Now)

        ComboBoxañohd.Text = ANOcu
        ComboBoxañohd.Items.Add(ANOcu)
        ComboBoxañohd.Items.Add(ANOcu - 1)
        ComboBoxañohd.Items.Add(ANOcu - 2)

    End Sub


    Private Function ListaParametros(texto As String, parametros As List(Of SqlClient.SqlParameter)) As String

        Dim nombres As New List(Of String)
        For Each valor As String In texto.Split(","c)
            If valor.Trim() <> "" Then
                Dim nombre As String = "@cliente" & parametros.Count
                parametros.Add(New SqlClient.SqlParameter(nombre, valor.Trim()))
                nombres.Add(nombre)
            End If
        Next
        Return String.Join(", ", nombres)

    End Function


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ANOcu = ComboBoxañohd.Text
        ' ANOcu holds the combo text, so this late-bound addition converts it to a number: "2023"
        ' gives 2024, used for the 1 January query and the row date checks.
        ANOpos = ANOcu + 1
        Dim ConsultaSQL As String = ""

        Dim select_excluir As String = ""
        Dim select_solo As String = ""
        ' Collects the parameters from both client text boxes; every one of them is attached to
        ' the command below.
        Dim parametros As New List(Of SqlClient.SqlParameter)


        If Len(TextBoxexcluir.Text.Trim()) > 0 Then
            ' Only generated placeholder names enter the SQL text, for example "and idcliente not
            ' in (@cliente0, @cliente1)"; the typed values travel as parameters.
            select_excluir = $"and idcliente not in ({ListaParametros(TextBoxexcluir.Text.Trim(), parametros)})"
        End If

        If Len(TextBoxsolo.Text.Trim()) > 0 Then
            select_excluir = $"and idcliente in ({ListaParametros(TextBoxsolo.Text.Trim(), parametros)})"
        End If

        'Verificar los que no son pisos y son los que doblaran--------------------------------------
        If CheckBoxpisos.Checked = False Then
            ' Without the day-1 box this lists shifts of 24/12 and 31/12 that end after 18:00 or
            ' between 00:00 and 08:00, plus shifts of 25/12 that start before 18:00, for
            ' departments below 3.
            If CheckBoxdia1.Checked = False Then
                ConsultaSQL = "select ID, idtrabajador, trabajador,FECHAINICIO, HORAENTRADA2,HORASALIDA2,CONTROLPARTE,cliente, 0.0 as HorasMas, horas2, 0.0 as total,categoria from RESTAURACION where 
        --((FECHAINICIO = '31/12/" & ANOcu & "' )
        --and ((HORASALIDA2 > '18:00') or ( HORASALIDA2 >= '00:00'AND HORASALIDA2 <= '08:00')))



        (((FECHAINICIO = '24/12/" & ANOcu & "'  or FECHAINICIO = '31/12/" & ANOcu & "' )
        and ((HORASALIDA2 > '18:00') or ( HORASALIDA2 >= '00:00'AND HORASALIDA2 <= '08:00'))) OR
        ((FECHAINICIO = '25/12/" & ANOcu & "' )
        and (((HORAENTRADA2 >= '00:00' AND HORAENTRADA2 < '18:00') ) ) ))

        and EMPRESA = 1  and EMPRESA = 1 AND IDCLIENTE NOT IN (199, 520, 1000, 402)
		AND NOT (IDCLIENTE = 268 AND centro = 3)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' --and CONTROLPARTE = 0
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        and (iddpto < 3 " & select_excluir & ") "
            Else

                ' Day-1 mode keeps only shifts of 1 January of ANOpos that start before 18:00.
                ConsultaSQL = "select ID, idtrabajador, trabajador,FECHAINICIO, HORAENTRADA2,HORASALIDA2,CONTROLPARTE,cliente, 0.0 as HorasMas, horas2, 0.0 as total,categoria from RESTAURACION where 
        (( FECHAINICIO = '1/1/" & ANOpos & "')
        and (HORAENTRADA2 >= '00:00' AND HORAENTRADA2 < '18:00'))
        and EMPRESA = 1  and EMPRESA = 1 AND IDCLIENTE NOT IN (199, 520, 1000, 402)
		AND NOT (IDCLIENTE = 268 AND centro = 3)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' --and CONTROLPARTE <> 0
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        and (iddpto < 3 " & select_excluir & ") "

            End If
            'Verificar los que son pisos--------------------------------------------------------------------------
        Else

            If CheckBoxdia1.Checked = False Then
                ' Department 3 reads HORAENTRADA and HORASALIDA instead, aliased to the ...2 names
                ' so the grid columns and the row loop find the same names in both modes.
                ConsultaSQL = "select ID, idtrabajador, trabajador,FECHAINICIO, HORAENTRADA as HORAENTRADA2,HORASALIDA as HORASALIDA2,CONTROLPARTE,cliente, 0.0 as HorasMas, horas2, 0.0 as total,
            categoria from RESTAURACION where 
            (((FECHAINICIO = '24/12/" & ANOcu & "'  or FECHAINICIO = '31/12/" & ANOcu & "' )
        and ((HORASALIDA > '18:00') or ( HORASALIDA >= '00:00'AND HORASALIDA <= '08:00'))) OR
        ((FECHAINICIO = '25/12/" & ANOcu & "' )
        and (((HORAENTRADA >= '00:00' AND HORAENTRADA < '18:00') ) ) ))



        --(((FECHAINICIO = '24/12/" & ANOcu & "'  or FECHAINICIO = '31/12/" & ANOcu & "' )
        --and ((HORASALIDA2 > '18:00') or ( HORASALIDA2 >= '00:00'AND HORASALIDA2 <= '08:00'))) OR
        --((FECHAINICIO = '25/12/" & ANOcu & "' )
        --and (((HORAENTRADA2 >= '00:00' AND HORAENTRADA2 < '18:00') ) )
        --))

        and (EMPRESA = 1)   and EMPRESA = 1 AND IDCLIENTE NOT IN (199, 520, 1000, 402)
		AND NOT (IDCLIENTE = 268 AND centro = 3)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' --and CONTROLPARTE <> 0
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        and (iddpto = 3 " & select_excluir & ") "
            Else
                ConsultaSQL = "select ID, idtrabajador, trabajador,FECHAINICIO, HORAENTRADA as HORAENTRADA2,HORASALIDA as HORASALIDA2,CONTROLPARTE,cliente, 0.0 as HorasMas, horas2, 0.0 as total,categoria from RESTAURACION where 
        ((FECHAINICIO = '1/1/" & ANOpos & "')
        and (HORAENTRADA >= '00:00' AND HORAENTRADA < '18:00'))
        and (EMPRESA = 1)   and EMPRESA = 1 AND IDCLIENTE NOT IN (199, 520, 1000, 402)
		AND NOT (IDCLIENTE = 268 AND centro = 3)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' --and CONTROLPARTE <> 0
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        and (iddpto = 3 " & select_excluir & ")"
            End If

        End If


        ' The client-list values reach the server only through the parameters collected above.
        Dim ComandoSQL = New SqlClient.SqlCommand(ConsultaSQL, ConexionPrivavia)
        ComandoSQL.Parameters.AddRange(parametros.ToArray())
        Dim DataAdapter = New SqlClient.SqlDataAdapter(ComandoSQL)
        Dim DataTable = New DataTable

        DataAdapter.Fill(DataTable)

        LabelTotHD.Text = DataTable.Rows.Count()

        DataGridViewhd.DataSource = DataTable

        ' Headers are set by position, so they rely on the column order of the select lists, which
        ' is the same in all four queries.
        DataGridViewhd.Columns(0).HeaderText = "ID"
        DataGridViewhd.Columns(0).Width = 60
        DataGridViewhd.Columns(1).HeaderText = "SYDANIA"
        DataGridViewhd.Columns(1).Width = 75
        DataGridViewhd.Columns(2).HeaderText = "Trabajador"
        DataGridViewhd.Columns(2).Width = 280
        DataGridViewhd.Columns(3).HeaderText = "Fecha"
        DataGridViewhd.Columns(3).Width = 85

        DataGridViewhd.Columns(4).HeaderText = "Hora E"
        DataGridViewhd.Columns(4).Width = 65
        DataGridViewhd.Columns(5).HeaderText = "Hora S"
        DataGridViewhd.Columns(5).Width = 65
        DataGridViewhd.Columns(6).HeaderText = "V"
        DataGridViewhd.Columns(6).Width = 35
        DataGridViewhd.Columns(7).HeaderText = "Cliente"
        DataGridViewhd.Columns(7).Width = 250
        DataGridViewhd.Columns(8).HeaderText = "Horas M"
        DataGridViewhd.Columns(8).Width = 65
        DataGridViewhd.Columns(9).HeaderText = "Horas"
        DataGridViewhd.Columns(9).Width = 60
        DataGridViewhd.Columns(10).HeaderText = "total"
        DataGridViewhd.Columns(10).Width = 60
        DataGridViewhd.Columns(11).HeaderText = "Categoria"
        DataGridViewhd.Columns(11).Width = 120

        For c = 0 To 11
            DataGridViewhd.Columns(c).HeaderCell.Style.BackColor = Color.Orange
        Next


        Dim suma
        Dim cat As String
        Dim cifra As String
        Dim ENTRADA As Integer
        Dim SALIDA As Integer
        Dim IN1 As Integer
        Dim IS1 As Integer

        For Each dt As DataGridViewRow In DataGridViewhd.Rows
            ' Null CONTROLPARTE values are skipped before the comparison; rows below 2 get a
            ' yellow ID cell.
            If dt.Cells("CONTROLPARTE").Value IsNot DBNull.Value Then
                If dt.Cells("CONTROLPARTE").Value < "2" Then
                    dt.Cells("ID").Style.BackColor = Color.Yellow
                End If
            End If

            ' Times are read as "HH:MM" text: "17:30" gives ENTRADA 17 and IN1 30.
            ENTRADA = Mid(dt.Cells("HORAENTRADA2").Value, 1, 2)
            SALIDA = Mid(dt.Cells("HORASALIDA2").Value, 1, 2)
            IN1 = Mid(dt.Cells("HORAENTRADA2").Value, 4, 2)
            IS1 = Mid(dt.Cells("HORASALIDA2").Value, 4, 2)

            Dim m As Decimal


            ' Evening dates count the hours from 18:00 on, found by taking horas2 and subtracting
            ' the time between the start and 18:00.
            If dt.Cells("fechainicio").Value = "24/12/" & ANOcu Or dt.Cells("fechainicio").Value = "31/12/" & ANOcu Then

                Dim i1 As Double = IN1

                ' Quarter-hour minutes become hundredths of an hour (15 to 25, 30 to 50, 45 to
                ' 75); any other minute count becomes 0.
                Select Case i1
                    Case 15
                        i1 = 25
                    Case 30
                        i1 = 50
                    Case 45
                        i1 = 75

                    Case Else
                        i1 = "00"
                End Select

                ' Builds an HHMM-like number: 17:30 gives "1750", which is later compared with
                ' 1800 as a number.
                cat = ENTRADA & Format(i1, "00")

                Dim c1 As Double = IS1
                Select Case c1

                    Case 15
                        c1 = 15
                    Case 30
                        c1 = 50
                    Case 45
                        c1 = 75
                    Case Else
                        c1 = "00"
                End Select

                cifra = SALIDA & c1

                'salidas
                If IN1 <> 0 Then

                    ' A start before 18:00 with minutes, such as "1750", gives (1750 - 1800) / 100
                    ' = -0.5, so half an hour is subtracted from horas2 below.
                    If cat <= 1800 Then
                        suma = (cat - 1800) / 100
                    End If
                    ' A start at or after 18:00 counts the whole shift as extra, and the jump
                    ' skips the subtraction.
                    If cat >= 1800 Then
                        suma = 0
                        m = dt.Cells("horas2").Value
                        GoTo ss
                    End If
                Else

                    ' A whole-hour start such as 16:00 gives 16 - 18 = -2.
                    If ENTRADA <= 18 Then
                        suma = ENTRADA - 18
                    End If
                    If ENTRADA >= 18 Then
                        suma = 0
                        m = dt.Cells("horas2").Value
                        GoTo ss
                    End If
                End If
                ' Example: horas2 = 8 with a 16:00 start gives HorasMas 6 and total 14, since
                ' total is horas2 plus the extra hours.
                m = dt.Cells("horas2").Value
                m = m + suma
ss:
                dt.Cells("HorasMas").Value = m
                dt.Cells("total").Value = m + dt.Cells("horas2").Value
            End If

            ' Daytime dates (25/12 and 1/1 of ANOpos) count the hours worked up to 18:00.
            If dt.Cells("fechainicio").Value = "25/12/" & ANOcu Or dt.Cells("fechainicio").Value = "1/1/" & ANOpos Then

                'entradadentro
                Dim u, c4 As String
                Dim q4
                Dim O As String = IN1
                Dim i As String

                Select Case O
                    Case 15
                        O = 25
                    Case 30
                        O = 50
                    Case 45
                        O = 75

                    Case Else
                        O = "00"
                End Select

                ' Uses the same hundredths coding as above: a start at 14:30 gives "1450".
                u = ENTRADA & O

                i = IS1

                Select Case i
                    Case 15
                        i = 15
                    Case 30
                        i = 50
                    Case 45
                        i = 75

                    Case Else
                        i = "00"
                End Select

                ' SALIDA is not zero-padded, so 7:00 gives "700"; that is why the lower bound
                ' below is 700.
                c4 = SALIDA & i

                If u <= 1800 Then 'tenemosq mirar si es parcial
                    If c4 <= 1800 And c4 >= 700 Then  'tenemos q mirar si es no menor a las 7 de la mañana  
                        ' A shift ending between 07:00 and 18:00 lies wholly inside the daytime
                        ' window, so all of horas2 counts.
                        m = dt.Cells("horas2").Value
                    Else
                        ' A shift ending after 18:00 or before 07:00 counts only the part from its
                        ' start to 18:00: a start of "1400" gives (1800 - 1400) / 100 = 4.
                        q4 = (1800 - u) / 100
                        m = q4
                    End If
                End If
                dt.Cells("HorasMas").Value = m 'añadimos las horasmas al grid
                dt.Cells("total").Value = m + dt.Cells("horas2").Value
            End If

        Next
    End Sub


    ''' <summary>
    ''' After a header click, paints the ID cell yellow again for each row whose CONTROLPARTE equals
    ''' 0.
    ''' </summary>
    Private Sub DataGridViewhd_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewhd.ColumnHeaderMouseClick

        For Each dt As DataGridViewRow In DataGridViewhd.Rows
            If dt.Cells("CONTROLPARTE").Value IsNot DBNull.Value Then
                If dt.Cells("CONTROLPARTE").Value = "0" Then

                    dt.Cells("ID").Style.BackColor = Color.Yellow

                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Copies the grid into a new Excel workbook, with visible headers on row 7 and data from row
    ''' 8, a title in D3 and the logo at the top left, then shows Excel.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click

        Cursor = Cursors.WaitCursor


        Dim applicationExcel = New Microsoft.Office.Interop.Excel.Application
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook
        workbook = applicationExcel.Workbooks.Add
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet
        worksheet = workbook.Worksheets.Add


        Dim columnasCount As Integer = DataGridViewhd.ColumnCount
        Dim filasCount As Integer = DataGridViewhd.RowCount

        Dim contador2 As Integer = 1
        'Exportar los nombres de las columnas    
        For columnas As Integer = 1 To columnasCount
            ' contador2 advances only for visible columns, so hidden grid columns leave no empty
            ' sheet column.
            If DataGridViewhd.Columns(columnas - 1).Visible Then
                worksheet.Cells(7, contador2) = DataGridViewhd.Columns(columnas - 1).HeaderText.ToString
                worksheet.Cells(7, contador2).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSeaGreen)
                worksheet.Cells(7, contador2).Font.Bold = True
                contador2 += 1
            End If
        Next
        'Exportar los valores
        Dim Current_Month As Short
        Dim contador1 As Integer = 1
        For filas As Integer = 0 To filasCount - 1
            For Current_Month = 0 To columnasCount - 1
                If (DataGridViewhd.Columns(Current_Month).Visible) Then
                    ' Values come straight from the grid, so HorasMas and total are those computed
                    ' by the last search.
                    worksheet.Cells(filas + 8, contador1) = DataGridViewhd.Rows(filas).Cells(Current_Month).Value
                    contador1 += 1
                End If
            Next
            contador1 = 1
        Next

        worksheet.Rows().Item(7).Font.Bold = 1
        worksheet.Rows().Item(7).HorizontalAlignment = 3

        worksheet.Columns.AutoFit()



        ' Set DIMENSIONES DE LA COLUMNAS
        Dim obexcell = worksheet.Cells(1, 1)
        Dim widthp As Double = obexcell.Offset(0, 1).Left - obexcell.Left
        Dim wp As Single = obexcell.Left + (widthp / 2) 'get col A width
        wp = wp - 120
        If wp < 1 Then wp = 1
        Dim hightp As Double = obexcell.Offset(1, 0).Top - obexcell.Top
        Dim hp As Single = obexcell.Top + (hightp / 2) ' get row 1 height
        hp = hp - (155 / 2)
        If hp < 1 Then hp = 1


        With worksheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        worksheet.Cells(3, 4).value = "Horas dobles"

        Dim pic As String
        ' AddPicture needs a file, so the logo resource is first written in the temporary folder.
        pic = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(pic)
        worksheet.Shapes.AddPicture(pic, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' Excel stays open and visible for the user to save; only the local references are
        ' dropped.
        applicationExcel.Application.Visible = True
        worksheet = Nothing
        workbook = Nothing
        applicationExcel = Nothing

        Cursor = Cursors.WaitCursor
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes the computed total into horas2 for each row whose CONTROLPARTE is 2, one UPDATE per
    ''' row keyed by ID, and shows the running count in Labelcuhd.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim ctd As Integer = 0
        For Each dt As DataGridViewRow In DataGridViewhd.Rows
            If dt.Cells("CONTROLPARTE").Value IsNot DBNull.Value Then
                If dt.Cells("CONTROLPARTE").Value = "2" Then

                    Dim id = dt.Cells("ID").Value
                    ' total is horas2 plus HorasMas as loaded by the last search; after the
                    ' update, a new search reads the raised horas2 and adds the extra hours to it
                    ' again.
                    Dim ht = dt.Cells("total").Value

                    Dim consulta = "update restauracion set horas2 = @param1 where id = @param2"


                    Dim comando = New SqlClient.SqlCommand(consulta, ConexionPrivavia)
                    Dim dataadapter = New SqlClient.SqlDataAdapter(comando)
                    Dim datatable = New DataTable

                    comando.Parameters.AddWithValue("@param1", ht)
                    comando.Parameters.AddWithValue("@param2", Convert.ToString(id))

                    ' Fill is used here only to execute the UPDATE; no rows come back, so the
                    ' table stays empty.
                    dataadapter.Fill(datatable)

                    ctd += 1


                    Labelcuhd.Text = ctd

                End If
            End If

        Next

        MsgBox("Acabado")

    End Sub
End Class
