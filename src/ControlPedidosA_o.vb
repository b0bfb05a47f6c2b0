' Builds a yearly table of contract records from the RESTAURACION table. Records are counted per
' month, split by state and grouped by whichever breakdown boxes the user ticks. Button1_Click
' builds a PIVOT query from the ticked options and fills the grid with it, then sets the headers,
' hides, sizes, totals and relabels the columns by position. Because of that, the order in which
' options join the select list must match the order of the header steps. The Load handler fills
' the year list the query filters on, MouseUp sums the selected cells, and the picture click
' copies the visible grid into a new Excel sheet.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Public Class ControlPedidosAño
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim dt8 As New DataTable
    Dim dt8X As New DataTable
    Dim cadena1CPED As String
    Dim cadenaselect As String
    ''' <summary>
    ''' Form-level connection that the query command in Button1_Click runs on, created once with the
    ''' form from CadenaConexionPrivavia.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim dtLimpia3 As DataTable = New DataTable
    Dim ANNOCP As Object = ""
    Dim MESCP As Object = ""
    Dim valorCentroCP As Object
    Dim valorEmpresaCP As Object
    Dim DPTOCP As Object

    ''' <summary>
    ''' Runs the monthly count query for the chosen year and shapes the grid. Rows come back per
    ''' state ('Activas' or 'Canceladas') and per combination of the ticked breakdown columns.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        ' cadenaselect is a field and outlives each click, so it is emptied first; otherwise
        ' columns from the previous query would pile up in the select list.
        cadenaselect = ""

        ' The state filters decide which halves of the query exist, so at least one of them must
        ' be ticked.
        If CheckBoxAceptadas.Checked = False And CheckBoxCanceladas.Checked = False Then

            MsgBox("Selecciona ver aceptadas o canceladas o ambas, pero no ninguna")
            Exit Sub

        End If


        Dim ConnectionPrivavia As New SqlConnection(CadenaConexionPrivavia)

        ConnectionPrivavia.Open()

        ' Empties any rows left from the last run before the new query replaces the data source.
        dt8 = DataGridViewCPETA.DataSource()
        If Not dt8 Is Nothing Then
            dt8.Rows.Clear()
        End If
        Cursor = Cursors.WaitCursor
        Dim Vcent1, Vcl, Vsuc, Vcat, Vemp1, Vemp, Vcent As String

        Dim Vusu As String

        Dim VsubVcl As String

        Dim Vcl1 As String

        Dim Vrec As String

        Dim VusuVrec As String

        Dim Vcat1 As String

        Dim Vdpto, Vdpto1 As String

        ' Each option yields two fragments. One goes into the visible select list; the other, with
        ' a leading comma, is added both to the subquery and after Mes12 in the outer select as a
        ' raw grouping column that is hidden later.
        If CheckBoxCliente.Checked = True Then
            Vcl = " cliente"
            Vcl1 = ",cliente  "
        Else
            Vcl = ""
            Vcl1 = ""
        End If

        If CheckBoXusuario.Checked = True Then
            Vusu = " RECIBIDOPOR"
            VusuVrec = ",RECIBIDOPOR"
        Else
            Vusu = ""
            VusuVrec = ""
        End If

        If CheckBoxSubcliente.Checked = True Then
            VsubVcl = " ,SuBCLIENTE "
            Vsuc = " subcliente"
        Else
            Vsuc = ""
            VsubVcl = ""
        End If

        If CheckBoxCategoria.Checked = True Then
            Vcat1 = " CATEGORIA"
            Vcat = ",CATEGORIA"
        Else
            Vcat1 = ""
            Vcat = ""
        End If

        ' Department, company and centre show as empty text placeholders (DPTO, EMP, CENT) that
        ' are later filled with labels derived from the raw IDDPTO, EMPRESA and CENTRO codes.
        If CheckBoxdpto.Checked = True Then
            Vdpto = " '' as DPTO"
            Vdpto1 = ",IDDPTO"
        Else
            Vdpto = ""
            Vdpto1 = ""
        End If

        If CheckBoxempresa.Checked = True Then
            Vemp = " '' as EMP"
            Vemp1 = ",EMPRESA"
        Else
            Vemp = ""
            Vemp1 = ""
        End If
        If CheckBoxdelegacion.Checked = True Then
            Vcent1 = " '' as CENT"
            Vcent = ",CENTRO"
        Else
            Vcent1 = ""
            Vcent = ""
        End If

        ' Fragments are joined in a fixed order: company, centre, department, client, subclient,
        ' category, user. For example, ticking Empresa and Cliente gives " '' as EMP, cliente".
        ' The header steps further down walk the same order.
        If Not Vemp = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vemp
            Else
                cadenaselect = Vemp
            End If
        End If
        If Not Vcent1 = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vcent1
            Else
                cadenaselect = Vcent1
            End If
        End If

        If Not Vdpto = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vdpto
            Else
                cadenaselect = Vdpto
            End If
        End If

        If Not Vcl = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vcl
            Else
                cadenaselect = Vcl
            End If
        End If

        If Not Vsuc = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vsuc
            Else
                cadenaselect = Vsuc
            End If
        End If

        If Not Vcat1 = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vcat1
            Else
                cadenaselect = Vcat1
            End If
        End If

        If Not Vusu = "" Then
            If Not cadenaselect = "" Then
                cadenaselect = cadenaselect & "," & Vusu
            Else
                cadenaselect = Vusu
            End If
        End If

        ' With no breakdown ticked there would be nothing to group on, so the click stops here and
        ' undoes the cursor and the opened local connection.
        If cadenaselect = "" Then
            MsgBox("Seleccion algo para ver")
            ConnectionPrivavia.Close()
            Cursor = Cursors.Default
            Exit Sub
        End If

        ANNOCP = ComboBoxañoA.Text


            cadena1CPED = ""

            ' The year is matched through the @anno parameter, bound to the combo text when the
            ' command is built.
            cadena1CPED = " YEAR(FECHAINICIO)=@anno "

            ' Clearing the rows and the grid's columns lets the grid build its columns afresh from
            ' the new table, so column positions start again from index 0.
            dtLimpia3 = DataGridViewCPETA.DataSource()
            If Not dtLimpia3 Is Nothing Then
                dtLimpia3.Rows.Clear()
                DataGridViewCPETA.Columns.Clear()
            End If
            Dim cadenatotcli As String = ""


        ' With both states ticked, two pivots are stacked with UNION ALL. 'Activas' covers rows
        ' whose ESTADO is neither C nor F, or is NULL; 'Canceladas' covers C or F. Both require
        ' IDDPTO > 0 and the same TIPOCONTRATO.
        If CheckBoxAceptadas.Checked = True And CheckBoxCanceladas.Checked = True Then

            ' The subquery tags every record with cuenta = 1 and its month number. PIVOT sums
            ' cuenta per month for each distinct set of the other subquery columns, so Mes1 to
            ' Mes12 hold record counts and a month with no records comes back NULL. '0' as total
            ' is a placeholder filled after loading.
            cadenatotcli = "SELECT  año," & cadenaselect & ",'Activas' as Activas,'0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3,
        [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 " & Vemp1 & " " & Vcent & " " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vdpto1 & "
        from (select datepart(MONTH,FECHAINICIO) as Mes,1 as cuenta,YEAR(FECHAINICIO) as año
        " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vemp1 & " " & Vcent & " " & Vdpto1 & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12] )) as pvb
		union all
		SELECT año, " & cadenaselect & ",'Canceladas' as Activas,'0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3,
        [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 " & Vemp1 & " " & Vcent & " " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vdpto1 & "

        from (select datepart(MONTH,FECHAINICIO) as Mes,1 as cuenta,YEAR(FECHAINICIO) as año
        " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vemp1 & " " & Vcent & " " & Vdpto1 & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		and (ESTADO ='C' or ESTADO = 'F') and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12] )) as pvb"

        End If

        ' Only active records: the same pivot as the first half of the stacked query.
        If CheckBoxAceptadas.Checked = True And CheckBoxCanceladas.Checked = False Then

            cadenatotcli = "SELECT año, " & cadenaselect & ",'Activas' as Activas,'0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3,
        [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12" & Vemp1 & " " & Vcent & " " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vdpto1 & "
        from (select datepart(MONTH,FECHAINICIO) as Mes,1 as cuenta,YEAR(FECHAINICIO) as año
        " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vemp1 & " " & Vcent & " " & Vdpto1 & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12] )) as pvb"

        End If

        ' Only cancelled records, those whose ESTADO is C or F.
        If CheckBoxAceptadas.Checked = False And CheckBoxCanceladas.Checked = True Then

            cadenatotcli = "SELECT año, " & cadenaselect & ",'Canceladas' as Activas,'0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3,
        [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 " & Vemp1 & " " & Vcent & " " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vdpto1 & "

        from (select datepart(MONTH,FECHAINICIO) as Mes,1 as cuenta,YEAR(FECHAINICIO) as año
        " & Vrec & " " & Vcat & " " & VusuVrec & " " & VsubVcl & " " & Vcl1 & " " & Vemp1 & " " & Vcent & " " & Vdpto1 & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		and (ESTADO ='C' or ESTADO = 'F') and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12] )) as pvb"


        End If

        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim dtPasta As DataTable

        command = New SqlCommand(cadenatotcli, ConexionPrivavia)
        ' The combo text is sent as the year value, so the year list filled on Load is the source
        ' of valid filters.
        command.Parameters.AddWithValue("@anno", ComboBoxañoA.Text)
        adapter = New SqlDataAdapter(command)

        dtPasta = New DataTable
        ' Allows the pivot up to 100 seconds before the command fails into the Catch below.
        command.CommandTimeout = 100

        Try


            ' ConexionPrivavia is closed here, so Fill opens it and closes it again by itself.
            adapter.Fill(dtPasta)
            DataGridViewCPETA.DataSource = dtPasta

        Catch ex As Exception

            ' On failure the error text is shown, the built strings are emptied, the cursor is
            ' restored and the local connection is closed before leaving. The rows cleared earlier
            ' stay gone.
            MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbCrLf & ex.Message)

            Cursor = Cursors.Default
            cadenaselect = ""
            cadena1CPED = ""
            Vusu = ""
            Vcl = ""
            Vsuc = ""
            Vcat1 = ""
            Vrec = ""
            Vcl1 = ""
            VsubVcl = ""
            VusuVrec = ""
            Vcat = ""
            Vdpto1 = ""
            Vemp1 = ""
            Vcent = ""
            Vemp = ""
            Vcent1 = ""
            Vdpto = ""
            ConnectionPrivavia.Close()
            Exit Sub

        End Try

        ' Headers are set by position. Index 0 is the year, and each ticked option takes the next
        ' index in the same order it joined cadenaselect. countban counts those options for the
        ' index arithmetic below.
        Dim countc As Integer = -1

            Dim countban As Integer = 0

            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Año"
            DataGridViewCPETA.Columns(countc).Width = 45

        If Not Vemp = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Empresa"
            DataGridViewCPETA.Columns(countc).Width = 80
            countban = countban + 1
        End If

        If Not Vcent1 = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Centro"
            DataGridViewCPETA.Columns(countc).Width = 80
            countban = countban + 1
        End If

        If Not Vdpto = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Dpto"
            DataGridViewCPETA.Columns(countc).Width = 120
            countban = countban + 1
        End If

        If Not Vcl = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Cliente"
            DataGridViewCPETA.Columns(countc).Width = 160
            countban = countban + 1

        End If

        If Not Vsuc = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Subcliente"
            DataGridViewCPETA.Columns(countc).Width = 150
            countban = countban + 1
        End If

        If Not Vcat1 = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Categoría"
            DataGridViewCPETA.Columns(countc).Width = 170
            countban = countban + 1
        End If

        If Not Vusu = "" Then
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Usuario"
            DataGridViewCPETA.Columns(countc).Width = 100
            countban = countban + 1
        End If

        ' After the optional columns come Estado at countban+1, Total at countban+2 and the twelve
        ' months from countban+3 to countc.
        countc = countc + 1
        DataGridViewCPETA.Columns(countc).HeaderText = "Estado"
        DataGridViewCPETA.Columns(countc).Width = 80

            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Total"
            DataGridViewCPETA.Columns(countc).Width = 90


            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Enero"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Febrero"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Marzo"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Abril"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Mayo"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Junio"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Julio"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Agosto"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Septiembre"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Octubre"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Noviembre"
            countc = countc + 1
            DataGridViewCPETA.Columns(countc).HeaderText = "Diciembre"

        ' The raw grouping columns after Mes12 come one per ticked option, so exactly countban
        ' columns past countc are hidden. For example, with Cliente and Dpto ticked, countban is
        ' 2, the months end at index 16, and columns 17 and 18 are hidden.
        Dim countban2 As Integer = countc
        For countban4 = 1 To countban

            countban2 = countban2 + 1
            DataGridViewCPETA.Columns(countban2).Visible = False

        Next

        ' Narrows only the month columns, from countban+3 through countc.
        For countª1 = countban + 3 To countc

            DataGridViewCPETA.Columns(countª1).Width = 60
        Next

        ' Right-aligns state, total and month columns; the year and breakdown columns keep their
        ' default alignment.
        For countª1 = countban + 1 To countc

            DataGridViewCPETA.Columns(countª1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Next

        ' Colours the header of every visible column, index 0 through countc; the hidden raw
        ' columns are left out.
        For count1 = 0 To countc

            DataGridViewCPETA.Columns(count1).HeaderCell.Style.BackColor = Color.Orange

        Next

        Dim Sumaxs As Decimal

            ' Adds Total plus all twelve months for each row. Total still holds '0' at this point,
            ' so it adds nothing, and NULL months are skipped. Months 3, NULL and 2 give a total
            ' of 5.
            For Each row2 As DataGridViewRow In DataGridViewCPETA.Rows
                For Fila = countban + 2 To countc

                    If Not row2.Cells(Fila).Value Is DBNull.Value Then
                        Sumaxs = Sumaxs + (row2.Cells(Fila).Value)
                    End If

                Next
                row2.Cells("total").Value = Sumaxs
                ' Setting the Decimal to Nothing puts it back to 0 for the next row.
                Sumaxs = Nothing
            Next


        ' Replaces the empty DPTO placeholder with a label chosen from the row's IDDPTO code.
        ' Codes above 6 all become "Otros". The column only exists when the option is ticked,
        ' hence the guard.
        If CheckBoxdpto.Checked = True Or Not Vdpto = "" Then

            For Each fldp As DataGridViewRow In DataGridViewCPETA.Rows

                If fldp.Cells("iddpto").Value = 1 Then

                    fldp.Cells("dpto").Value = "Sala"
                End If

                If fldp.Cells("iddpto").Value = 2 Then

                    fldp.Cells("dpto").Value = "Cocina"
                End If

                If fldp.Cells("iddpto").Value = 3 Then

                    fldp.Cells("dpto").Value = "Pisos"
                End If

                If fldp.Cells("iddpto").Value = 4 Then

                    fldp.Cells("dpto").Value = "Botones/Recepcion"
                End If

                If fldp.Cells("iddpto").Value = 6 Then

                    fldp.Cells("dpto").Value = "Azafata"
                End If

                If fldp.Cells("iddpto").Value = 5 Then

                    fldp.Cells("dpto").Value = "Mantenimiento"
                End If

                If fldp.Cells("iddpto").Value > 6 Then

                    fldp.Cells("dpto").Value = "Otros"
                End If

            Next

        End If

        ' Fills the EMP placeholder from the EMPRESA code. A code not listed here leaves the cell
        ' empty.
        If CheckBoxempresa.Checked = True Or Not Vemp = "" Then
            For Each fil3 As DataGridViewRow In DataGridViewCPETA.Rows

                If fil3.Cells("empresa").Value = 1 Then

                    fil3.Cells("emp").Value = "ETT"
                End If

                If fil3.Cells("empresa").Value = 5 Then

                    fil3.Cells("emp").Value = "ALDETALLE"
                End If
                If fil3.Cells("empresa").Value = 3 Then

                    fil3.Cells("emp").Value = "OUTSOURCING"
                End If

                If fil3.Cells("empresa").Value = 4 Then

                    fil3.Cells("emp").Value = "EDUCA"
                End If

                If fil3.Cells("empresa").Value = 6 Then

                    fil3.Cells("emp").Value = "RIARYS"
                End If

                If fil3.Cells("empresa").Value = 9 Then

                    fil3.Cells("emp").Value = "HORECA"
                End If

            Next
        End If


        ' Fills the CENT placeholder from the CENTRO code. Codes not listed leave the cell empty.
        If CheckBoxdelegacion.Checked = True Or Not Vcent1 = "" Then
            For Each fil4 As DataGridViewRow In DataGridViewCPETA.Rows

                If fil4.Cells("CENTRO").Value = 1 Then

                    fil4.Cells("cent").Value = "Madrid"
                End If

                If fil4.Cells("CENTRO").Value = 2 Then

                    fil4.Cells("cent").Value = "Málaga"
                End If
                If fil4.Cells("CENTRO").Value = 3 Then

                    fil4.Cells("cent").Value = "Sevilla"
                End If

                If fil4.Cells("CENTRO").Value = 19 Then

                    fil4.Cells("cent").Value = "Guadalajara"
                End If

                If fil4.Cells("CENTRO").Value = 8 Then

                    fil4.Cells("cent").Value = "Barcelona"
                End If
                If fil4.Cells("CENTRO").Value = 46 Then

                    fil4.Cells("cent").Value = "Valencia"
                End If

                If fil4.Cells("CENTRO").Value = 48 Then

                    fil4.Cells("cent").Value = "Bilbao"
                End If

            Next
        End If


        ' Empties the built strings so nothing is carried into the next click; cadenaselect is a
        ' field and keeps its value otherwise.
        cadenaselect = ""
        cadena1CPED = ""
        Vusu = ""
        Vcl = ""
        Vsuc = ""
        Vcat1 = ""
        Vrec = ""
        Vcl1 = ""
        VsubVcl = ""
        VusuVrec = ""
        Vcat = ""
        Vdpto1 = ""
        Vemp1 = ""
        Vcent = ""
        Vemp = ""
        Vcent1 = ""
        Vdpto = ""

        ' Closes the connection opened at the start of the click and restores the normal cursor.
        ConnectionPrivavia.Close()

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills the year list from 2020 up to the current year, oldest first.
    ''' </summary>
    Private Sub ControlPedidosAño_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim AnnInicial As String = "2020"
        Dim AnnActual As Integer = Year(Date.Now)
        ComboBoxañoA.Items.Add(AnnInicial)
        Dim ComboOrden As Integer = 1
        ' The difference gives how many years follow 2020. In 2024 it is 4, so the loop adds 2021
        ' to 2024, making five entries; in 2020 the loop adds none.
        ComboOrden = AnnActual - AnnInicial

        For i = 1 To ComboOrden
            ComboBoxañoA.Items.Add(AnnInicial + i)
        Next
    End Sub

    ''' <summary>
    ''' Shows the sum of the selected grid cells in Labelcptot each time the mouse is released over
    ''' the grid. Any exception is swallowed, leaving the label unchanged.
    ''' </summary>
    Private Sub DataGridViewCPET_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridViewCPETA.MouseUp
        Try
            Dim Sumcellscs As Double
            For Each cell As DataGridViewCell In DataGridViewCPETA.SelectedCells
                ' Empty cells and non-numeric text, such as state or client names, are skipped, so
                ' selecting a whole row sums only its numbers.
                If Not cell.Value Is DBNull.Value AndAlso IsNumeric(cell.Value) Then
                    Sumcellscs = Sumcellscs + Convert.ToDouble(cell.Value)
                End If

            Next
            Labelcptot.Text = Sumcellscs.ToString
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the visible grid into a new worksheet in a new Excel instance, adds a title and a
    ''' logo, and leaves Excel open for the user.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Cursor = Cursors.WaitCursor
        Dim exApp As New Excel.Application
        Dim work As Excel.Workbook
        work = exApp.Workbooks.Add
        Dim exShh As Excel.Worksheet
        exShh = work.Worksheets.Add
        Dim ColCount As Integer
        Dim RowCount As Integer
        ColCount = DataGridViewCPETA.ColumnCount
        RowCount = DataGridViewCPETA.RowCount
        Dim Cont As Integer
        Cont = 1
        ' Headers go in row 7. Cont only advances for visible columns, so the hidden raw grouping
        ' columns leave no gaps in the sheet.
        For k As Integer = 1 To ColCount
            If DataGridViewCPETA.Columns(k - 1).Visible = True Then
                exShh.Cells(7, Cont) = DataGridViewCPETA.Columns(k - 1).HeaderText.ToString
                'Negrita
                exShh.Cells(7, Cont).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                exShh.Cells(7, Cont).Font.Bold = True
                Cont = Cont + 1
            End If
        Next
        Dim ContF As Integer
        ContF = 1
        ' Data starts at row 8, one sheet row per grid row. ContF restarts at 1 for each row so
        ' values line up under the compacted headers.
        For i As Integer = 0 To RowCount - 1
            For j As Integer = 0 To ColCount - 1
                If DataGridViewCPETA.Columns(j).Visible = True Then
                    exShh.Cells(i + 8, ContF) = DataGridViewCPETA.Rows(i).Cells(j).Value
                    ContF = ContF + 1
                End If

            Next
            ContF = 1
        Next
        exShh.Rows(7).Font.Bold = 1
        exShh.Rows(7).HorizontalAlignment = 3
        exShh.Columns.AutoFit()
        ' l is the horizontal middle of cell A1 plus 120 points, and t is its vertical middle plus
        ' 77.5 points; each is kept at 1 or more.
        Dim r1 As Object = exShh.Cells(1, 1)
        Dim desp As Double = r1.Offset(0, 1).Left - r1.Left
        Dim l As Single = r1.Left + desp / 2 + 120
        If l < 1 Then l = 1

        Dim dest As Double = r1.Offset(1, 0).Top - r1.Top
        Dim t As Single = r1.Top + dest / 2 + 77.5
        If t < 1 Then t = 1

        ' The title from Label6 goes in D3 in bold 24-point text, with wrapping off so it stays on
        ' one line.
        With exShh.Cells(3, 4).Font
            .Bold = True
            .Size = 24
        End With

            exShh.Cells(3, 4).WrapText = False
            exShh.Cells(3, 4).value = Label6.Text

        Dim Isrc1 As String = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' The logo is written to a file in the temporary folder because AddPicture takes a file
        ' path. It overwrites any earlier copy.
        My.Resources.logopegatina2.Save(Isrc1)
        ' Places the logo at 5,5 with a size of 100 by 50 points, linked to the file and saved
        ' with the sheet.
        exShh.Shapes.AddPicture(Isrc1, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' Excel is shown rather than closed, so the workbook stays open unsaved for the user to
        ' keep or discard.
        exApp.Application.Visible = True
        exShh = Nothing
        work = Nothing
        exApp = Nothing
        Cursor = Cursors.Default
    End Sub

End Class
