' Lists one company's nómina rates with optional filters, previews each rate raised by a factor,
' exports the list to Excel and records each raise in a control table. The search handler builds a
' filtered SELECT and binds the resulting table to the grid. It also writes the row count to a
' label. The export and recording handlers both work from that grid, so a search must come first;
' the export also takes its progress maximum from the count label. Recording inserts one
' CONTROLSUBIDAS row per grid row, and later searches show those rows as Año_subida.
Imports System.IO

Public Class SubirPreciosN

    ''' <summary>
    ''' Runs the rate search by building optional filter fragments, collecting their values as
    ''' parameters and filling the grid with the result.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4n.Click

        ' Maps the company chosen in the combo to the code compared with clempresa; for example,
        ' HORECA gives "9".
        Dim empresa
        Select Case ComboBoxspempn.Text
            Case "ETT" : empresa = "1"
            Case "OUTSOURCING" : empresa = "3"
            Case "ALDETALLE" : empresa = "5"
            Case "RIARYS" : empresa = "6"
            Case "HORECA" : empresa = "9"
        End Select

        Dim parametros As New List(Of SqlClient.SqlParameter)

        Dim cont2n As String = ""
        ' Unless the box to ignore the date is ticked, only rates with no end date, or an end date
        ' on or after the chosen date, are kept. The date goes in as the first ten characters of
        ' its text form in the current culture.
        If CheckBoxigfecha.Checked = False Then
            cont2n = " and (utffinal is null or utffinal >= '" & Mid(DateTimePickerb2.Value, 1, 10) & "')"
        End If

        Dim cat As String = ""
        ' Each list filter is skipped when its box is empty or holds "0". Otherwise its
        ' comma-separated codes become parameters, so the typed codes are not spliced into the
        ' SQL.
        If TextBoxcatbus.Text.Trim <> "0" And TextBoxcatbus.Text.Trim <> "" Then
            cat = " and utcategoria in (" & ListaParametros(parametros, "cat", TextBoxcatbus.Text.Trim) & ")"
        End If

        Dim clientesn As String = ""
        If TextBoxCliNOn.Text.Trim <> "0" And TextBoxCliNOn.Text.Trim <> "" Then
            clientesn = " and clcodigo not in (" & ListaParametros(parametros, "clino", TextBoxCliNOn.Text.Trim) & ")"
        End If

        Dim clientesSI As String = ""
        If TextBoxcliSI.Text.Trim <> "0" And TextBoxcliSI.Text.Trim <> "" Then
            clientesSI = " and clcodigo in (" & ListaParametros(parametros, "clisi", TextBoxcliSI.Text.Trim) & ")"
        End If

        Dim convenios As String = ""
        If TextBoxcovn.Text.Trim <> "0" And TextBoxcovn.Text.Trim <> "" Then
            convenios = " and cclconvenio in (" & ListaParametros(parametros, "conv", TextBoxcovn.Text.Trim) & ")"
        End If

        Dim conveniosl As String = ""
        If TextBoxconlabn.Text.Trim <> "0" And TextBoxconlabn.Text.Trim <> "" Then
            conveniosl = " and cclconveniolaboral in (" & ListaParametros(parametros, "convl", TextBoxconlabn.Text.Trim) & ")"
        End If

        ' An empty increment is taken as 0, and a decimal comma becomes a point, so "1,05" parses
        ' under the invariant culture as 1.05, which is a 5% rise.
        If TextBoxincren.Text.Trim = "" Then
            TextBoxincren.Text = "0"
        End If
        TextBoxincren.Text = Replace(TextBoxincren.Text.Trim, ",", ".")

        Dim incremento As Decimal
        If Decimal.TryParse(TextBoxincren.Text.Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, incremento) Then
            parametros.Add(New SqlClient.SqlParameter("@incremento", incremento))
        Else
            parametros.Add(New SqlClient.SqlParameter("@incremento", TextBoxincren.Text.Trim))
        End If

        Dim CONEXIONsppreciosn As SqlClient.SqlConnection
        Dim COMANDOsppreciosn As SqlClient.SqlCommand
        Dim DASPpreciosn As SqlClient.SqlDataAdapter
        Dim DSSPpreciosn As DataTable
        Dim sqlspn As String

        CONEXIONsppreciosn = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        CONEXIONsppreciosn.Open()
        If CONEXIONsppreciosn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Con_subida multiplies the rate by the factor and rounds to 2 decimals; for example,
        ' 12.35 × 1.1 = 13.585, shown as 13.59. The FECHAINICIO test keeps only rates whose client
        ' centre has a RESTAURACION row from the "Contratos desde" date on. The left join keeps
        ' rates that have no CONTROLSUBIDAS match, and their Año_subida is then NULL.
        sqlspn = "SELECT distinct utempresa,utcentro,utcliente,clnombre,utcencli,cclnombre,utcategoria,canombre,utconcfact,cfnombre
        ,utvalor,ROUND(utvalor * @incremento, 2) as Con_subida,cclconvenio,cclconveniolaboral,utfinicio,utffinal,APANOSUBIDA AS Año_subida
	    FROM no3001.dbo.ucentr
        inner join clientes on utempresa = clempresa and utcliente = clcodigo and utcentro = clcentro
        inner join cencli on utempresa = cclempresa and utcencli = cclcentrocliente and utcentro = cclcentro and utcliente = cclcodigo
        inner join catego on utcategoria = cacodigo 
        left join concfact on utconcfact = cfcodigo 
        left join privavia.dbo.RESTAURACION on utempresa = empresa and  utcliente = IDCLIENTE and utcentro = centro
        LEFT JOIN PRIVAVIA.DBO.CONTROLSUBIDAS ON utempresa = APEMPRESA and  utcliente = APCLIENTE and utcentro = APCENTRO
		 and  utcencli = APSUBCLIENTE and utcategoria = APCATEGORIA AND utconcfact = APCONCEPFAC
        where (clbloqueado is null or clbloqueado = 'N') and ( FECHAINICIO >= '" & Mid(DateTimePickercontfecha.Value, 1, 10) & "')
        and clempresa = '" & empresa & "' " & clientesn & " " & convenios & " " & conveniosl & " " & clientesSI & " " & cat & " " & cont2n & "
        order by clnombre,cclnombre,canombre,cfnombre"

        ' All the parameters collected above, including @incremento, are attached at once, and
        ' their names match the placeholders placed in the filter fragments.
        COMANDOsppreciosn = New SqlClient.SqlCommand(sqlspn, CONEXIONsppreciosn)
        COMANDOsppreciosn.Parameters.AddRange(parametros.ToArray)
        DASPpreciosn = New SqlClient.SqlDataAdapter(COMANDOsppreciosn)
        DSSPpreciosn = New DataTable
        ' CommandTimeout is in seconds, so the query may run for up to 1000 seconds before Fill
        ' fails.
        COMANDOsppreciosn.CommandTimeout = 1000

        Try
            DASPpreciosn.Fill(DSSPpreciosn)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el listado" & vbLf & ex.Message, MsgBoxStyle.Critical)
            CONEXIONsppreciosn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Año_subida is in the DISTINCT list, so a rate recorded in several years appears once per
        ' year. This count, the export and the recording all cover each such row.
        labelempn.Text = DSSPpreciosn.Rows.Count
        ' Binding the DataTable keeps its column names, and the recording handler reads cells by
        ' those names.
        DataGridViewsubpren.DataSource = DSSPpreciosn


        CONEXIONsppreciosn.Close()
        Me.Cursor = Cursors.Default

    End Sub

    Private Function ListaParametros(parametros As List(Of SqlClient.SqlParameter), prefijo As String, valores As String) As String
        Dim nombres As New List(Of String)
        For Each valor As String In valores.Split(","c)
            If valor.Trim <> "" Then
                Dim nombre As String = "@" & prefijo & parametros.Count
                parametros.Add(New SqlClient.SqlParameter(nombre, valor.Trim.Trim("'"c)))
                nombres.Add(nombre)
            End If
        Next
        Return String.Join(",", nombres)
    End Function

    ''' <summary>
    ''' Exports the grid's visible columns to a new Excel workbook, with headers on row 7, data from
    ''' row 8 and a title in D4. It then shows Excel with the workbook open and unsaved.
    ''' </summary>
    Private Sub PictureBox1CCLI_Click(sender As Object, e As EventArgs) Handles PictureBox1CCLIn.Click

        Me.Cursor = Cursors.WaitCursor

        Dim aplicacion As Microsoft.Office.Interop.Excel.Application
        aplicacion = New Microsoft.Office.Interop.Excel.Application()

        ' The progress maximum is read from the count label set by the search, so the export needs
        ' a search first.
        ProgressBarspn.Maximum = labelempn.Text
        ProgressBarspn.Value = 0
        ProgressBarspn.Visible = True

        Dim libros As Microsoft.Office.Interop.Excel.Workbook
        Dim hojas As Microsoft.Office.Interop.Excel.Worksheet
        libros = aplicacion.Workbooks.Add
        hojas = libros.Worksheets.Add

        Dim cols As Integer
        Dim filas As Integer
        Dim pos As Integer
        cols = DataGridViewsubpren.ColumnCount
        filas = DataGridViewsubpren.RowCount
        pos = 1
        ' Hidden columns are skipped and pos advances only on visible ones, so the exported
        ' columns stay contiguous. With columns 2 and 5 hidden out of 6, the headers land in Excel
        ' columns 1 to 4.
        For x = 1 To cols
            If DataGridViewsubpren.Columns(x - 1).Visible = True Then
                hojas.Cells.Item(7, pos) = DataGridViewsubpren.Columns(x - 1).HeaderText.ToString
                hojas.Cells.Item(7, pos).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hojas.Cells.Item(7, pos).Font.Bold = True
                pos = pos + 1
            End If
        Next

        Dim xx As Integer
        xx = 1
        ' Each grid row i goes to sheet row i + 8 with the same visible-column packing, and xx
        ' restarts at 1 for each row.
        For i = 0 To filas - 1
            For j = 0 To cols - 1
                If DataGridViewsubpren.Columns(j).Visible = True Then
                    hojas.Cells.Item(i + 8, xx) = DataGridViewsubpren.Rows(i).Cells(j).Value
                    xx = xx + 1
                End If
            Next
            xx = 1
            ' DoEvents lets the form repaint the progress bar during the cell-by-cell copy.
            Application.DoEvents()
            ProgressBarspn.Value = ProgressBarspn.Value + 1
        Next

        hojas.Rows.Item(7).Font.Bold = 1
        hojas.Rows.Item(7).HorizontalAlignment = 3
        ' AutoFit runs after the data is written, so the widths fit the longest header or value.
        hojas.Columns.AutoFit()

        Dim aok = hojas.Cells(1, 1)
        Dim AJ As Double = (aok.Offset(0, 1).Left) - (aok.Left)
        Dim AEP As Single = (aok.Left) + (AJ / 2) - 120
        If AEP < 1 Then
            AEP = 1
        End If

        Dim GS As Double = (aok.Offset(1, 0).Top) - (aok.Top)
        Dim GU As Single = (aok.Top) + (GS / 2) - (77.5)
        If GU < 1 Then
            GU = 1
        End If

        ' The title is written after AutoFit, so it does not widen column D. With wrapping off,
        ' its text runs into the empty cells to its right.
        With hojas.Cells(4, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        hojas.Cells(4, 4).value = "Listado precios nómina"

        ' AddPicture takes a file path, so the logo resource is written to the temporary folder
        ' first, overwriting any earlier copy.
        Dim img1 = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(img1)
        ' Places the logo 5 points from the top-left corner at 100 by 80 points, both linked to
        ' and saved with the workbook.
        hojas.Shapes.AddPicture(img1, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 80)

        ' Excel is shown only after every cell is written, and the references are dropped without
        ' closing, leaving the workbook to the user.
        aplicacion.Application.Visible = True
        hojas = Nothing
        libros = Nothing
        aplicacion = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Records the raise shown in the grid as one CONTROLSUBIDAS row per grid row, holding the old
    ''' rate, the raised rate, the user, the chosen start and end dates and the year of the
    ''' contracts-from date.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1n.Click

        TextBoxincren.Text = Replace(TextBoxincren.Text.Trim, ",", ".")
        Dim CONEXIONpreciosn As SqlClient.SqlConnection
        Dim COMANDOpreciosn As SqlClient.SqlCommand
        Dim DApreciosn As SqlClient.SqlDataAdapter
        Dim DSPpreciosn As DataTable
        CONEXIONpreciosn = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        CONEXIONpreciosn.Open()

        If CONEXIONpreciosn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' Cells are read by column name, so the grid must hold a search result with these names.
        ' Each row's insert runs as soon as it is built, and the loop stops at the first failure.
        ' Rows already inserted stay, since no transaction wraps them.
        For Each row2c As DataGridViewRow In DataGridViewsubpren.Rows

            Dim empresatt = row2c.Cells.Item("utempresa").Value
            Dim centrott = row2c.Cells.Item("utcentro").Value
            Dim clientett = row2c.Cells.Item("utcliente").Value
            Dim encli = row2c.Cells.Item("utcencli").Value
            Dim gcategoriatt = row2c.Cells.Item("utcategoria").Value
            Dim conceptofactt = row2c.Cells.Item("utconcfact").Value
            Dim convenio = row2c.Cells.Item("cclconvenio").Value
            Dim conveniolaboral = row2c.Cells.Item("cclconveniolaboral").Value
            ' The price is converted straight from the cell's numeric value, so the current
            ' culture's separators do not affect it.
            Dim precioant As Decimal = CDec(row2c.Cells.Item("utvalor").Value)
            Dim preciotope As Decimal = CDec(row2c.Cells.Item("Con_subida").Value)
            ' The year comes from the same contracts-from picker used in the search, and later
            ' searches show it as Año_subida.
            Dim aniosubidan = Year(DateTimePickercontfecha.Value)
            ' The start and end dates are sent as the first ten characters of each picker's date
            ' text in the current culture.
            Dim fechafinicio As String = (Mid(DateTimePickersbi.Value, 1, 10))
            Dim fechaffin As String = (Mid(DateTimePickersp2.Value, 1, 10))

            ' APFECHAMOD is the current date with hours and minutes as dd/MM/yyyy HH:mm.
            Dim sqlbtn = "insert into PRIVAVIA.dbo.CONTROLSUBIDAS (APEMPRESA,APCENTRO,APCLIENTE,APSUBCLIENTE,APCATEGORIA,APCONCEPFAC,APFECHAMOD,APPRECIOANT,APPRECIONUEV,APUSUARIO,APFECHAINI,APFECHAFIN,APTIPO,APANOSUBIDA,APCONVENIO,APCONVENIOLAB)
            values ( @empresa, @centro, @cliente, @subcliente, @categoria, @concepfac, '" & Format(Date.Now, "dd/MM/yyyy HH:mm") & "',@param1, @param2, " & IDEmpleado & ",
            '" & fechafinicio & "', '" & fechaffin & "', 'N', " & aniosubidan & ", @convenio, @conveniolab)"

            ' Fill runs the insert, and since the insert returns no rows, the empty table only
            ' serves the call.
            COMANDOpreciosn = New SqlClient.SqlCommand(sqlbtn, CONEXIONpreciosn)
            DApreciosn = New SqlClient.SqlDataAdapter(COMANDOpreciosn)
            DSPpreciosn = New DataTable
            COMANDOpreciosn.CommandTimeout = 100

            Try
                ' The key values are passed as the raw cell objects, so each keeps the type its
                ' column had in the search result.
                COMANDOpreciosn.Parameters.AddWithValue("@empresa", empresatt)
                COMANDOpreciosn.Parameters.AddWithValue("@centro", centrott)
                COMANDOpreciosn.Parameters.AddWithValue("@cliente", clientett)
                COMANDOpreciosn.Parameters.AddWithValue("@subcliente", encli)
                COMANDOpreciosn.Parameters.AddWithValue("@categoria", gcategoriatt)
                COMANDOpreciosn.Parameters.AddWithValue("@concepfac", conceptofactt)
                COMANDOpreciosn.Parameters.AddWithValue("@convenio", convenio)
                COMANDOpreciosn.Parameters.AddWithValue("@conveniolab", conveniolaboral)
                COMANDOpreciosn.Parameters.AddWithValue("@param1", precioant)
                COMANDOpreciosn.Parameters.AddWithValue("@param2", preciotope)

                DApreciosn.Fill(DSPpreciosn)
            Catch ex As Exception
                MsgBox("No se ha podido actualizar el control" & vbLf & ex.Message, MsgBoxStyle.Critical)
                CONEXIONpreciosn.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        Next

        ' This message appears only when every grid row was inserted.
        MsgBox("Actualización completada")

        CONEXIONpreciosn.Close()
        Me.Cursor = Cursors.Default

    End Sub

End Class
